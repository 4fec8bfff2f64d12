' Exports the rows behind the report now shown in the viewer to an Excel workbook with one
' worksheet per user, saves it to the file named by zw and opens it. zz reads the first table of
' zx.LastReportSource and splits its rows by user, then by week. Each sheet gets a two-row title
' block, a two-row column header, one row per day, a summary row after each week and a final
' period summary. The column layout depends on whether the viewer's report is RptDayNight.rpt:
' that report keeps day and night hours in separate columns, while otherwise AddHours adds each
' pair into one merged cell. The shared tsglobal.STOP_ALL flag is polled throughout, so a stop
' request abandons the export before anything is saved.
Imports System.Data.SqlClient
Imports System.Security.AccessControl
Imports System.IO


Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Imports galnoTo.CModule.CLSUserLayer
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports tscore
Imports tscore.mdlComune
Imports CModule
Imports CModule.CLSUserLayer
Imports tscore.tsComune
Imports Newtonsoft

Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

    Partial Friend NotInheritable Class dj

        ''' <summary>
        ''' Builds the whole workbook in memory and writes it to disk only after every sheet is
        ''' complete. Any exit through STOP_ALL leaves the Using block, which disposes the package,
        ''' so a stopped export creates or overwrites no file.
        ''' </summary>
        Friend Sub zz()
            ' Checked here and again per user, per week and before saving, so a stop raised while
            ' the sheets are built ends the method at the next check.
            If tsglobal.STOP_ALL Then Exit Sub

            ' True only when the viewer's report file name is exactly RptDayNight.rpt, compared
            ' case-sensitively. It selects the four-column day/night layout used in the headers,
            ' the day rows and both summary levels. DirectCast throws if the viewer's source is
            ' not a ReportDocument.
            Dim RptWeek = Path.GetFileName(DirectCast(zx.crv.ReportSource, ReportDocument).FileName) = "RptDayNight.rpt"
            Dim lRpt As ReportDocument = zx.crv.ReportSource
            ' Only the first table of the last report source is read. Every column read below by
            ' name (IdUser, Date, Servizio, Saldo, MaxStro and the rest) must exist in it, or
            ' Field throws.
            Dim dt As DataTable = zx.LastReportSource.Tables(0)

            ' GroupBy keeps keys in the order they first appear, so sheets follow the order in
            ' which each user first occurs in the table and each user gets exactly one sheet. The
            ' final Select(Function(Dr) Dr) passes the sequence through unchanged.
            Dim iduserList = dt.AsEnumerable.GroupBy(Function(x) x.Field(Of String)("IdUser")).Select(Function(x) x.First.Field(Of String)("iduser")).ToList.Select(Function(Dr) Dr)

            Using package As New ExcelPackage()
                ' idx counts the sheets added so far, so after each Add it equals the new sheet's
                ' position in the 1-based worksheet collection used to fetch it.
                Dim idx As Int32 = 0

                For Each iduserlast In iduserList
                    If tsglobal.STOP_ALL Then Exit Sub
                    idx = idx + 1
                    Dim ForeRows As Integer = 0

                    ' This is a deferred query, so each later use, including recordsIduser2(0) and
                    ' every Sum in the period summary, filters dt again for this user. It always
                    ' yields at least one row because the id was taken from dt.
                    Dim recordsIduser2 = (From x In dt Where x.Field(Of String)("iduser") = iduserlast Select x).Select(Function(Dr) Dr)

                    ' With IdUserName "ABC" and IdUser "7", both the sheet name and the second
                    ' title row read "ABC (7)". Trim removes only outer spaces.
                    Dim UserDept As String = String.Format("{0} ({1})", recordsIduser2(0).Field(Of String)("IdUserName"), recordsIduser2(0).Field(Of String)("IdUser")).Trim
                    package.Workbook.Worksheets.Add(UserDept)

                    Dim ws As ExcelWorksheet = package.Workbook.Worksheets(idx)

                    '-- Definizione formato celle 
                    For i = 1 To 19
                        ' Every cell in columns 1 to 19 starts centred and wrapped. The title
                        ' cells below override horizontal alignment to left or right.
                        ws.Column(i).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                        ws.Column(i).Style.VerticalAlignment = ExcelVerticalAlignment.Center
                        ws.Column(i).Style.WrapText = True
                    Next

                    ' ForeRows is the 1-based row being written. It is advanced before each new
                    ' row, so it always points at the last row filled.
                    ForeRows = ForeRows + 1

                    ' Title row 1 shows the department from the user's first row across columns
                    ' 1-11, and the period from zx.LastPeriod to zx.LastPeriodEnd across columns
                    ' 12-19.
                    ws.Cells(ForeRows, 1, ForeRows, 11).Merge = True
                    ws.Cells(ForeRows, 1).Value = String.Format("REPARTO: {0}", recordsIduser2(0).Field(Of String)("IdDeptName"))
                    ws.Cells(ForeRows, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Left

                    ws.Cells(ForeRows, 12, ForeRows, 19).Merge = True
                    ws.Cells(ForeRows, 12).Value = String.Format("Periodo {0} - {1}", zx.LastPeriod.ToString("dd/MM/yyyy"), zx.LastPeriodEnd.ToString("dd/MM/yyyy"))
                    ws.Cells(ForeRows, 12).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right

                    ForeRows = ForeRows + 1

                    ws.Cells(ForeRows, 1, ForeRows, 11).Merge = True
                    ws.Cells(ForeRows, 1).Value = UserDept
                    ws.Cells(ForeRows, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Left

                    ws.Cells(ForeRows, 12, ForeRows, 19).Merge = True
                    ' The generation stamp uses the local clock at export time, down to the
                    ' second.
                    ws.Cells(ForeRows, 12).Value = String.Format("Genarato il: {0}", Date.Now.ToString("dd/MM/yyyy HH:mm:ss"))
                    ws.Cells(ForeRows, 12).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right

                    ' One call borders both title rows (ForeRows - 1 and ForeRows) across all 19
                    ' columns.
                    ws.ApplyBorders(ForeRows - 1, 1, ForeRows, 19, ExcelBorderStyle.Thin)

                    ForeRows = ForeRows + 1

                    ' Row 3 is a group header above the captions. In the plain layout columns 1-10
                    ' form one blank merged cell. The day/night layout merges only 1-6, leaving
                    ' 7-10 for the ORDINARIO and STRAORD. labels that sit above the Gio./Nott.
                    ' pairs of row 4.
                    If Not RptWeek Then
                        ws.Cells(ForeRows, 1, ForeRows, 10).Merge = True
                        ws.ApplyBorders(ForeRows, 1, ForeRows, 10, ExcelBorderStyle.Thin)
                    Else
                        ws.Cells(ForeRows, 1, ForeRows, 6).Merge = True
                        ws.ApplyBorders(ForeRows, 1, ForeRows, 6, ExcelBorderStyle.Thin)
                    End If
                    If RptWeek Then
                        '7 8 9 10
                        ws.Cells(ForeRows, 7, ForeRows, 8).Merge = True
                        ws.Cells(ForeRows, 7, ForeRows, 8).Value = "ORDINARIO"
                        ws.Cells(ForeRows, 7, ForeRows, 8).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                        ws.ApplyBorders(ForeRows, 7, ForeRows, 8, ExcelBorderStyle.Thin)

                        ws.Cells(ForeRows, 9, ForeRows, 10).Merge = True
                        ws.Cells(ForeRows, 9, ForeRows, 10).Value = "STRAORD."
                        ws.Cells(ForeRows, 9, ForeRows, 10).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                        ws.ApplyBorders(ForeRows, 9, ForeRows, 10, ExcelBorderStyle.Thin)

                    End If
                    '11 12
                    ws.Cells(ForeRows, 11, ForeRows, 12).Merge = True
                    ' The absence pair 11-12 and the blank block 13-19 are the same in both
                    ' layouts.
                    ws.Cells(ForeRows, 11, ForeRows, 12).Value = "ASSENZA."
                    ws.Cells(ForeRows, 11, ForeRows, 12).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    ws.ApplyBorders(ForeRows, 11, ForeRows, 12, ExcelBorderStyle.Thin)
                    '13
                    ws.Cells(ForeRows, 13, ForeRows, 19).Merge = True

                    ws.ApplyBorders(ForeRows, 13, ForeRows, 19, ExcelBorderStyle.Thin)

                    ForeRows = ForeRows + 1

                    ' Row 4 holds the column captions. Columns 1-6 are the same in both layouts.
                    ws.Cells(ForeRows, 1).Value = "DATA"
                    ws.ApplyBorders(ForeRows, 1, ForeRows, 1, ExcelBorderStyle.Thin)

                    ws.Cells(ForeRows, 2).Value = "GIORNI"
                    ws.ApplyBorders(ForeRows, 2, ForeRows, 2, ExcelBorderStyle.Thin)

                    ws.Cells(ForeRows, 3).Value = "ENTRATA"
                    ws.ApplyBorders(ForeRows, 3, ForeRows, 3, ExcelBorderStyle.Thin)

                    ws.Cells(ForeRows, 4).Value = "USCITA"
                    ws.ApplyBorders(ForeRows, 4, ForeRows, 4, ExcelBorderStyle.Thin)

                    ws.Cells(ForeRows, 5).Value = "SERVIZIO"
                    ws.ApplyBorders(ForeRows, 5, ForeRows, 5, ExcelBorderStyle.Thin)

                    ws.Cells(ForeRows, 6).Value = "CALEND."
                    ws.ApplyBorders(ForeRows, 6, ForeRows, 6, ExcelBorderStyle.Thin)

                    ' The day/night layout gives each of columns 7-10 its own caption, splitting
                    ' ordinary and overtime into day and night. The plain layout merges 7-8 and
                    ' 9-10 under one caption each, matching the merged daily cells written later.
                    If RptWeek Then
                        ws.Cells(ForeRows, 7).Value = "Gio."
                        ws.ApplyBorders(ForeRows, 7, ForeRows, 7, ExcelBorderStyle.Thin)
                        ws.Cells(ForeRows, 8).Value = "Nott."
                        ws.ApplyBorders(ForeRows, 8, ForeRows, 8, ExcelBorderStyle.Thin)
                        ws.Cells(ForeRows, 9).Value = "Gio."
                        ws.ApplyBorders(ForeRows, 9, ForeRows, 9, ExcelBorderStyle.Thin)
                        ws.Cells(ForeRows, 10).Value = "Nott."
                        ws.ApplyBorders(ForeRows, 10, ForeRows, 10, ExcelBorderStyle.Thin)
                    Else
                        ws.Cells(ForeRows, 7, ForeRows, 8).Merge = True
                        ws.Cells(ForeRows, 7, ForeRows, 8).Value = "ORDINARIO"
                        ws.ApplyBorders(ForeRows, 7, ForeRows, 8, ExcelBorderStyle.Thin)
                        ws.Cells(ForeRows, 9, ForeRows, 10).Merge = True
                        ws.Cells(ForeRows, 9, ForeRows, 10).Value = "STRAORD."
                        ws.ApplyBorders(ForeRows, 9, ForeRows, 10, ExcelBorderStyle.Thin)
                    End If
                    ' Centres columns 1-15 of the caption row; the merged captions in 16-19 are
                    ' centred on their own.
                    ws.Cells(ForeRows, 1, ForeRows, 15).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center

                    ws.Cells(ForeRows, 11).Value = "Giustificate"
                    ws.ApplyBorders(ForeRows, 11, ForeRows, 11, ExcelBorderStyle.Thin)
                    ws.Cells(ForeRows, 12).Value = "Non Giusti."
                    ws.ApplyBorders(ForeRows, 12, ForeRows, 12, ExcelBorderStyle.Thin)

                    ws.Cells(ForeRows, 13).Value = "SALDO"
                    ws.Cells(ForeRows, 13).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    ws.ApplyBorders(ForeRows, 13, ForeRows, 13, ExcelBorderStyle.Thin)

                    ws.Cells(ForeRows, 14, ForeRows, 15).Merge = True
                    ws.Cells(ForeRows, 14, ForeRows, 15).Value = "OSSERVAZIONI"
                    ws.Cells(ForeRows, 14, ForeRows, 15).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    ws.ApplyBorders(ForeRows, 14, ForeRows, 15, ExcelBorderStyle.Thin)

                    ws.Cells(ForeRows, 16, ForeRows, 17).Merge = True
                    ws.Cells(ForeRows, 16, ForeRows, 17).Value = "AVVISI"
                    ws.Cells(ForeRows, 16, ForeRows, 17).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    ws.ApplyBorders(ForeRows, 16, ForeRows, 17, ExcelBorderStyle.Thin)

                    ws.Cells(ForeRows, 18, ForeRows, 19).Merge = True
                    ws.Cells(ForeRows, 18, ForeRows, 19).Value = "CODICE LAVORO"
                    ws.Cells(ForeRows, 18, ForeRows, 19).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    ' This last border spans 14 to 19, so it covers the OSSERVAZIONI and AVVISI
                    ' ranges along with CODICE LAVORO.
                    ws.ApplyBorders(ForeRows, 14, ForeRows, 19, ExcelBorderStyle.Thin)

                    ' Groups this user's rows by SettimanaOrd in first-appearance order; each
                    ' group becomes a block of day rows followed by its weekly summary. Groups are
                    ' never empty, so week(0) and MinRow below are always set.
                    Dim Weeks = recordsIduser2.GroupBy(Function(x) x.Field(Of Integer)("SettimanaOrd")).Select(Function(Dr) Dr)

                    ' Flips on each day row and is never reset between weeks or summary rows, so
                    ' the stripe runs on across week boundaries. The first day row of each sheet
                    ' is shaded.
                    Dim bg As Boolean = True
                    Dim minDateMerge As String = ""

                    ' Picks the Excel number format for the time columns from the application-wide
                    ' time setting: "00.00" for decimal time, "[hh]:mm" otherwise, where the
                    ' bracketed hours let totals exceed 24.
                    If APP.TimeSettings.TimeFormat = TS_TimeSettings.TimeFormats.DecimalTime Then
                        minDateMerge = "00.00"
                    Else
                        minDateMerge = "[hh]:mm"
                    End If
                    '-- Dettaglio RECORD Settimanale per SINGOLO episma

                    For Each week In Weeks
                        If tsglobal.STOP_ALL Then Exit Sub

                        ' MinRow records the week's first day row so the number formats can cover
                        ' the whole block once the loop ends.
                        Dim MinRow As Integer = 0
                        Dim StartRow As Boolean = True

                        For Each record In week
                            ForeRows = ForeRows + 1
                            If StartRow Then
                                MinRow = ForeRows
                                StartRow = False
                            End If

                            ' The date is written as dd/MM/yyyy text rather than as an Excel date
                            ' value.
                            ws.Cells(ForeRows, 1).Value = record.Field(Of Date)("Date").ToString("dd/MM/yyyy")

                            ws.Cells(ForeRows, 2).Value = record.Field(Of String)("Giorno")

                            ws.Cells(ForeRows, 3).Value = record.Field(Of String)("Entrata")
                            ws.Cells(ForeRows, 4).Value = record.Field(Of String)("Uscita")

                            ' Nullable columns are read as Integer?, so a DBNull arrives at
                            ' zx.FormatIntegerForReport as Nothing instead of throwing.
                            ws.Cells(ForeRows, 5).Value = zx.FormatIntegerForReport(record.Field(Of Integer?)("Servizio"), False)

                            ws.Cells(ForeRows, 6).Value = zx.FormatIntegerForReport(record.Field(Of Integer?)("Calandario"), False)

                            ' The day/night layout writes the four values to columns 7-10
                            ' separately. Otherwise AddHours combines day and night per category,
                            ' written to 7 and 9 and merged over 7-8 and 9-10; for example,
                            ' Ordinario_Day 360 with Ordinario_Night Nothing puts 360 in the
                            ' merged ordinary cell.
                            If RptWeek Then
                                '7 8 9 10
                                ws.Cells(ForeRows, 7).Value = zx.FormatIntegerForReport(record.Field(Of Integer?)("Ordinario_Day"), True)
                                ws.Cells(ForeRows, 8).Value = zx.FormatIntegerForReport(record.Field(Of Integer?)("Ordinario_Night"), False)
                                ws.Cells(ForeRows, 9).Value = zx.FormatIntegerForReport(record.Field(Of Integer?)("Strordinario_Day"), False)
                                ws.Cells(ForeRows, 10).Value = zx.FormatIntegerForReport(record.Field(Of Integer?)("Strordinario_Night"), False)
                            Else
                                '7 8 9 10
                                ws.Cells(ForeRows, 7).Value = zx.FormatIntegerForReport(AddHours(record.Field(Of Integer?)("Ordinario_Day"), record.Field(Of Integer?)("Ordinario_Night")), False)
                                ws.Cells(ForeRows, 9).Value = zx.FormatIntegerForReport(AddHours(record.Field(Of Integer?)("Strordinario_Day"), record.Field(Of Integer?)("Strordinario_Night")), False)
                                ws.Cells(ForeRows, 7, ForeRows, 8).Merge = True
                                ws.Cells(ForeRows, 9, ForeRows, 10).Merge = True
                            End If
                            ' 11 12 
                            ws.Cells(ForeRows, 11).Value = zx.FormatIntegerForReport(record.Field(Of Integer?)("AssenzeG"), False)
                            ws.Cells(ForeRows, 12).Value = zx.FormatIntegerForReport(record.Field(Of Integer?)("AssenzeNG"), False)
                            ' 13
                            ws.Cells(ForeRows, 13).Value = zx.FormatSaldoForReport(record.Field(Of Integer?)("Saldo"))
                            ws.Cells(ForeRows, 13).Style.QuotePrefix = True
                            ' 14 - 19

                            ws.Cells(ForeRows, 14, ForeRows, 15).Merge = True
                            ' The three free-text fields each fill a merged pair: 14-15, 16-17 and
                            ' 18-19.
                            ws.Cells(ForeRows, 14).Value = record.Field(Of String)("Observationi")
                            ws.Cells(ForeRows, 16, ForeRows, 17).Merge = True
                            ws.Cells(ForeRows, 16).Value = record.Field(Of String)("Avvisi")
                            ws.Cells(ForeRows, 18, ForeRows, 19).Merge = True
                            ws.Cells(ForeRows, 18).Value = record.Field(Of String)("NoteCodiceLa")

                            ' Columns 1-13 are bordered cell by cell, and the merged pairs are
                            ' then bordered as whole ranges.
                            For i = 1 To 13
                                ws.ApplyBorders(ForeRows, i, ForeRows, i, ExcelBorderStyle.Thin)
                            Next

                            ws.ApplyBorders(ForeRows, 14, ForeRows, 15, ExcelBorderStyle.Thin)
                            ws.ApplyBorders(ForeRows, 16, ForeRows, 17, ExcelBorderStyle.Thin)
                            ws.ApplyBorders(ForeRows, 18, ForeRows, 19, ExcelBorderStyle.Thin)

                            ' Shades the full 19-column row with a light solid fill on every other
                            ' day row.
                            If bg Then
                                ws.Cells(ForeRows, 1, ForeRows, 19).Style.Fill.PatternType = ExcelFillStyle.Solid
                                ws.Cells(ForeRows, 1, ForeRows, 19).Style.Fill.BackgroundColor.SetColor(System.Drawing.Color.FromArgb(255, 239, 227))
                            End If
                            bg = Not bg


                            ' The row height becomes the tallest height zx.MeasureTextHeight
                            ' reports for the entrance, exit, balance and three note cells. Each
                            ' is measured against its column width, or the summed width of a
                            ' merged pair, as the widths stand now, before AutoFitColumns runs at
                            ' the end of the sheet.
                            Dim minLen As Double = 0
                            Dim len As Double = 0

                            len = zx.MeasureTextHeight(ws.Cells(ForeRows, 3).Value, ws.Cells(ForeRows, 3).Style.Font, CType(ws.Column(3).Width, Integer))
                            If len > minLen Then
                                minLen = len
                            End If
                            len = zx.MeasureTextHeight(ws.Cells(ForeRows, 4).Value, ws.Cells(ForeRows, 4).Style.Font, CType(ws.Column(4).Width, Integer))
                            If len > minLen Then
                                minLen = len
                            End If
                            len = zx.MeasureTextHeight(ws.Cells(ForeRows, 13).Value.ToString, ws.Cells(ForeRows, 13).Style.Font, CInt(ws.Column(13).Width))
                            If len > minLen Then
                                minLen = len
                            End If
                            ' Merged notes are measured against the combined width of both
                            ' columns, each converted to Integer with CInt.
                            Dim Wlen As Integer = CInt(ws.Column(14).Width)
                            Wlen = CInt(Wlen + ws.Column(15).Width)
                            len = zx.MeasureTextHeight(ws.Cells(ForeRows, 14).Value, ws.Cells(ForeRows, 14).Style.Font, Wlen)
                            If len > minLen Then
                                minLen = len
                            End If

                            Wlen = CInt(ws.Column(16).Width)
                            Wlen = CInt(Wlen + ws.Column(17).Width)
                            len = zx.MeasureTextHeight(ws.Cells(ForeRows, 16).Value, ws.Cells(ForeRows, 15).Style.Font, Wlen)
                            If len > minLen Then
                                minLen = len
                            End If

                            Wlen = CInt(ws.Column(18).Width)
                            Wlen = CInt(Wlen + ws.Column(19).Width)
                            len = zx.MeasureTextHeight(ws.Cells(ForeRows, 18).Value, ws.Cells(ForeRows, 16).Style.Font, Wlen)
                            If len > minLen Then
                                minLen = len
                            End If

                            ' If every measurement is 0, the row gets the fixed fallback height of
                            ' 14.75.
                            If minLen <> 0 Then
                                ws.Row(ForeRows).Height = minLen
                            Else
                                ws.Row(ForeRows).Height = 14.75
                            End If

                        Next

                        ' Once the week's day rows exist, columns 5 to 12 from MinRow to the
                        ' current row get the time number format in one pass.
                        ws.Cells(MinRow, 5, ForeRows, 5).Style.Numberformat.Format = minDateMerge
                        ws.Cells(MinRow, 5, ForeRows, 6).Style.Numberformat.Format = minDateMerge
                        ws.Cells(MinRow, 7, ForeRows, 7).Style.Numberformat.Format = minDateMerge
                        ws.Cells(MinRow, 8, ForeRows, 8).Style.Numberformat.Format = minDateMerge
                        ws.Cells(MinRow, 9, ForeRows, 9).Style.Numberformat.Format = minDateMerge
                        ws.Cells(MinRow, 10, ForeRows, 10).Style.Numberformat.Format = minDateMerge
                        ws.Cells(MinRow, 11, ForeRows, 11).Style.Numberformat.Format = minDateMerge
                        ws.Cells(MinRow, 12, ForeRows, 12).Style.Numberformat.Format = minDateMerge

                        ' The weekly summary row merges columns 1-4 for the label, then totals the
                        ' same columns as the day rows.
                        ForeRows = ForeRows + 1

                        ws.Cells(ForeRows, 1, ForeRows, 4).Merge = True

                        ws.ApplyBorders(ForeRows, 1, ForeRows, 4, ExcelBorderStyle.Thin)
                        ws.Cells(ForeRows, 13, ForeRows, 15).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                        ' The label shows the Settimana value of the week's first row, while the
                        ' grouping used SettimanaOrd.
                        ws.Cells(ForeRows, 1).Value = String.Format("Resoconto Settimana: {0}", week(0).Field(Of Integer)("Settimana"))

                        ' Sum over Integer? skips Nothing and returns 0, not Nothing, when all
                        ' values are missing. So every total reaches the formatter with a value.
                        ws.Cells(ForeRows, 5).Value = zx.FormatIntegerForReport(week.Sum(Function(x) x.Field(Of Integer?)("Servizio")), False)
                        ws.Cells(ForeRows, 5).Style.Numberformat.Format = minDateMerge

                        ws.Cells(ForeRows, 6).Value = zx.FormatIntegerForReport(week.Sum(Function(x) x.Field(Of Integer?)("Calandario")), False)
                        ws.Cells(ForeRows, 6).Style.Numberformat.Format = minDateMerge

                        If RptWeek Then
                            '7 8 9 10
                            ws.Cells(ForeRows, 7).Value = zx.FormatIntegerForReport(week.Sum(Function(x) x.Field(Of Integer?)("Ordinario_Day")), False)
                            ws.Cells(ForeRows, 7).Style.Numberformat.Format = minDateMerge
                            ws.Cells(ForeRows, 8).Value = zx.FormatIntegerForReport(week.Sum(Function(x) x.Field(Of Integer?)("Ordinario_Night")), False)
                            ws.Cells(ForeRows, 8).Style.Numberformat.Format = minDateMerge
                            ws.Cells(ForeRows, 9).Value = zx.FormatIntegerForReport(week.Sum(Function(x) x.Field(Of Integer?)("Strordinario_Day")), False)
                            ws.Cells(ForeRows, 9).Style.Numberformat.Format = minDateMerge
                            ws.Cells(ForeRows, 10).Value = zx.FormatIntegerForReport(week.Sum(Function(x) x.Field(Of Integer?)("Strordinario_Night")), False)
                            ws.Cells(ForeRows, 10).Style.Numberformat.Format = minDateMerge
                        Else
                            '7 8 7-8
                            '9 10 9-10
                            ws.Cells(ForeRows, 7).Value = zx.FormatIntegerForReport(week.Sum(Function(x) AddHours(x.Field(Of Integer?)("Ordinario_Day"), x.Field(Of Integer?)("Ordinario_Night"))), False)
                            ' In the plain layout each row's day and night values are first
                            ' combined by AddHours. A day with both missing yields Nothing and
                            ' adds nothing to the total.
                            ws.Cells(ForeRows, 7, ForeRows, 8).Merge = True
                            ws.Cells(ForeRows, 7, ForeRows, 8).Style.Numberformat.Format = minDateMerge

                            ws.Cells(ForeRows, 9).Value = zx.FormatIntegerForReport(week.Sum(Function(x) AddHours(x.Field(Of Integer?)("Strordinario_Day"), x.Field(Of Integer?)("Strordinario_Night"))), False)
                            ws.Cells(ForeRows, 9, ForeRows, 10).Merge = True
                            ws.Cells(ForeRows, 9, ForeRows, 10).Style.Numberformat.Format = minDateMerge

                        End If

                        ' 11 12 
                        ws.Cells(ForeRows, 11).Value = zx.FormatIntegerForReport(week.Sum(Function(x) x.Field(Of Integer?)("AssenzeG")), False)
                        ws.Cells(ForeRows, 11).Style.Numberformat.Format = minDateMerge
                        ws.Cells(ForeRows, 12).Value = zx.FormatIntegerForReport(week.Sum(Function(x) x.Field(Of Integer?)("AssenzeNG")), False)
                        ws.Cells(ForeRows, 12).Style.Numberformat.Format = minDateMerge
                        ' 13
                        Dim str As String = zx.FormatSaldoForReport(week.Sum(Function(x) x.Field(Of Integer?)("Saldo")))
                        ws.Cells(ForeRows, 13).Value = If(str <> "", str, "0" & If(APP.TimeSettings.TimeFormat = TS_TimeSettings.TimeFormats.HourMinute, ":", ".") & "00")
                        ' "@" makes the summary balance a text cell, matching the quote-prefixed
                        ' balances of the day rows.
                        ws.Cells(ForeRows, 13).Style.Numberformat.Format = "@"
                        ws.Cells(ForeRows, 13).Style.QuotePrefix = True

                        ' Borders columns 5-13 one by one; columns 1-4 were bordered as the merged
                        ' label.
                        For i = 5 To 13
                            ws.ApplyBorders(ForeRows, i, ForeRows, i, ExcelBorderStyle.Thin)
                        Next

                        ' 14 - 19
                        ws.Cells(ForeRows, 14, ForeRows, 19).Merge = True
                        ' Columns 14-19 are merged into one note cell for the overtime remark.
                        ws.ApplyBorders(ForeRows, 14, ForeRows, 19, ExcelBorderStyle.Thin)

                        ' Assigning the total to Integer is valid because Sum of Integer? always
                        ' returns a value. A total of 0 leaves the note empty; any other total
                        ' shows "Straord. extra soglia:" followed by
                        ' zx.FormatIntegerForReportStr's text.
                        Dim OreStroExtra As Integer = week.Sum(Function(x) x.Field(Of Integer?)("MaxStro"))
                        ws.Cells(ForeRows, 14).Value = If(OreStroExtra = 0, "", "Straord. extra soglia:" & zx.FormatIntegerForReportStr(OreStroExtra))

                        ' A blank, bordered, full-width merged row separates each week from the
                        ' next block.
                        ForeRows = ForeRows + 1
                        ws.ApplyBorders(ForeRows, 1, ForeRows, 19, ExcelBorderStyle.Thin)
                        ws.Cells(ForeRows, 1, ForeRows, 19).Merge = True

                    Next


                    ' The period summary repeats the weekly summary layout with sums over all of
                    ' the user's rows. Each total re-runs the deferred recordsIduser2 query.
                    ForeRows = ForeRows + 1
                    ws.Cells(ForeRows, 1, ForeRows, 4).Merge = True
                    ws.ApplyBorders(ForeRows, 1, ForeRows, 4, ExcelBorderStyle.Thin)

                    ws.Cells(ForeRows, 13, ForeRows, 15).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    ws.Cells(ForeRows, 1).Value = "Resoconto Periodo:"

                    ws.Cells(ForeRows, 5).Value = zx.FormatIntegerForReport(recordsIduser2.Sum(Function(x) x.Field(Of Integer?)("Servizio")), False)
                    ws.Cells(ForeRows, 5).Style.Numberformat.Format = minDateMerge

                    ws.Cells(ForeRows, 6).Value = zx.FormatIntegerForReport(recordsIduser2.Sum(Function(x) x.Field(Of Integer?)("Calandario")), False)
                    ws.Cells(ForeRows, 6).Style.Numberformat.Format = minDateMerge

                    If RptWeek Then
                        '7 8 9 10
                        ws.Cells(ForeRows, 7).Value = zx.FormatIntegerForReport(recordsIduser2.Sum(Function(x) x.Field(Of Integer?)("Ordinario_Day")), False)
                        ws.Cells(ForeRows, 7).Style.Numberformat.Format = minDateMerge
                        ws.Cells(ForeRows, 8).Value = zx.FormatIntegerForReport(recordsIduser2.Sum(Function(x) x.Field(Of Integer?)("Ordinario_Night")), False)
                        ws.Cells(ForeRows, 8).Style.Numberformat.Format = minDateMerge
                        ws.Cells(ForeRows, 9).Value = zx.FormatIntegerForReport(recordsIduser2.Sum(Function(x) x.Field(Of Integer?)("Strordinario_Day")), False)
                        ws.Cells(ForeRows, 9).Style.Numberformat.Format = minDateMerge
                        ws.Cells(ForeRows, 10).Value = zx.FormatIntegerForReport(recordsIduser2.Sum(Function(x) x.Field(Of Integer?)("Strordinario_Night")), False)
                        ws.Cells(ForeRows, 10).Style.Numberformat.Format = minDateMerge
                    Else
                        '7 8 7-8
                        '9 10 9-10
                        ws.Cells(ForeRows, 7).Value = zx.FormatIntegerForReport(recordsIduser2.Sum(Function(x) AddHours(x.Field(Of Integer?)("Ordinario_Day"), x.Field(Of Integer?)("Ordinario_Night"))), False)
                        ws.Cells(ForeRows, 7, ForeRows, 8).Merge = True
                        ws.Cells(ForeRows, 7, ForeRows, 8).Style.Numberformat.Format = minDateMerge
                        ws.Cells(ForeRows, 9).Value = zx.FormatIntegerForReport(recordsIduser2.Sum(Function(x) AddHours(x.Field(Of Integer?)("Strordinario_Day"), x.Field(Of Integer?)("Strordinario_Night"))), False)
                        ws.Cells(ForeRows, 9, ForeRows, 10).Merge = True
                        ws.Cells(ForeRows, 9, ForeRows, 10).Style.Numberformat.Format = minDateMerge
                    End If


                    ws.Cells(ForeRows, 11).Value = zx.FormatIntegerForReport(recordsIduser2.Sum(Function(x) x.Field(Of Integer?)("AssenzeG")), False)
                    ws.Cells(ForeRows, 11).Style.Numberformat.Format = minDateMerge
                    ws.Cells(ForeRows, 12).Value = zx.FormatIntegerForReport(recordsIduser2.Sum(Function(x) x.Field(Of Integer?)("AssenzeNG")), False)
                    ws.Cells(ForeRows, 12).Style.Numberformat.Format = minDateMerge
                    '13
                    Dim strt As String = zx.FormatSaldoForReport(recordsIduser2.Sum(Function(x) x.Field(Of Integer?)("Saldo")))
                    ws.Cells(ForeRows, 13).Value = If(strt <> "", strt, "0" & If(APP.TimeSettings.TimeFormat = TS_TimeSettings.TimeFormats.HourMinute, ":", ".") & "00")
                    ws.Cells(ForeRows, 13).Style.Numberformat.Format = "@"
                    ws.Cells(ForeRows, 13).Style.QuotePrefix = True

                    For i = 5 To 13
                        ws.ApplyBorders(ForeRows, i, ForeRows, i, ExcelBorderStyle.Thin)
                    Next

                    ' 14 - 19
                    ws.Cells(ForeRows, 14, ForeRows, 19).Merge = True
                    ws.ApplyBorders(ForeRows, 14, ForeRows, 19, ExcelBorderStyle.Thin)

                    ' Uses the same rule as the weekly note: a zero total leaves the cell empty.
                    Dim OreStroExtra_P As Integer = recordsIduser2.Sum(Function(x) x.Field(Of Integer?)("MaxStro"))
                    ws.Cells(ForeRows, 14).Value = If(OreStroExtra_P = 0, "", "Straord. extra soglia:" & zx.FormatIntegerForReportStr(OreStroExtra_P))

                    ' ForeRows is not read again; the next sheet restarts it at 0.
                    ForeRows = ForeRows + 3
                    ' Column widths are fitted to content only after every row of the sheet is
                    ' written.
                    ws.Cells.AutoFitColumns()

                    ' A stop request between users ends here, after the current sheet but before
                    ' any save.
                    If tsglobal.STOP_ALL Then Exit Sub

                Next

                If tsglobal.STOP_ALL Then Exit Sub

                ' A missing file is created and written through its stream, while an existing file
                ' is overwritten by SaveAs with the FileInfo.
                Dim file As New FileInfo(zw)
                If Not file.Exists Then
                    Using fs = file.Create
                        package.SaveAs(fs)
                    End Using
                Else
                    package.SaveAs(file)
                End If

                ' The saved file is opened with the program registered for its extension in the
                ' Windows shell. (Where none is, as on Mono here, that is only logged: this thread
                ' has no handler and the program would end.)
                Try
                    Diagnostics.Process.Start(zw)
                Catch ex As Exception
                    tsglobal.WriteLog("Ex[ExcelReport open]:" & ex.Message, False)
                End Try

            End Using

        End Sub

        ''' <summary>
        ''' Adds two nullable values, treating a missing one as 0 and returning Nothing only when
        ''' both are missing. For example, (120, 30) gives 150, (120, Nothing) gives 120, and
        ''' (Nothing, Nothing) gives Nothing, which Sum then skips.
        ''' </summary>
        Private Shared Function AddHours(a As Integer?, b As Integer?) As Integer?
            If a Is Nothing AndAlso b Is Nothing Then Return Nothing
            Return a.GetValueOrDefault() + b.GetValueOrDefault()
        End Function

    End Class

End Class
