' Event handlers and helpers for the user/department window, covering module licensing checks, the
' period pickers, tree search, report export and minute formatting. The two date pickers keep the
' selected period within 30 days and copy each accepted range into APP. The search box highlights
' matching tree nodes, and txRicerca.Enabled doubles as a flag that tells TextChanged whether to
' search. CryExportClick exports the Crystal report shown in crv to disk, either directly or
' through background Excel builders. The formatting functions turn minute counts into clock or
' decimal text according to APP.TimeSettings.TimeFormat.
Imports System.IO
Imports System.Net.Mail
Imports System.Threading

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Newtonsoft.Json
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports tscore
Imports ToolKit.common
Imports CModule
Imports CModule.tsglobal

Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Three outcomes are possible. If the module is active or the app runs in demo mode, the
    ''' SmartExport dialog opens for the selected item as a department. If a Pro trial can still be
    ''' started, a promo form is shown, and answering Yes leads to the modules page. Otherwise the
    ''' user is asked whether to open the trial page.
    ''' </summary>
    Private Sub bu_rep_smartexport_Click(sender As Object, e As EventArgs) Handles bu_rep_smartexport.Click
        'Controllo MODULO
        If APP.Mods.SmartExport.Active Or APP.Demo Then
            Using smartFrm As New FrmSmartExport
                ' The dialog always receives UserDeptType.Dept here, whatever the type of the
                ' current selection.
                smartFrm.ID_UserDept = Me.SEL.id
                smartFrm.Type_UserDept = UserDeptType.Dept
                smartFrm.ShowDialog()
            End Using
        ElseIf Not APP.Demo AndAlso Not APP.Mods.SmartExport.Active AndAlso CType(APP.Mods.SmartExport_Pro, tscore.TS_Module).trial_startabile Then
            'Modulo Pro non attivo -> bruco prova gratuita
            Using formPubblicita As New frmProvaModulo
                formPubblicita.trial_da_avviare = APP.Mods.SmartExport_Pro
                formPubblicita.title_to_show = "Modulo SmartExport Pro"
                formPubblicita.text_to_show = String.Format("Potrai gestire automaticamente la comunicazione delle ore lavorate con l'ufficio paghe.{0}Time Studio sarà in grado di creare per te file di esportazione conpatibili con i software paghe piu diffusi, in maniera precisa e veloce.{1}Semplifica la comunicazione delle ore di lavoro del tuo personale. Elimina gli errori di trascrizione!", NL, NL)
                formPubblicita.pict_to_show = My.Resources.SmartExport_small
                If formPubblicita.ShowDialog = Windows.Forms.DialogResult.Yes Then
                    'HO SCELTO DI PROVARE
                    QuickGoToModules()
                End If
            End Using
        Else
            If MessageBox.Show(String.Format("Il vostro periodo dimostrativo di SmartExport è scaduto, per continuarne l'utilizzo è richiesto l'inserimento della licenza.{0}{1}Si desidera visitare la pagina del negozio?", NL, NL), "Periodo di prova scaduto", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                CType(APP.Mods.SmartExport_Pro, tscore.TS_Module).Trial_ShowPage()
            End If
        End If

    End Sub

    Private Sub debug_BS_Click(sender As Object, e As EventArgs) Handles debug_BS.Click
        ' Verbose logging is switched on before the debug window opens, so the window sees the
        ' extra output; nothing in this handler turns it off again.
        APP.Debug_Verbose = True
        Dim f As New FrmDebug
        f.Show()
    End Sub

    'SCELTA DATE
    Private Sub dDal_ValueChanged(sender As Object, e As EventArgs) Handles dDal.ValueChanged
        'Controllo se il periodo viene caricato manualmente. altererebbe il controllo
        If pPeriodo.Tag = "0" Then
            ' Setting Tag to "x" blocks re-entry, because the assignment to dAl below raises
            ' dAl_ValueChanged, which skips its work unless Tag is "0".
            pPeriodo.Tag = "x"
            ' The day count is taken between the date parts only, so the time of day never affects
            ' which case is chosen.
            Select Case CInt(ToolKit.common.DateDiff(ToolKit.DateInterval.Day, dDal.Value.Date, dAl.Value.Date, False))
                Case Is > 30
                    ' When the start moves more than 30 days before the end, the end is pulled to
                    ' start plus 30 days and keeps its own time of day. For example, a start on
                    ' day 1 with the end on day 45 gives a count of 44, so the end becomes day 31.
                    dAl.Value = New DateTime(dDal.Value.Year, dDal.Value.Month, dDal.Value.Day, dAl.Value.Hour, dAl.Value.Minute, dAl.Value.Second).AddDays(30)
                Case Is < 0
                    ' An end that falls before the new start is moved to the start's date, again
                    ' keeping the end's time of day.
                    dAl.Value = New DateTime(dDal.Value.Year, dDal.Value.Month, dDal.Value.Day, dAl.Value.Hour, dAl.Value.Minute, dAl.Value.Second)
            End Select
            ' The accepted range is stored only after the correction, so APP never holds a span
            ' wider than 30 days from this handler.
            APP.UILastPeriodStartSelected = dDal.Value
            APP.UILastPeriodLastSelected = dAl.Value
            pPeriodo.Tag = "0"
        End If

    End Sub

    Private Sub dAl_ValueChanged(sender As Object, e As EventArgs) Handles dAl.ValueChanged
        'Controllo se il periodo viene caricato manualmente. altererebbe il controllo
        If pPeriodo.Tag = "0" Then
            pPeriodo.Tag = "x"
            Select Case CInt(ToolKit.common.DateDiff(ToolKit.DateInterval.Day, dDal.Value.Date, dAl.Value.Date, False))
                Case Is > 30
                    ' This is the mirror of the start handler: the start is moved to 30 days
                    ' before the end. It is built from date parts only, so its time of day becomes
                    ' midnight.
                    dDal.Value = New DateTime(dAl.Value.Year, dAl.Value.Month, dAl.Value.Day).AddDays(-30)
                Case Is < 0
                    dDal.Value = New DateTime(dAl.Value.Year, dAl.Value.Month, dAl.Value.Day)
            End Select
            APP.UILastPeriodStartSelected = dDal.Value
            APP.UILastPeriodLastSelected = dAl.Value
            pPeriodo.Tag = "0"
        End If

    End Sub

    'RICERCA
    Private Sub UserCerca_Click(sender As Object, e As EventArgs) Handles UserCerca.Click
        ' BeginUpdate and EndUpdate stop the tree from repainting once per node while all the
        ' highlights are cleared.
        tUtenti.BeginUpdate()
        ClearBackColor()
        tUtenti.EndUpdate()
        tUtenti.Refresh()
        ' The text box is disabled while it is emptied so that txRicerca_TextChanged ignores this
        ' reset instead of running a search on the empty string.
        txRicerca.Enabled = False
        txRicerca.Text = ""
        txRicerca.Enabled = True
        ' The search panel is stretched to the right edge of the left split panel, leaving a 5
        ' pixel margin.
        panRicerca.Width = sc_userdept.Panel1.Width - panRicerca.Location.X - 5
        panRicerca.BringToFront()
        panRicerca.Visible = True
        txRicerca.Focus()

    End Sub

    Private Sub txRicerca_TextChanged(sender As Object, e As EventArgs) Handles txRicerca.TextChanged
        ' The box is enabled only while the search panel is open, because HideBoxRicerca disables
        ' it, so text changes made at other times do nothing.
        If txRicerca.Enabled Then
            tUtenti.BeginUpdate()
            ClearBackColor()
            ' The term is lowercased and trimmed here; FindRecursive compares it with lowercased
            ' node text.
            FindByText(txRicerca.Text.ToLower.Trim)
            tUtenti.EndUpdate()
            tUtenti.Refresh()
        End If
    End Sub

    Private Sub txRicerca_Leave(sender As Object, e As EventArgs) Handles txRicerca.Leave
        If panRicerca.Visible = True Then
            HideBoxRicerca()
        End If
    End Sub
    ''' <summary>
    ''' Disabling the box is what makes later TextChanged events inert until UserCerca_Click enables
    ''' it again.
    ''' </summary>
    Private Sub HideBoxRicerca()
        panRicerca.Visible = False
        panRicerca.SendToBack()
        txRicerca.Enabled = False
    End Sub

    Private Sub txRicerca_KeyDown(sender As Object, e As KeyEventArgs) Handles txRicerca.KeyDown
        ' Both Escape and Enter close the panel, and the highlights already applied stay visible.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Then
            HideBoxRicerca()
        End If
    End Sub
    Private Sub FindByText(ByVal ricerca As String)
        ' An empty term leaves the tree as ClearBackColor left it, with nothing highlighted.
        If ricerca <> "" Then
            For Each NodeCurr As TreeNode In tUtenti.Nodes
                FindRecursive(NodeCurr, ricerca)
            Next
        End If
    End Sub

    ''' <summary>
    ''' This checks the children of tNode, not tNode itself, so the top-level nodes passed in by
    ''' FindByText are never tested or highlighted.
    ''' </summary>
    Private Sub FindRecursive(ByVal tNode As TreeNode, ByVal ricerca As String)
        If ricerca.Length > 0 Then

            Dim ckey As Boolean
            For Each tn As TreeNode In tNode.Nodes
                ckey = False
                ' A node matches on its lowercased text. Failing that, when its Tag is exactly a
                ' TS_User, it matches if the user's Card contains the term; that Card comparison
                ' is a plain case-sensitive Contains.
                If tn.Text.ToLower.Contains(ricerca) Then
                    ckey = True
                ElseIf tn.Tag.GetType Is GetType(TS_User) AndAlso CType(CType(tn.Tag, TS_User), CTS_User).Card.Contains(ricerca) Then
                    'Max compatibilità con cartellino utente
                    ckey = True
                End If
                If ckey Then
                    tn.BackColor = Color.FromArgb(255, 253, 135)
                    ' EnsureVisible expands the ancestors and scrolls, so every match is shown
                    ' even inside collapsed branches.
                    tn.EnsureVisible()
                End If
                ' The search recurses into every child whether or not it matched, so the whole
                ' subtree is searched.
                FindRecursive(tn, ricerca)
            Next

        End If
    End Sub

    Private Sub ClearBackColor()
        For Each tnc As TreeNode In tUtenti.Nodes
            ClearRecursive(tnc)
        Next
    End Sub

    ''' <summary>
    ''' Like FindRecursive, this resets only descendants, which matches the fact that root nodes are
    ''' never highlighted.
    ''' </summary>
    Private Sub ClearRecursive(ByVal treeNode As TreeNode)
        For Each ntree As TreeNode In treeNode.Nodes
            ntree.BackColor = tUtenti.BackColor
            ClearRecursive(ntree)
        Next
    End Sub

    'click bu_report_apriporta
    Private Sub Bu_ApriPorta_Click(sender As Object, e As EventArgs) Handles Bu_ApriPorta.Click
        bu_report_colora(Bu_ApriPorta, Nothing, Nothing)
        StartTimedPresenze(False)
    End Sub
    'Bottone geolocalizza
    Private Sub bu_geoloc_Click(sender As Object, e As EventArgs) Handles bu_geoloc.Click
        If lPresenze.SelectedItems.Count <> 0 Then
            ' Only the first selected record is mapped; the handler does nothing when the list has
            ' no selection.
            CType(lPresenze.SelectedItems(0), ListView_Record).geoloc.Map()
        End If
    End Sub


    ''' <summary>
    ''' Ext fixes which filter the save dialog offers. The chosen filter string, or the FilterIndex
    ''' when several filters are shown, then decides the Crystal export format.
    ''' </summary>
    Sub CryExportClick(Optional ByVal Ext As ExportFileExtension = ExportFileExtension.Undefined)
        Dim Namefile As String = ""
        Dim Sfd As New SaveFileDialog
        With Sfd
            .Title = "Export File - Seleziona destiazione"
            .AddExtension = True
            ' The timestamp uses underscores instead of colons because colons are not allowed in
            ' Windows file names.
            .FileName = "Report " & Now.ToString("yyyy-MM-dd HH_mm_ss")
            Select Case Ext
                Case ExportFileExtension.Word
                    .Filter = "Microsoft Word | *.doc"
                Case ExportFileExtension.Excel
                    .Filter = "Microsoft Excel | *.xlsx"
                Case ExportFileExtension.PDF
                    .Filter = "PDF document | *.pdf"
                Case Else
                    ' The FilterIndex values handled below are 1-based and follow this order: 1
                    ' CSV, 2 Excel, 3 PDF, 4 Word, 5 RTF, 6 XML.
                    .Filter = "CSV | *.csv |Excel | *.xlsx |pdf | *.pdf |Word | *.doc |Rich text document | *.rtf |xml | *.xml"

            End Select
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim FD As New DiskFileDestinationOptions
                Namefile = .FileName
                Me.Cursor = Cursors.WaitCursor
                Dim sMessaggio As String = ""
                Try
                    ' Only the single-format filters set by Ext match these string cases exactly;
                    ' the combined filter always goes to Case Else.
                    Select Case .Filter

                        Case "Microsoft Word | *.doc"
                            Dim MF As New PdfRtfWordFormatOptions
                            FD.DiskFileName = Namefile
                            With CType(crv.ReportSource, ReportDocument).ExportOptions
                                .ExportDestinationType = ExportDestinationType.DiskFile
                                .ExportFormatType = ExportFormatType.WordForWindows
                                .DestinationOptions = FD
                                .FormatOptions = MF
                            End With
                            CType(crv.ReportSource, ReportDocument).Export()
                        Case "Microsoft Excel | *.xlsx"

                            ' For these named report files, the Excel output is built by a
                            ' dedicated manager class on a background thread instead of by
                            ' Crystal's own export.
                            If Path.GetFileName(CType(crv.ReportSource, ReportDocument).FileName) = "RptApriPorta.rpt" Then
                                Dim thr As New Thread(Sub()
                                                          Dim manager As ExcelManager = New ExcelManager(FD, Namefile, Ext)
                                                      End Sub)
                                Try
                                    ' Num is a shared counter that gives each export thread a
                                    ' distinct name.
                                    thr.Name = "Isoloated thread " & Num
                                    Num += 1
                                    ' Background threads do not keep the process alive if the
                                    ' application closes while an export is still running.
                                    thr.IsBackground = True
                                    thr.Start()
                                Catch ex As Exception
                                    thr.Abort()
                                End Try
                                ' Exit Sub leaves before Process.Start, since the file is produced
                                ' asynchronously, but the Finally block still runs and restores
                                ' the cursor.
                                Exit Sub

                            ElseIf Path.GetFileName(CType(crv.ReportSource, ReportDocument).FileName) = "RptDayNight.rpt" Or Path.GetFileName(CType(crv.ReportSource, ReportDocument).FileName) = "RptUser.rpt" Then
                                Dim thr As New Thread(Sub()
                                                          Dim manager As New ExcelReportManager(FD, Namefile, crv.ReportSource)
                                                      End Sub)
                                Try
                                    thr.Name = "Isoloated thread " & Num
                                    Num += 1
                                    thr.IsBackground = True
                                    thr.Start()
                                Catch ex As Exception
                                    thr.Abort()
                                End Try
                                Exit Sub
                            ElseIf Path.GetFileName(CType(crv.ReportSource, ReportDocument).FileName) = "RptPeriodico.rpt" Then
                                Dim thr As New Thread(Sub()
                                                          Dim manager As New ExcelRepPeriod(FD, Namefile, crv.ReportSource)
                                                      End Sub)
                                Try
                                    thr.Name = "Isoloated thread " & Num
                                    Num += 1
                                    thr.IsBackground = True
                                    thr.Start()
                                Catch ex As Exception
                                    thr.Abort()
                                End Try
                                Exit Sub

                            End If
                        Case "PDF document | *.pdf"
                            Dim PP As New PdfRtfWordFormatOptions
                            FD.DiskFileName = Namefile
                            With CType(crv.ReportSource, ReportDocument).ExportOptions
                                .ExportDestinationType = ExportDestinationType.DiskFile
                                .ExportFormatType = ExportFormatType.PortableDocFormat
                                .DestinationOptions = FD
                                .FormatOptions = PP
                            End With
                            CType(crv.ReportSource, ReportDocument).Export()
                        Case Else
                            If .FilterIndex = 1 Then
                                Dim CF As New CharacterSeparatedValuesFormatOptions
                                ' The CSV uses semicolons, exports group sections and leaves out
                                ' the report header and footer sections.
                                CF.Delimiter = ";"
                                CF.ExportMode = CsvExportMode.Standard
                                CF.GroupSectionsOption = CsvExportSectionsOption.Export
                                CF.ReportSectionsOption = CsvExportSectionsOption.DoNotExport
                                FD.DiskFileName = Namefile
                                With CType(crv.ReportSource, ReportDocument).ExportOptions
                                    .ExportDestinationType = ExportDestinationType.DiskFile
                                    .ExportFormatType = ExportFormatType.CharacterSeparatedValues
                                    .DestinationOptions = FD
                                    .FormatOptions = CF
                                End With
                                CType(crv.ReportSource, ReportDocument).Export()

                            ElseIf .FilterIndex = 2 Then
                                Dim XF As New ExcelFormatOptions
                                ' Page headers and footers are repeated on every page of the
                                ' spreadsheet.
                                XF.ExportPageHeadersAndFooters = ExportPageAreaKind.OnEachPage
                                FD.DiskFileName = Namefile
                                With CType(crv.ReportSource, ReportDocument).ExportOptions
                                    .ExportDestinationType = ExportDestinationType.DiskFile
                                    .ExportFormatType = ExportFormatType.Excel
                                    .DestinationOptions = FD
                                    .FormatOptions = XF
                                End With
                                CType(crv.ReportSource, ReportDocument).Export()
                            ElseIf .FilterIndex = 3 Then
                                Dim PP As New PdfRtfWordFormatOptions
                                FD.DiskFileName = Namefile
                                With CType(crv.ReportSource, ReportDocument).ExportOptions
                                    .ExportDestinationType = ExportDestinationType.DiskFile
                                    .ExportFormatType = ExportFormatType.PortableDocFormat
                                    .DestinationOptions = FD
                                    .FormatOptions = PP
                                End With
                                CType(crv.ReportSource, ReportDocument).Export()
                            ElseIf .FilterIndex = 4 Then
                                Dim XF As New PdfRtfWordFormatOptions
                                FD.DiskFileName = Namefile
                                With CType(crv.ReportSource, ReportDocument).ExportOptions
                                    .ExportDestinationType = ExportDestinationType.DiskFile
                                    .ExportFormatType = ExportFormatType.WordForWindows
                                    .DestinationOptions = FD
                                    .FormatOptions = XF
                                End With
                                CType(crv.ReportSource, ReportDocument).Export()
                            ElseIf .FilterIndex = 5 Then
                                Dim XF As New PdfRtfWordFormatOptions
                                FD.DiskFileName = Namefile
                                With CType(crv.ReportSource, ReportDocument).ExportOptions
                                    .ExportDestinationType = ExportDestinationType.DiskFile
                                    .ExportFormatType = ExportFormatType.RichText
                                    .DestinationOptions = FD
                                    .FormatOptions = XF
                                End With
                                CType(crv.ReportSource, ReportDocument).Export()
                            ElseIf .FilterIndex = 6 Then
                                Dim XF As New PdfRtfWordFormatOptions
                                FD.DiskFileName = Namefile
                                With CType(crv.ReportSource, ReportDocument).ExportOptions
                                    .ExportDestinationType = ExportDestinationType.DiskFile
                                    .ExportFormatType = ExportFormatType.Xml
                                    .DestinationOptions = FD
                                    .FormatOptions = XF
                                End With
                                CType(crv.ReportSource, ReportDocument).Export()

                            End If

                    End Select
                    ' The exported file is opened with the application Windows associates with its
                    ' extension; a failure here is reported like an export error.
                    Process.Start(Namefile)
                Catch ex As Exception
                    ' The error is logged and then collected, so the message box appears in
                    ' Finally after the wait cursor is cleared.
                    WriteLog("Ex[CryExportClick]:" & ex.Message, False)
                    sMessaggio &= ex.Message

                Finally
                    Me.Cursor = Cursors.Default
                    If sMessaggio.Length > 0 Then MessageBox.Show(sMessaggio, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End With
    End Sub

    'Gestione visualizzazione ore
    Public Function FormatIntegerForReport(ByVal Minutes As Integer?, Optional ReturnZero As Boolean = False)
        ' The return type is Object, so callers receive either a boxed Decimal or a boxed TimeSpan
        ' depending on the configured format. For example, 90 minutes gives 1.5 or 01:30:00.
        If APP.TimeSettings.TimeFormat = TS_TimeSettings.TimeFormats.Decimal Then
            Return FIFR_Type(Of Decimal)(Minutes, ReturnZero)
        Else
            Return FIFR_Type(Of TimeSpan)(Minutes, ReturnZero)
        End If
    End Function
    ''' <summary>
    ''' The branch is chosen by testing the default value of T, which works for value types such as
    ''' TimeSpan and Decimal; any other T falls through to the console message.
    ''' </summary>
    Private Function FIFR_Type(Of T)(ByVal Minutes As Integer?, Optional ReturnZero As Boolean = False) As T
        Dim Y As T
        Dim Resulting As Object = Nothing
        If TypeOf Y Is TimeSpan Then
            Dim Tsp As Object = Nothing
            If Not IsNothing(Minutes) Then
                ' TimeSpan normalises minutes above 59, so 150 minutes becomes 02:30:00.
                Tsp = New TimeSpan(0, Minutes, 0)
            Else
                If ReturnZero Then Tsp = New TimeSpan(0, 0, 0) Else Tsp = Nothing
            End If
            Resulting = Tsp
        ElseIf TypeOf Y Is Decimal Then
            Dim Dec As Decimal
            Dec = Nothing
            If Minutes.HasValue Then
                ' Minutes / 60 is floating division, so 45 minutes adds 0.75; when Minutes is
                ' null, Dec stays 0.
                Dec += Minutes / 60
            End If
            Resulting = Dec
        Else
            Console.WriteLine("FIFR_Type: case else triggered")
        End If
        If IsNothing(Resulting) Then Return Nothing Else Return Resulting
    End Function
    Public Function FormatIntegerForReportStr(ByVal Minutes As Integer?) As String
        Dim rStr As String = ""
        ' Null and zero both yield an empty string, which leaves blank cells in the report instead
        ' of zeros.
        If IsNothing(Minutes) OrElse Minutes = 0 Then
            Return ""
        End If
        If APP.TimeSettings.TimeFormat = TS_TimeSettings.TimeFormats.Clock Then
            ' In clock format the result is hours:minutes with the minutes padded to two digits,
            ' so 125 becomes "2:05".
            rStr = (Minutes \ 60).ToString & ":" & (Minutes Mod 60).ToString.PadLeft(2, "0")
        Else
            ' In decimal format the value is whole hours plus the remainder as a fraction, printed
            ' with two decimals in the current culture. For example, 125 gives 2 + 5/60, printed
            ' as 2.08.
            rStr = (Int32.Parse(Minutes) \ 60 + (Int32.Parse(Minutes) Mod 60) / 60).ToString("F2")
        End If
        Return rStr
    End Function
    ''' <summary>
    ''' Formats a balance by working on the absolute value and then adding the sign, so -125 gives
    ''' "-2:05" in clock format and "-2.08" in decimal format. Null and zero give an empty string.
    ''' </summary>
    Public Function FormatSaldoForReport(ByVal Minutes As Integer?) As String
        Dim Rstr As String = ""
        If IsNothing(Minutes) OrElse Minutes = 0 Then Return ""
        Dim mem As Integer = 0
        If Minutes < 0 Then
            mem = -Minutes
        Else
            mem = Minutes
        End If
        If APP.TimeSettings.TimeFormat = TS_TimeSettings.TimeFormats.Clock Then
            Rstr = (mem \ 60).ToString & ":" & (mem Mod 60).ToString.PadLeft(2, "0")
        Else
            Rstr = (Int32.Parse(mem) \ 60 + (Int32.Parse(mem) Mod 60) / 60).ToString("F2")
        End If
        If Minutes > 0 Then
            Rstr = "+" & Rstr
        ElseIf Minutes < 0 Then
            Rstr = "-" & Rstr
        End If
        Return Rstr
    End Function
    '------------------

    Private Sub User_AddBioAV_Click(sender As Object, e As EventArgs) Handles User_AddBioAV.Click
        ' The scanner is started only if it is found first, because AndAlso short-circuits the
        ' call.
        If CKT_AV_Bio.find_ubio() AndAlso CKT_AV_Bio.start_ubio() Then
            ' The form stays disabled while the scanner dialog is open and is re-enabled even when
            ' the selected item has no positive num.
            Me.Enabled = False
            If SEL.num > 0 Then
                Dim FB As New frm_AV_Scanner With {.id_db_user = SEL.id, .id_user = SEL.num}
                If FB.ShowDialog() = DialogResult.OK Then
                    Dim TU As New tscore.TS_User
                    TU.idUser = SEL.num
                    ' After a successful enrolment the biometric panel is reloaded from a TS_User
                    ' that has only idUser set to the selected number.
                    popola_tabUtente_info_bio(CType(TU, CTS_User).GetBio(True))
                End If
            End If
            Me.Enabled = True
        End If
    End Sub

#Region "Excel"
    ''' <summary>
    ''' Returns the height in points that a wrapped text needs, capped at the 409 set by
    ''' c_rowHeightMax, and returns 0 for null or empty text.
    ''' </summary>
    Function MeasureTextHeight(text As String, font As ExcelFont, width As Integer) As Double

        If String.IsNullOrEmpty(text) Then
            Return 0
        End If

        'create a graphics object to measure the text's width and height
        Dim stringSize As SizeF
        ' A 1x1 bitmap supplies a Graphics object to measure with; Using disposes the bitmap, the
        ' graphics and the font built from the Excel font's name and size.
        Using Bmp As New Bitmap(1, 1), g = Graphics.FromImage(Bmp), f As New Font(font.Name, font.Size)


            'instruct the graphics object to calculate the size
            'the first paramater is the string
            'second parameter is the font
            'third parameter is the maximum width
            stringSize = g.MeasureString(text, f, width * 7.5)
            'free up the resources used by the graphics object
        End Using

        'we only need the height, so only return that
        Const c_rowHeightMax As Integer = 409
        ' Pixels at 96 DPI are converted to points with 72/96; for example, a measured height of
        ' 48 pixels becomes 36 points.
        Return Math.Min((CDbl(stringSize.Height) * 72) / 96, c_rowHeightMax)

    End Function

#End Region

    Private Sub frmUserDept_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' USB device notifications are unregistered when the form closes, so none arrive after it
        ' is gone.
        UsbNotification.UnregisterUsbDeviceNotification()
    End Sub

    Private Sub Cb_user_cal_heritage_CheckedChanged(sender As Object, e As EventArgs) Handles Cb_user_cal_heritage.CheckedChanged
        ' The check box only applies when the selection is a user; for a department the change is
        ' ignored.
        If SEL.type = UserDeptType.User Then
            Dim u As CTS_User = CType(CType(SEL, TS_User), CTS_User)
            u.Rules.use_dept_plan = Cb_user_cal_heritage.Checked
            ' The rule is saved as soon as the box changes, and then the shift plan is rebuilt for
            ' the year shown in lTurnoAnno so that it reflects the new setting.
            u.Rules.Save()
            prepara_pPlan(CInt(lTurnoAnno.Text))
        End If
    End Sub
End Class
