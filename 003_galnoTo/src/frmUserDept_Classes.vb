' Builds an Excel workbook from the form's last report table: a header block with period, creation
' date and rounding setting, a row of day columns, then for each user a shaded name row followed
' by one row per cause with per-day values and a total. ExcelExportState carries the output path
' and the owning form, and ExportToExcel reads that form's LastReportSource, LastPeriod and
' LastPeriodEnd, so these must be set before it runs. The global STOP_ALL flag is checked between
' steps; once it is set the export returns early. Any exception is logged instead of rethrown.
' UserIdFilter matches data rows against one stored user id.
Imports System.IO
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

    ' Definiamo i possibili formati in cui devono essere esportati i report
    ''' <summary> File extension to aplly when exporting report data </summary>
    Public Enum ExportFileExtension
        ''' <summary>
        ''' Undefined is zero so that an unset value of this enum reads as no format chosen.
        ''' </summary>
        Undefined = 0
        Word = 1
        Excel = 2
        PDF = 3
    End Enum

    'Report type selection
    Public Enum RptType
        Undefined = 0
        List = 1
        Personal = 2
        Summary = 3
        ApriPorta = 4
    End Enum

    'Events
    Public Delegate Sub OnThreadFinishedEventHandler()

    ''' <summary>
    ''' Members carry no explicit values, so they number from zero with None as the default.
    ''' </summary>
    Public Enum EnumLastButtonClicked
        None
        List
        Personal
        Summary
        Door
        Refresh
    End Enum

    ''' <summary>
    ''' Callback function that allow to disable users UI when already open another fingerprint
    ''' </summary>
    Public Delegate Function CheckButtonsCheck_() As Object

    Partial Friend NotInheritable Class ExcelExportState
        ''' <summary>
        ''' Path where the workbook is written and then opened with its associated program.
        ''' </summary>
        Public FilePath As String
        ''' <summary>
        ''' Form whose last report table, period bounds and formatting helpers feed the export.
        ''' </summary>
        Public Owner As frmUserDept

        Friend Sub ExportToExcel()
            Try
                If CModule.tsglobal.STOP_ALL Then
                    Return
                End If
                Dim rpt As ReportDocument = CType(Owner.crv.ReportSource, ReportDocument)
                ' Only the first table of the last report source is read; its rows must have
                ' IdUser, UserName, RowOrder, Causale, Mal_Rigga, Totale_Ore and one Day_N column
                ' per day of the period.
                Dim table As DataTable = Owner.LastReportSource.Tables(0)
                Using package As New ExcelPackage()
                    package.Workbook.Worksheets.Add("Export")
                    ' The package is new, so the sheet just added is its only worksheet.
                    Dim ws As ExcelWorksheet = package.Workbook.Worksheets(1)
                    If CModule.tsglobal.STOP_ALL Then
                        Return
                    End If
                    Dim rowIndex As Integer = 1
                    Dim days As Integer
                    Dim maxHeight, height As Double
                    Dim dayIndex As Integer
                    Dim userIds As List(Of Integer)
                    Dim numberFormat As String
                    Dim col As Integer
                    Dim file As FileInfo
                    Dim span As TimeSpan = Owner.LastPeriodEnd.Date - Owner.LastPeriod.Date
                    ' Whole days between the period bounds, with the end day not counted: 1st to
                    ' 7th gives 6. The layout uses three cause columns, days+1 day columns and one
                    ' total column, which is days+5 columns in all (here 11, A to K).
                    days = CInt(span.TotalDays)

                    ' Each header line is merged across the full width of the table so its centred
                    ' text spans every column.
                    Dim periodRange As ExcelRange = ws.Cells(rowIndex, 1, rowIndex, days + 5)
                    ws.Cells(rowIndex, 1).Value = "Periodo: " & Owner.LastPeriod.ToString("dd-MM-yyyy") & " - " & Owner.LastPeriodEnd.ToString("dd-MM-yyyy")
                    periodRange.Merge = True
                    periodRange.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                    periodRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    tscore.mdlExtensions.ApplyBorders(ws, rowIndex, 1, rowIndex, days + 5, ExcelBorderStyle.Thin)
                    rowIndex += 1
                    If CModule.tsglobal.STOP_ALL Then
                        Return
                    End If

                    Dim createdRange As ExcelRange = ws.Cells(rowIndex, 1, rowIndex, days + 5)
                    ws.Cells(rowIndex, 1).Value = "Genarato il: " & DateTime.Now.ToString("dd-MM-yyyy")
                    createdRange.Merge = True
                    createdRange.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                    createdRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    tscore.mdlExtensions.ApplyBorders(ws, rowIndex, 1, rowIndex, days + 5, ExcelBorderStyle.Thin)
                    rowIndex += 1

                    Dim roundRange As ExcelRange = ws.Cells(rowIndex, 1, rowIndex, days + 5)
                    ws.Cells(rowIndex, 1).Value = "Arrotondamento: " & tscore.mdlComune.APP.TimeSettings.Round.ToString()
                    roundRange.Merge = True
                    roundRange.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                    roundRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    tscore.mdlExtensions.ApplyBorders(ws, rowIndex, 1, rowIndex, days + 5, ExcelBorderStyle.Thin)
                    rowIndex += 1

                    ' The cause header spans only the first three columns; the day headers start
                    ' at column 4.
                    Dim causeHeader As ExcelRange = ws.Cells(rowIndex, 1, rowIndex, 3)
                    ws.Cells(rowIndex, 1).Value = "Causale:"
                    causeHeader.Merge = True
                    causeHeader.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                    causeHeader.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    tscore.mdlExtensions.ApplyBorders(ws, rowIndex, 1, rowIndex, 3, ExcelBorderStyle.Thin)
                    If CModule.tsglobal.STOP_ALL Then
                        Return
                    End If

                    maxHeight = 0
                    height = 0
                    dayIndex = 1
                    span = Owner.LastPeriodEnd.Date - Owner.LastPeriod.Date
                    ' Day count including both ends of the period, so 1st to 7th gives 7 header
                    ' columns.
                    Dim dayCount As Integer = CInt(span.TotalDays + 1)
                    For dayIndex = 1 To dayCount
                        Dim headerCell As ExcelRange = ws.Cells(rowIndex, dayIndex + 3)
                        ' Each header is "dd/MM", a line break, then the abbreviated day name in
                        ' the current culture with its first letter upper-cased.
                        headerCell.Value = Owner.LastPeriod.AddDays(dayIndex - 1).ToString("dd/MM") & ToolKit.common.NL & Owner.LastPeriod.AddDays(dayIndex - 1).ToString("ddd").First().ToString().ToUpper() & Owner.LastPeriod.AddDays(dayIndex - 1).ToString("ddd").Substring(1)
                        ' Wrapping is needed for the line break to show, and the measured height
                        ' below lets the row grow to fit both lines.
                        ws.Cells(rowIndex, dayIndex + 3).Style.WrapText = True
                        tscore.mdlExtensions.ApplyBorders(ws, rowIndex, dayIndex + 3, rowIndex, dayIndex + 3, ExcelBorderStyle.Thin)
                        height = Owner.MeasureTextHeight(CStr(ws.Cells(rowIndex, dayIndex + 3).Value), ws.Cells(rowIndex, dayIndex + 3).Style.Font, CInt(ws.Column(dayIndex + 3).Width))
                        If height > maxHeight Then
                            maxHeight = height
                        End If
                    Next
                    ' The header row takes the height of the tallest day header measured in the
                    ' loop.
                    ws.Row(rowIndex).Height = maxHeight
                    ' After the loop dayIndex is dayCount+1, so this is the column just past the
                    ' last day, days+5: with 7 days, column 11.
                    ws.Cells(rowIndex, dayIndex + 3).Value = "Totale"
                    tscore.mdlExtensions.ApplyBorders(ws, rowIndex, dayIndex + 3, rowIndex, dayIndex + 3, ExcelBorderStyle.Thin)
                    rowIndex += 1

                    ' Collects distinct user ids in order of first appearance, so users appear in
                    ' the sheet in the order their rows first occur in the table.
                    userIds = New List(Of Integer)
                    For Each userRow As DataRow In table.Rows
                        ' A non-numeric or null IdUser makes Parse throw, which ends the export
                        ' through the catch block.
                        Dim idUser As Integer = Integer.Parse(userRow("IdUser").ToString())
                        If Not userIds.Contains(idUser) Then
                            userIds.Add(idUser)
                        End If
                    Next

                    numberFormat = ""
                    ' Centesimal time shows as decimal hours, any other format as elapsed hours
                    ' and minutes, where [hh] lets totals exceed 24 hours.
                    If tscore.mdlComune.APP.TimeSettings.TimeFormat = tscore.TS_TimeSettings.TimeFormats.Centesimal Then
                        numberFormat = "00.00"
                    Else
                        numberFormat = "[hh]:mm"
                    End If

                    For Each userId As Integer In userIds
                        If CModule.tsglobal.STOP_ALL Then
                            Return
                        End If
                        Dim firstRow As Boolean = True
                        ' Rows for this user only, sorted by RowOrder so causes keep the report's
                        ' order.
                        Dim rows As DataRow() = table.Select(String.Format("[IdUser] = {0}", userId), "RowOrder ASC")
                        For Each row As DataRow In rows
                            ' Only before the user's first cause row, a bold shaded banner with
                            ' name and id is written across the full width.
                            If firstRow Then
                                Dim userRange As ExcelRange = ws.Cells(rowIndex, 1, rowIndex, days + 5)
                                ws.Cells(rowIndex, 1).Value = String.Format("{0} ({1})", row("UserName"), row("idUser"))
                                userRange.Merge = True
                                userRange.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                                userRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Left
                                userRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                                userRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(255, 239, 227))
                                tscore.mdlExtensions.ApplyBorders(ws, rowIndex, 1, rowIndex, days + 5, ExcelBorderStyle.Thin)
                                userRange.Style.Font.Bold = True
                                rowIndex += 1
                                firstRow = False
                            End If
                            If CModule.tsglobal.STOP_ALL Then
                                Return
                            End If

                            Dim causeRange As ExcelRange = ws.Cells(rowIndex, 1, rowIndex, 3)
                            ' Mal_Rigga, when present, is shown in place of Causale.
                            If IsDBNull(row("Mal_Rigga")) Then
                                ws.Cells(rowIndex, 1).Value = row("Causale")
                            Else
                                ws.Cells(rowIndex, 1).Value = row("Mal_Rigga")
                            End If
                            causeRange.Merge = True
                            causeRange.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                            causeRange.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                            tscore.mdlExtensions.ApplyBorders(ws, rowIndex, 1, rowIndex, 3, ExcelBorderStyle.Thin)

                            Dim dayCol As Integer = 1
                            maxHeight = 0
                            height = 0
                            ' Walks Day_1 to Day_{days+1}, writing Day_N into column N+3 so it
                            ' lines up with the header of the same day.
                            While dayCol <= days + 1
                                If CModule.tsglobal.STOP_ALL Then
                                    Return
                                End If
                                If Not IsDBNull(row("Day_" & CStr(dayCol))) Then
                                    Dim dayMinutes As Integer = Integer.Parse(row("Day_" & CStr(dayCol)).ToString())
                                    ' Non-null day values are formatted by the form from their
                                    ' integer value and given the number format chosen above.
                                    ws.Cells(rowIndex, dayCol + 3).Value = Owner.FormatIntegerForReport(dayMinutes, False)
                                    ws.Cells(rowIndex, dayCol + 3).Style.Numberformat.Format = numberFormat
                                Else
                                    ' Null days get an empty string, so the Value.ToString call
                                    ' below still has a value to measure.
                                    ws.Cells(rowIndex, dayCol + 3).Value = ""
                                End If
                                tscore.mdlExtensions.ApplyBorders(ws, rowIndex, dayCol + 3, rowIndex, dayCol + 3, ExcelBorderStyle.Thin)
                                height = Owner.MeasureTextHeight(ws.Cells(rowIndex, dayCol + 3).Value.ToString(), ws.Cells(rowIndex, dayCol + 3).Style.Font, CInt(ws.Column(dayCol + 3).Width))
                                ' dayCol is advanced here, so on leaving the loop it is days+2 and
                                ' dayCol+3 below is the total column, days+5.
                                dayCol += 1
                                If height > maxHeight Then
                                    maxHeight = height
                                End If
                            End While
                            ' Rows with nothing measured keep Excel's default height.
                            If maxHeight > 0 Then
                                ws.Row(rowIndex).Height = maxHeight
                            End If

                            ' A zero total is written as literal text matching the active time
                            ' format, with no number format applied.
                            If row("Totale_Ore").ToString() = "0" Then
                                ws.Cells(rowIndex, dayCol + 3).Value = If(tscore.mdlComune.APP.TimeSettings.TimeFormat = tscore.TS_TimeSettings.TimeFormats.Sexagesimal, "0:00", "0,00")
                            Else
                                Dim totalMinutes As Integer = Integer.Parse(row("Totale_Ore").ToString())
                                ws.Cells(rowIndex, dayCol + 3).Value = Owner.FormatIntegerForReport(totalMinutes, False)
                                ws.Cells(rowIndex, dayCol + 3).Style.Numberformat.Format = numberFormat
                            End If
                            tscore.mdlExtensions.ApplyBorders(ws, rowIndex, dayCol + 3, rowIndex, dayCol + 3, ExcelBorderStyle.Thin)
                            rowIndex += 1
                        Next
                    Next

                    ' Centres and auto-fits columns 1 to days+4, which does not include the total
                    ' column at days+5.
                    For col = 1 To days + 4
                        If CModule.tsglobal.STOP_ALL Then
                            Return
                        End If
                        ws.Column(col).Style.VerticalAlignment = ExcelVerticalAlignment.Center
                        ws.Column(col).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                        ws.Column(col).AutoFit()
                    Next

                    file = New FileInfo(FilePath)
                    ' A missing file is created and written through its stream; an existing one is
                    ' overwritten by saving to the FileInfo.
                    If Not file.Exists Then
                        Using stream As FileStream = file.Create()
                            package.SaveAs(stream)
                        End Using
                    Else
                        package.SaveAs(file)
                    End If
                End Using
                ' If a stop was requested during saving, the saved file is not opened.
                If CModule.tsglobal.STOP_ALL Then
                    Return
                End If
                ' Opens the saved workbook with the program associated with its extension.
                Process.Start(FilePath)
            Catch ex As Exception
                ' Errors from any step, including parsing, missing columns and file access, are
                ' only logged, so the caller sees no failure.
                CModule.tsglobal.WriteLog("Ex[CryExportClick]:" & ex.Message, False)
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Holds one user id as a string and tests data rows against it.
    ''' </summary>
    Friend NotInheritable Class UserIdFilter
        Public IdUser As String

        ''' <summary>
        ''' Copies the id from another filter; passing Nothing leaves IdUser as Nothing.
        ''' </summary>
        Public Sub New(other As UserIdFilter)
            If other IsNot Nothing Then
                IdUser = other.IdUser
            End If
        End Sub

        Friend Function MatchesUser(row As DataRow) As Boolean
            ' Reads IdUser as a string; the VB = operator treats Nothing and an empty string as
            ' equal, so a null field matches an empty or unset IdUser.
            Return row.Field(Of String)("IdUser") = IdUser
        End Function
    End Class

End Class
