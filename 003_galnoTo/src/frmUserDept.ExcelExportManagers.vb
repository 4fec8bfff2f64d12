Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

    ''' <summary>The users page whose viewer shows the report (the page itself when none matches).</summary>
    Private Shared Function ExportOwner(Optional report As Object = Nothing) As frmUserDept
        For Each f As frmUserDept In Application.OpenForms.OfType(Of frmUserDept)()
            If report Is Nothing OrElse f.crv IsNot Nothing AndAlso f.crv.ReportSource Is report Then Return f
        Next
        Return frmUserDept1
    End Function

    ''' <summary>Excel export of the door-opening report (RptApriPorta): one sheet of the last report's rows.</summary>
    Friend NotInheritable Class ExcelManager
        Public Sub New(FD As CrystalDecisions.Shared.DiskFileDestinationOptions, FileName As String, Ext As ExportFileExtension)
            ExportOwner().CryExportClick(FileName)
        End Sub
    End Class

    ''' <summary>Excel export of the personal reports (RptUser, RptDayNight): one sheet per user.</summary>
    Friend NotInheritable Class ExcelReportManager
        Public Sub New(FD As CrystalDecisions.Shared.DiskFileDestinationOptions, FileName As String, Report As Object)
            Dim d As New dj
            d.zx = ExportOwner(Report)
            d.zw = FileName
            d.zz()
        End Sub
    End Class

    ''' <summary>Excel export of the periodic report (RptPeriodico): the causes of each user, day by day.</summary>
    Friend NotInheritable Class ExcelRepPeriod
        Public Sub New(FD As CrystalDecisions.Shared.DiskFileDestinationOptions, FileName As String, Report As Object)
            Dim state As New ExcelExportState
            state.Owner = ExportOwner(Report)
            state.FilePath = FileName
            state.ExportToExcel()
        End Sub
    End Class

    Partial Friend NotInheritable Class dj
        ''' <summary>The page whose report is exported.</summary>
        Friend zx As frmUserDept
        ''' <summary>The workbook's file.</summary>
        Friend zw As String
    End Class

End Class
