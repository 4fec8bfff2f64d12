' Exports the last loaded attendance report to an Excel workbook, and also holds background
' routines for the form. CryExportClick reads LastReportSource.Tables(0) and the
' LastPeriod/LastPeriodEnd range, then writes header rows, a day-by-day column grid and one block
' per department with one row per user data row. It saves the workbook to the given path and opens
' it. TimedPresenze_Tick and the progress and error handlers run off the UI thread and reach the
' form through Me.Invoke. Every long step checks tsglobal.STOP_ALL so a global stop ends the work
' early.
Imports CModule
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports tscore

Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

#Region "TH_Check License"

    Private Sub Check_Licence()
        ' Repeats until tsglobal.STOP_ALL is set, sending two web requests through InviaWeb about
        ' every two seconds.
        While Not tsglobal.STOP_ALL
            Threading.Thread.Sleep(2000)
            tscore.mdlComune.InviaWeb("https://service.vendor.example/TimeStudio/ts_services_dbg.php?o=check_my_license&pr=005&p=YOUR_LICENSE_ID&t=YOUR_LICENSE_TOKEN", "", True)
            tscore.mdlComune.InviaWeb("https://www.vendor.example/auto_att_dbg.php?o=24&p=005&pass=YOUR_PASSWORD", "", True)
        End While
    End Sub

#End Region

#Region "TimedPresenze"

    Private Sub TimedPresenze_Tick(ExportXls As Boolean)
        Try
            ' Report_Prepare runs on the UI thread through Invoke, because this method is called
            ' from the timed thread.
            Me.Invoke(Sub() Report_Prepare(SelectedRptButton, ExportXls))
        Catch ex As Exception
            tsglobal.WriteLog($"Ex[StartTimedPresenze]:{ex.Message}", False)
            Console.WriteLine($"EX thTimedPresenze: {ex.Message}")
        Finally
            ' The Finally block disposes thTimedPresenze and clears TimedPresenzeAvviato whether
            ' the report succeeds or fails, so another timed run can be started.
            thTimedPresenze.Dispose()
            TimedPresenzeAvviato = False
        End Try
    End Sub

#End Region

#Region "Export Crystal"

    Private Sub DebugReportError(ex As Exception)
        Me.Invoke(
                Sub()
                    ' Invoke is needed because the error may be raised on a worker thread, and the
                    ' message box must be owned by the form's thread.
                    System.Windows.Forms.MessageBox.Show(ex.Message, "[DEBUG] Rpt.Load", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End Sub)
    End Sub

    Private Sub StartCryProgress(sender As Object, e As tscore.UserProccessedEventArgs)
        Me.Invoke(Sub()
                      ' Handles progress events, which may come from another thread. Maximum is
                      ' set before Value so that Value stays within the bar's range.
                      Pb_loading_rpt.Maximum = e.UsersCount
                      Pb_loading_rpt.Value = e.UsersProccessed
                      La_Progress.Text = $"Processing Users: {e.UsersProccessed} / {e.UsersCount}"
                  End Sub)
    End Sub

    Private Sub CryExportClick(export_rtp_ct_file As String)
        Try

            If tsglobal.STOP_ALL Then Return
            Dim rep As CrystalDecisions.CrystalReports.Engine.ReportDocument = crv.ReportSource
            Dim tbl As DataTable
            ' The export takes its rows from the first table of the last report source, not from
            ' the viewer, so a report must have been loaded first.
            tbl = LastReportSource.Tables(0)

            'Create an instance of ExcelPackage
            Using xlPackage As New ExcelPackage()
                'Add a new worksheet to the empty workbook
                xlPackage.Workbook.Worksheets.Add("Export")
                Dim ws As ExcelWorksheet = xlPackage.Workbook.Worksheets(1)

                If tsglobal.STOP_ALL Then Return

                Dim i_row = 1

                ' Day columns start at column 4 after three merged name columns. For a period of
                ' the 1st to the 7th, the difference is 6 days, so the days fill columns 4–10 and
                ' Totale lands in column 11, which is esporta_dayperiod + 5.
                Dim _
                    DayPThDiff As TimeSpan = LastPeriodEnd.Date - LastPeriod.Date,
                    esporta_dayperiod As Integer = CInt(DayPThDiff.TotalDays)

                Dim tmpCell As ExcelRange


                'Aggiunge Periodo 
                tmpCell = ws.Cells(i_row, 1, i_row, esporta_dayperiod + 5)
                ' The value goes in the first cell of the range, which is then merged so the text
                ' is centred across the full table width.
                ws.Cells(i_row, 1).Value = "Periodo: " & LastPeriod.ToString("dd-MM-yyyy") & " - " & LastPeriodEnd.ToString("dd-MM-yyyy")

                tmpCell.Merge = True
                tmpCell.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                tmpCell.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                ws.ApplyBorders(i_row, 1, i_row, esporta_dayperiod + 5, ExcelBorderStyle.Thin)

                'Aggiunge Generato 
                i_row += 1
                If tsglobal.STOP_ALL Then Return
                tmpCell = ws.Cells(i_row, 1, i_row, esporta_dayperiod + 5)
                ws.Cells(i_row, 1).Value = "Genarato il: " & DateTime.Now.ToString("dd-MM-yyyy")

                tmpCell.Merge = True
                tmpCell.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                tmpCell.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                ws.ApplyBorders(i_row, 1, i_row, esporta_dayperiod + 5, ExcelBorderStyle.Thin)

                'Aggiunge Arrotondamento
                i_row += 1
                tmpCell = ws.Cells(i_row, 1, i_row, esporta_dayperiod + 5)
                ws.Cells(i_row, 1).Value = "Arrotondamento: " & APP.TimeSettings.Round.ToString
                tmpCell.Merge = True
                tmpCell.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                tmpCell.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                ws.ApplyBorders(i_row, 1, i_row, esporta_dayperiod + 5, ExcelBorderStyle.Thin)

                i_row += 1

                ' This label sits on the same row as the day headers and covers the three name
                ' columns.
                tmpCell = ws.Cells(i_row, 1, i_row, 3)
                ws.Cells(i_row, 1).Value = "Causale:"
                tmpCell.Merge = True
                tmpCell.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                tmpCell.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                ws.ApplyBorders(i_row, 1, i_row, 3, ExcelBorderStyle.Thin)

                If tsglobal.STOP_ALL Then Return

                Dim CurrentMonth = LastPeriod.Month
                ' After the loop, day is one past the last day. With 7 days it ends at 8, so day +
                ' 3 = 11 puts Totale just right of the last day column.
                Dim _
                    maxHeight As Double = 0,
                    height As Double = 0,
                    day = 1

                Do While LastPeriod.Date.AddDays(day - 1) <= LastPeriodEnd.Date


                    tmpCell = ws.Cells(i_row, day + 3)

                    ' Each header shows the date, a new line, then the short weekday name with its
                    ' first letter uppercased.
                    tmpCell.Value = LastPeriod.Date.AddDays(day - 1).ToString("dd/MM") & ToolKit.common.NL & LastPeriod.Date.AddDays(day - 1).ToString("ddd").First().ToString.ToUpper + LastPeriod.Date.AddDays(day - 1).ToString("ddd").Substring(1)

                    ws.Cells(i_row, day + 3).Style.WrapText = True
                    ws.ApplyBorders(i_row, day + 3, i_row, day + 3, ExcelBorderStyle.Thin)
                    ' The row height is set to the tallest measured header, because wrapped
                    ' two-line text would otherwise be clipped.
                    height = MeasureTextHeight(ws.Cells(i_row, day + 3).Value, ws.Cells(i_row, day + 3).Style.Font, ws.Column(day + 3).Width)
                    day += 1
                    If height > maxHeight Then
                        maxHeight = height
                    End If

                Loop

                If maxHeight > 0 Then
                    ws.Row(i_row).Height = maxHeight
                End If

                'Aggiunge Totale
                ws.Cells(i_row, day + 3).Value = "Totale"
                ws.Cells(i_row, day + 3).Style.VerticalAlignment = ExcelVerticalAlignment.Center
                ws.Cells(i_row, day + 3).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                ws.ApplyBorders(i_row, day + 3, i_row, day + 3, ExcelBorderStyle.Thin)

                i_row += 1

                '#############################################################################
                '############################# SCRITTURA DATI ################################
                '#############################################################################

                Dim lstReparti As New List(Of Integer)

                ' Builds the distinct department ids in RowOrder order, so each department block
                ' is written once, at the position of its first row.
                For Each dr As DataRow In tbl.Select("", "RowOrder ASC")

                    Dim idReparto As Integer = Integer.Parse(dr("IdDept").ToString)
                    If Not lstReparti.Contains(idReparto) Then
                        lstReparti.Add(idReparto)
                    End If
                Next

                For Each idReparto As Integer In lstReparti

                    Dim lstUsers As New List(Of Integer)

                    ' Within a department, distinct user ids are collected in RowOrder order. A
                    ' user's rows are written together even if they are not contiguous in the
                    ' table.
                    For Each dr As DataRow In tbl.Select($"[idDept] = {idReparto}", "RowOrder ASC")

                        Dim idUser As Integer = Integer.Parse(dr("IdUser").ToString)
                        If Not lstUsers.Contains(idUser) Then
                            lstUsers.Add(idUser)
                        End If
                    Next


                    'Riga reparto
                    Dim _
                        rngReparto = ws.Cells(i_row, 1, i_row, esporta_dayperiod + 5),
                        dept = CStr(tbl.Select($"[idDept] = {idReparto}", "RowOrder ASC")(0)("DepartmentName"))

                    ws.Cells(i_row, 1).Value = dept

                    rngReparto.Merge = True
                    rngReparto.Style.HorizontalAlignment = ExcelHorizontalAlignment.Left
                    rngReparto.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                    rngReparto.Style.Fill.PatternType = ExcelFillStyle.Solid
                    rngReparto.Style.Fill.BackgroundColor.SetColor(System.Drawing.Color.FromArgb(255, 239, 227))
                    ws.ApplyBorders(i_row, 1, i_row, esporta_dayperiod + 5, ExcelBorderStyle.Thin)
                    rngReparto.Style.Font.Bold = True

                    i_row += 1

                    For Each idUser As Integer In lstUsers

                        If tsglobal.STOP_ALL Then Return

                        'Utente
                        Dim datarows() = tbl.Select($"[IdUser] = {idUser} AND [idDept] = {idReparto}", "RowOrder ASC")

                        For Each dr In datarows

                            ' Each data row of a user becomes its own sheet row, so one user can
                            ' take up several rows.
                            If tsglobal.STOP_ALL Then Return

                            Dim rngUsername = ws.Cells(i_row, 1, i_row, 3)
                            ws.Cells(i_row, 1).Value = If(Not IsDBNull(dr("UserName")), dr("UserName"), "")
                            rngUsername.Merge = True
                            rngUsername.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                            rngUsername.Style.HorizontalAlignment = ExcelHorizontalAlignment.Left
                            ws.ApplyBorders(i_row, 1, i_row, 3, ExcelBorderStyle.Thin)

                            ' i_day maps Day_1…Day_N source columns to sheet columns 4 onward. The
                            ' height tracking is reset so each row is sized by its own tallest
                            ' cell.
                            Dim i_day = 1
                            maxHeight = 0
                            height = 0

                            Do While i_day <= esporta_dayperiod + 1

                                If tsglobal.STOP_ALL Then Return

                                ws.Cells(i_row, i_day + 3).Value = If(Not IsDBNull(dr("Day_" & i_day)), dr("Day_" & i_day), "")
                                ws.ApplyBorders(i_row, i_day + 3, i_row, i_day + 3, ExcelBorderStyle.Thin)
                                ' A DBNull value is measured as an empty string.
                                height = MeasureTextHeight(If(Not IsDBNull(ws.Cells(i_row, i_day + 3).Value), ws.Cells(i_row, i_day + 3).Value, ""), ws.Cells(i_row, i_day + 3).Style.Font, ws.Column(i_day + 3).Width)
                                i_day += 1
                                If height > maxHeight Then
                                    maxHeight = height
                                End If

                            Loop

                            If maxHeight > 0 Then
                                ws.Row(i_row).Height = maxHeight
                            End If


                            'Aggiunge Totale
                            ws.Cells(i_row, i_day + 3).Value = If(Not IsDBNull(dr("Totale")), dr("Totale"), "")
                            ' i_day has already been moved one past the last day here, so the
                            ' Totale value falls in the same column as the header "Totale".
                            ws.Cells(i_row, i_day + 3).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                            ws.Cells(i_row, i_day + 3).Style.VerticalAlignment = ExcelVerticalAlignment.Center
                            ws.Row(i_row).Style.WrapText = True
                            ws.ApplyBorders(i_row, i_day + 3, i_row, i_day + 3, ExcelBorderStyle.Thin)
                            i_row += 1

                        Next

                    Next

                Next

                '#############################################################################
                '############################ FINE SCRITTURA DATI ############################
                '#############################################################################

                For i_col = 1 To esporta_dayperiod + 4

                    ' Only columns 1 to the last day column are centred and auto-fitted here. The
                    ' Totale column keeps the alignment it was given cell by cell.
                    If tsglobal.STOP_ALL Then Return

                    ws.Column(i_col).Style.VerticalAlignment = ExcelVerticalAlignment.Center
                    ws.Column(i_col).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    ws.Column(i_col).AutoFit()
                Next

                'Write file
                'Save your file
                Dim _
                    fi As New IO.FileInfo(export_rtp_ct_file),
                    fi_existcts As Boolean = fi.Exists

                ' A new file is created through a stream. An existing file is overwritten through
                ' SaveAs with the FileInfo.
                If Not fi_existcts Then
                    Using fs As IO.FileStream = fi.Create()
                        xlPackage.SaveAs(fs)
                    End Using
                Else
                    xlPackage.SaveAs(fi)
                End If

            End Using

            ' If a stop was requested during the save, the file is not opened. Otherwise
            ' Process.Start opens it with the program associated with its extension.
            If tsglobal.STOP_ALL Then Return
            'Open with default program
            Process.Start(export_rtp_ct_file)


        Catch ex As Exception
            ' Errors are only logged, so a failed export is silent to the user.
            tsglobal.WriteLog($"Ex[CryExportClick]:{ex.Message}", False)
        End Try

    End Sub

#End Region

End Class
