' Sets up the attendance list view and the Crystal Reports viewer for this form, tracks which
' report button is selected, moves the selected month and prepares a report. A report button click
' highlights itself through bu_report_colora, which sets SelectedRptButton. It then calls
' StartTimedPresenze, which arms or re-arms a one-shot 300 ms timer whose callback runs
' TimedPresenze_Tick. Report_Prepare stops any running thPresenze worker, resets the panPresenze
' children, then starts a new worker that loads either the list or a .rpt report. init_Reports
' must run before Report_Prepare, because it creates lPresenze and crv; Crea_Bottoni_CR_Export
' creates FLP_RptOptions and the option checkboxes that Report_Prepare adds and removes.
Imports System.Threading
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports tscore
Imports CModule
Imports System.Drawing
Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Built in code by init_Reports, not by the designer; each row's Name holds the record id,
    ''' which the double-click handler reads with CInt.
    ''' </summary>
    Private Property lPresenze As ListView

    ''' <summary>
    ''' Builds the list view with its handlers, privilege-gated context menu and ten columns, then
    ''' the stripped-down report viewer, then the export and option controls.
    ''' </summary>
    Private Sub init_Reports()
        lPresenze = New ListView
        AddHandler lPresenze.SelectedIndexChanged, AddressOf lPresenze_SelectedIndexChanged

        AddHandler lPresenze.ColumnClick, AddressOf LPresenze_ColumnClick

        ' With OwnerDraw on, rows paint only through the DrawItem, DrawSubItem and
        ' DrawColumnHeader handlers below, each of which sets DrawDefault.
        lPresenze.OwnerDraw = True
        lPresenze.ListViewItemSorter = New tscore.MdlSorting.LPresenzeSorter
        ' The cast succeeds only if LPresenzeSorter derives from ListViewColumnSorter; column
        ' index 4 is "Data" in the column list added below, so rows start sorted by date
        ' ascending.
        With CType(lPresenze.ListViewItemSorter, tscore.MdlSorting.ListViewColumnSorter)
            .ColumnToSort = 4
            .OrderOfSort = SortOrder.Ascending
        End With


        With lPresenze

            .Dock = DockStyle.Fill
            .FullRowSelect = True
            .HeaderStyle = ColumnHeaderStyle.Clickable
            .HideSelection = False
            .Location = New System.Drawing.Point(0, 0)
            .Name = ""
            .Size = New System.Drawing.Size(50, 50)
            .TabIndex = 5
            .UseCompatibleStateImageBehavior = False
            .View = View.Details

            Dim mnu_NuovaRegistrazione As New ToolStripMenuItem("Nuova Registrazione ...")
            Dim mnu_EditRegistrazione As New ToolStripMenuItem("Correggi ...")
            Dim mnu_ConvertToUscita As New ToolStripMenuItem("Converti in Uscita")
            Dim mnu_ConvertToIngresso As New ToolStripMenuItem("Converti in Ingresso")
            Dim mnu_ConvertToApriPorta As New ToolStripMenuItem("Converti in ApriPorta")
            Dim mnu_InValidaRegistrazione As New ToolStripMenuItem("Invalida Registrazione")
            Dim mnu_ValidaRegistrazione As New ToolStripMenuItem("Ripristina Registrazione")
            Dim mnu_ShowStorico As New ToolStripMenuItem("Visualizza modifiche")

            ' A right click opens the context menu at the cursor only when it lands inside the
            ' focused row's bounds, so right-clicking empty space shows nothing.
            AddHandler lPresenze.MouseClick, Sub(s, e)
                                                 If (e.Button = Windows.Forms.MouseButtons.Right) Then
                                                     If (lPresenze.FocusedItem.Bounds.Contains(e.Location)) Then
                                                         lPresenze.ContextMenuStrip.Show(Cursor.Position)
                                                     End If
                                                 End If
                                             End Sub

            ' The If branch is empty, so the double-click editor is wired only when CheckPrivilegi
            ' passes for Operator_2; it acts only when exactly one row is selected and then runs
            ' the same code as the edit button.
            If (Not CheckPrivilegi(tscore.profile_level.Operator_2, False)) Then
            Else
                AddHandler lPresenze.DoubleClick, Sub(s, e)
                                                      If (lPresenze.SelectedItems.Count = 1) Then
                                                          Dim id = CInt(lPresenze.SelectedItems(0).Name)
                                                          Bu_ChangeRecord_Click(Me, New EventArgs)
                                                      End If
                                                  End Sub
            End If


            .ContextMenuStrip = New ContextMenuStrip
            ' Keeps the edit button in step with the selection: with zero or two or more rows
            ' selected it is disabled; with one it follows the Operator_2 privilege check.
            AddHandler lPresenze.ItemSelectionChanged, Sub(s, e)
                                                           If (lPresenze.SelectedItems.Count <> 1) Then
                                                               Bu_ChangeRecord.Enabled = False
                                                           Else
                                                               Bu_ChangeRecord.Enabled = CheckPrivilegi(tscore.profile_level.Operator_2, False)
                                                           End If
                                                       End Sub

            ' Invalidating on resize makes the owner-drawn rows repaint across the new width.
            AddHandler lPresenze.Resize, Sub(s, e)
                                             lPresenze.Invalidate()
                                         End Sub

            ' On an item's first draw its ForeColor, BackColor and Font are copied onto every
            ' subitem and UseItemStyleForSubItems is switched off; later draws find the flag False
            ' and skip the copy, so any subitem colours set afterwards are kept.
            AddHandler lPresenze.DrawItem, Sub(s, e)
                                               If (e.Item.UseItemStyleForSubItems = True) Then
                                                   e.Item.UseItemStyleForSubItems = False
                                                   For Each x As ListViewItem.ListViewSubItem In e.Item.SubItems
                                                       x.ForeColor = e.Item.ForeColor
                                                       x.BackColor = e.Item.BackColor
                                                       x.Font = e.Item.Font
                                                   Next
                                                   e.DrawDefault = True
                                               Else
                                                   e.DrawDefault = True
                                               End If
                                           End Sub

            ' The brush takes the list view's BackColor once, here; every cell is filled with this
            ' colour before default drawing, even if BackColor changes later.
            Dim bkBrush As New SolidBrush(.BackColor)

            AddHandler .DrawSubItem, Sub(s, e)
                                         e.Graphics.FillRectangle(bkBrush, e.Bounds)
                                         e.DrawDefault = True
                                     End Sub

            AddHandler lPresenze.DrawColumnHeader, Sub(s, e)
                                                       e.DrawDefault = True
                                                   End Sub

            AddHandler lPresenze.ContextMenuStrip.Opening, Sub(s, e)
                                                           End Sub


            ' New and Edit call the same click handlers as the toolbar buttons, so menu and
            ' buttons behave alike.
            AddHandler mnu_NuovaRegistrazione.Click, Sub(s, e)
                                                         Bu_NewRecord_Click(Me, New EventArgs)
                                                     End Sub
            AddHandler mnu_EditRegistrazione.Click, AddressOf bu_changerecord_Click
            AddHandler mnu_ConvertToUscita.Click, AddressOf ConvertTimeRecordToUscita
            AddHandler mnu_ConvertToIngresso.Click, AddressOf ConvertTimeRecordToIngresso
            ' Invalidate and Restore share one handler, so any difference between them depends on
            ' the sender passed to it.
            AddHandler mnu_InValidaRegistrazione.Click, AddressOf InValidatTimeRecord
            AddHandler mnu_ValidaRegistrazione.Click, AddressOf InValidatTimeRecord
            AddHandler mnu_ConvertToApriPorta.Click, AddressOf ConvertTimeRecordToApriPorta

            AddHandler mnu_ShowStorico.Click, AddressOf ShowHistoryRecord
            ' New and Edit appear only for users who pass the Operator_2 check; the convert and
            ' invalidate entries are always added; the history entry is added only when
            ' hide_storico_e_invalida is False.
            If (CheckPrivilegi(tscore.profile_level.Operator_2, False)) Then
                lPresenze.ContextMenuStrip.Items.Add(mnu_NuovaRegistrazione)
            End If
            If (CheckPrivilegi(tscore.profile_level.Operator_2, False)) Then
                lPresenze.ContextMenuStrip.Items.Add(mnu_EditRegistrazione)
            End If
            lPresenze.ContextMenuStrip.Items.Add(mnu_ConvertToUscita)
            lPresenze.ContextMenuStrip.Items.Add(mnu_ConvertToIngresso)
            lPresenze.ContextMenuStrip.Items.Add(mnu_ConvertToApriPorta)
            lPresenze.ContextMenuStrip.Items.Add(mnu_InValidaRegistrazione)
            lPresenze.ContextMenuStrip.Items.Add(mnu_ValidaRegistrazione)
            If (hide_storico_e_invalida = False) Then
                lPresenze.ContextMenuStrip.Items.Add(mnu_ShowStorico)
            End If


            ' Column order sets the subitem indexes; the sorter's ColumnToSort of 4 relies on
            ' "Data" being the fifth column.
            .Columns.Add("", 35)
            .Columns.Add("Utente", 271, HorizontalAlignment.Center)
            .Columns.Add("Reparto", 271, HorizontalAlignment.Center)
            .Columns.Add("Giorno", 50, HorizontalAlignment.Center)
            .Columns.Add("Data", 84, HorizontalAlignment.Center)
            .Columns.Add("Ora", 70, HorizontalAlignment.Center)
            .Columns.Add("Azione", 74, HorizontalAlignment.Center)
            .Columns.Add("Dispositivo", 90, HorizontalAlignment.Center)
            .Columns.Add("Causale", 271, HorizontalAlignment.Center)
            .Columns.Add("Nota", 400, HorizontalAlignment.Center)

        End With

        ' The viewer is created here but added to panPresenze only inside Report_Prepare; its
        ' refresh, export and parameter buttons are hidden because export goes through the buttons
        ' made by Crea_Bottoni_CR_Export.
        crv = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        crv.ShowCloseButton = False
        crv.ShowCopyButton = False
        crv.ToolPanelView = ToolPanelViewType.None
        crv.ShowRefreshButton = False
        crv.ShowLogo = False
        crv.ShowExportButton = False
        crv.ShowParameterPanelButton = False
        crv.Dock = DockStyle.Fill

        Crea_Bottoni_CR_Export()

    End Sub

    ''' <summary>
    ''' Raises ThreadFinished, which ThreadFinishedHandler below receives on whichever thread called
    ''' this method.
    ''' </summary>
    Protected Overridable Sub OnThreadFinished()
        RaiseEvent ThreadFinished()
    End Sub

    ''' <summary>
    ''' Blocks the raising thread on WaitEvent until another part of the form signals it.
    ''' </summary>
    Public Sub ThreadFinishedHandler() Handles Me.ThreadFinished
        WaitEvent.WaitOne()
    End Sub

    ''' <summary>
    ''' Highlights one of the four report buttons, sets every other one to Transparent and records
    ''' the matching RptType in SelectedRptButton; a button that is none of the four clears all
    ''' highlights and leaves SelectedRptButton unchanged.
    ''' </summary>
    Private Sub bu_report_colora(bu As Button, Optional selColor As Color = Nothing, Optional defColor As Color = Nothing)
        Try

            ' Comparing with Nothing tests for the default Color value, so an omitted argument
            ' becomes Yellow for the selected button.
            If selColor = Nothing Then selColor = Color.Yellow
            If defColor = Nothing Then defColor = Color.Transparent

            If bu Is bu_report_listview Then
                bu_report_listview.BackColor = selColor
                SelectedRptButton = RptType.List
            Else
                bu_report_listview.BackColor = Color.Transparent
            End If

            If bu Is bu_report_personal Then
                bu_report_personal.BackColor = selColor
                SelectedRptButton = RptType.Personal
            Else
                bu_report_personal.BackColor = Color.Transparent
            End If

            If bu Is bu_report_summary Then
                bu_report_summary.BackColor = selColor
                SelectedRptButton = RptType.Summary
            Else
                bu_report_summary.BackColor = Color.Transparent
            End If

            If bu Is bu_report_apriporta Then
                bu_report_apriporta.BackColor = selColor
                SelectedRptButton = RptType.ApriPorta
            Else
                bu_report_apriporta.BackColor = Color.Transparent
            End If

        Catch ex As Exception
            ' Any exception is only written to the console, so the button colours may be left
            ' partly updated.
            Console.WriteLine("EX bu_report_colora: " & ex.Message)

        End Try


    End Sub

    ''' <summary>
    ''' Steps the period back one month: the start becomes the 1st of the earlier month and the end
    ''' its last day at 23:59:59. For example, a start in mid-March gives 1 February; 1 February
    ''' 23:59:59 plus one month minus one day gives the last day of February, leap year or not.
    ''' </summary>
    Private Sub bP_anno_meno_Click(sender As Object, e As EventArgs) Handles bP_anno_meno.Click
        With APP.UILastPeriodStartSelected
            Dim dt = .AddMonths(-1)
            APP.UILastPeriodStartSelected = New Date(dt.Year, dt.Month, 1)
            APP.UILastPeriodLastSelected = (New Date(dt.Year, dt.Month, 1, 23, 59, 59)).AddMonths(1).AddDays(-1)
        End With
        ScriviPeriodo()
    End Sub

    ''' <summary>
    ''' Same computation one month forward; ScriviPeriodo then shows the new range.
    ''' </summary>
    Private Sub bP_anno_piu_Click(sender As Object, e As EventArgs) Handles bP_anno_piu.Click
        With APP.UILastPeriodStartSelected
            Dim dt = .AddMonths(1)
            APP.UILastPeriodStartSelected = New Date(dt.Year, dt.Month, 1)
            APP.UILastPeriodLastSelected = (New Date(dt.Year, dt.Month, 1, 23, 59, 59)).AddMonths(1).AddDays(-1)
        End With
        ScriviPeriodo()
    End Sub

    ''' <summary>
    ''' Hides both navigation panels, then shows only one; any ScrollFormat other than Year or
    ''' Period falls back to the year panel.
    ''' </summary>
    Friend Sub SetScrollMode()
        pPeriodo.Visible = False
        pAnno.Visible = False
        Select Case APP.TimeSettings.ScrollFormat
            Case TS_TimeSettings.ScrollFormats.Year
                pAnno.Visible = True
            Case TS_TimeSettings.ScrollFormats.Period
                pPeriodo.Visible = True
            Case Else
                pAnno.Visible = True
        End Select
    End Sub


    ''' <summary>
    ''' Each report button only highlights itself and goes through the debounce timer, so quick
    ''' clicks on several buttons lead to a single load for the last one.
    ''' </summary>
    Private Sub bu_report_summary_Click(sender As Object, e As EventArgs) Handles bu_report_summary.Click
        bu_report_colora(bu_report_summary)
        StartTimedPresenze(False)
    End Sub
    Private Sub bu_report_listview_Click(sender As Object, e As EventArgs) Handles bu_report_listview.Click
        bu_report_colora(bu_report_listview)
        StartTimedPresenze(False)
    End Sub
    Private Sub bu_report_apriporta_Click(sender As Object, e As EventArgs) Handles bu_report_apriporta.Click
        bu_report_colora(bu_report_apriporta)
        StartTimedPresenze(False)
    End Sub
    Private Sub bu_report_personal_Click(sender As Object, e As EventArgs) Handles bu_report_personal.Click
        bu_report_colora(bu_report_personal)
        StartTimedPresenze(False)
    End Sub

    ''' <summary>
    ''' Refresh uses the same debounced path with the default Seralize of False.
    ''' </summary>
    Public Sub Presenze_refresh_Click(sender As Object, e As EventArgs) Handles Presenze_refresh.Click
        StartTimedPresenze()
    End Sub

    ''' <summary>
    ''' Acts only when a report type is selected and SEL.id is not 0. The first call creates a
    ''' one-shot System.Threading.Timer due in 300 ms, which fires on a thread-pool thread. While
    ''' TimedPresenzeAvviato is True, later calls only push the due time back to 300 ms. Three
    ''' clicks 100 ms apart therefore give one tick 300 ms after the last click, using the Seralize
    ''' value captured by the first call's lambda.
    ''' </summary>
    Public Sub StartTimedPresenze(Optional Seralize As Boolean = False)
        If (Not IsNothing(SelectedRptButton)) AndAlso (SEL.id <> 0) AndAlso (Not IsNothing(SelectedRptButton)) Then
            Dim DefTimeOut As Integer = 300
            If TimedPresenzeAvviato Then
                thTimedPresenze.Change(DefTimeOut, -1)
                Exit Sub
            End If
            TimedPresenzeAvviato = True
            thTimedPresenze = New System.Threading.Timer(Sub(state)
                                                             TimedPresenze_Tick(Seralize)
                                                         End Sub, Nothing, DefTimeOut, Threading.Timeout.Infinite)
        End If
    End Sub

    ''' <summary>
    ''' If the previous worker thread is still running, hides the loading panel on the UI thread
    ''' through Invoke when needed, then aborts the thread; exceptions from the abort are logged.
    ''' </summary>
    Public Function CheckForAbort(Mode As RptType) As Boolean
        CheckForAbort = True
        If (Not IsNothing(thPresenze)) Then
            If (thPresenze.IsAlive = True) Then
                Try
                    If Me.InvokeRequired Then
                        Me.Invoke(New Action(Sub() Pa_loading_rpt.Visible = False))
                    Else
                        Pa_loading_rpt.Visible = False
                    End If
                    thPresenze.Abort()
                Catch ex As Exception
                    WriteLog("Ex[CheckForAbort]:" & ex.Message, False)
                End Try
                Return True
            End If
        End If
    End Function


    ''' <summary>
    ''' Maps LastButtonClicked to True for List, Personal and Door, and to False for None, Summary
    ''' and any other value.
    ''' </summary>
    Public Function CheckButtonClicked() As Boolean
        Select Case LastButtonClicked
            Case EnumLastButtonClicked.None : Return False
            Case EnumLastButtonClicked.List : Return True
            Case EnumLastButtonClicked.Personal : Return True
            Case EnumLastButtonClicked.Summary : Return False
            Case EnumLastButtonClicked.Door : Return True
            Case Else : Return False
        End Select
    End Function

    ''' <summary>
    ''' Clears the UI for a new report, stops the previous worker, then starts a new thPresenze for
    ''' the requested mode.
    ''' </summary>
    Public Sub Report_Prepare(Mode As RptType, Optional Serialize As Boolean = False)
        Try
            bu_geoloc.Visible = False
            Bu_Export.Visible = False
            Bu_ChangeRecord.Enabled = False
            Bu_NewRecord.Enabled = False
            p_lPresenze_actions.Visible = False
            If CheckForAbort(Mode) = False Then Exit Sub
            pan_comandi_lPresenze.Refresh()
            ' Drawing of panPresenze is suspended while controls are swapped, and the wait label
            ' and wait cursor show progress.
            ToolKit.extensions.SuspendDrawing(panPresenze)
            labPresenze_Wait.Visible = True
            Cursor.Current = Cursors.WaitCursor

            Try
                ' The viewer's source is cleared before the old report is disposed, so the viewer
                ' never holds a disposed document.
                crv.ReportSource = Nothing
                If (Rpt IsNot Nothing) Then Rpt.Dispose() : Rpt = Nothing

                If (FLP_RptOptions.Visible = True) Then FLP_RptOptions.Visible = False
                ' Removes every mode-specific checkbox so each mode below re-adds only its own;
                ' switching from Personal to ApriPorta leaves just Include Entries and Include
                ' Exits in the panel.
                If (FLP_RptOptions.Controls.Contains(Cb_ShowRecordDevice)) Then FLP_RptOptions.Controls.Remove(Cb_ShowRecordDevice)
                If (FLP_RptOptions.Controls.Contains(Cb_ShowRecordRealValues)) Then FLP_RptOptions.Controls.Remove(Cb_ShowRecordRealValues)
                If (FLP_RptOptions.Controls.Contains(Cb_rptApriPorta_UseIn)) Then FLP_RptOptions.Controls.Remove(Cb_rptApriPorta_UseIn)
                If (FLP_RptOptions.Controls.Contains(Cb_rptApriPorta_UseOut)) Then FLP_RptOptions.Controls.Remove(Cb_rptApriPorta_UseOut)

                If (lPresenze.Visible) Then lPresenze.Visible = False
                If (crv.Visible) Then crv.Visible = False
                If (pan_comandi_lPresenze.Visible) Then pan_comandi_lPresenze.Visible = False

                ' Control.Contains also searches nested children; any of the four controls missing
                ' from panPresenze is recreated or re-added, and a missing options panel is
                ' rebuilt together with new checkbox instances read from the ini file.
                If (panPresenze.Contains(FLP_RptOptions) = False) Then Crea_Bottoni_CR_Export()
                If (panPresenze.Contains(crv) = False) Then panPresenze.Controls.Add(crv)
                If (panPresenze.Contains(lPresenze) = False) Then panPresenze.Controls.Add(lPresenze)
                If (panPresenze.Contains(pan_comandi_lPresenze) = False) Then panPresenze.Controls.Add(pan_comandi_lPresenze)


            Catch ex As NullReferenceException
                WriteLog("Ex[Report_Prepare]:" & ex.Message, False)

            Catch ex As Exception
                WriteLog("Ex[Report_Prepare]:" & ex.Message, False)

            End Try

            ' List mode shows the list view and its command panel and loads rows on a worker
            ' thread; every other mode shows the viewer and options panel and loads a .rpt file
            ' chosen by mode.
            Select Case Mode
                Case RptType.List
                    pan_comandi_lPresenze.Visible = True
                    lPresenze.Visible = True
                    lPresenze.BringToFront()
                    ' Storing the thread in thPresenze lets the next Report_Prepare find it and
                    ' abort it through CheckForAbort.
                    thPresenze = New Thread(AddressOf db_scarica_presenze_list)
                    thPresenze.Name = "thPresenze"
                    thPresenze.Start()
                Case Else
                    crv.Visible = True
                    FLP_RptOptions.Visible = True
                    Dim rptName = ""
                    ' Settings are reloaded before the choice below, because the Personal report
                    ' depends on DayNight.Enabled.
                    APP.DayNight.Load()
                    APP.TimeSettings.Load()
                    Select Case Mode
                        ' Personal gets the device and real-time checkboxes and uses
                        ' RptDayNight.rpt when day/night is enabled, otherwise RptUser.rpt;
                        ' Summary uses RptPeriodico.rpt; ApriPorta gets the entry and exit
                        ' checkboxes and RptApriPorta.rpt; any other mode passes an empty name.
                        Case RptType.Personal
                            FLP_RptOptions.Controls.Add(Cb_ShowRecordDevice)
                            FLP_RptOptions.Controls.Add(Cb_ShowRecordRealValues)
                            If APP.DayNight.Enabled Then
                                rptName = "RptDayNight.rpt"
                            Else
                                rptName = "RptUser.rpt"
                            End If
                        Case RptType.Summary
                            rptName = "RptPeriodico.rpt"
                        Case RptType.ApriPorta

                            FLP_RptOptions.Controls.Add(Cb_rptApriPorta_UseIn)
                            FLP_RptOptions.Controls.Add(Cb_rptApriPorta_UseOut)
                            rptName = "RptApriPorta.rpt"

                        Case Else
                            rptName = ""
                    End Select

                    p_lPresenze_actions.Visible = False
                    ' The lambda captures rptName and Serialize, so the worker receives the values
                    ' chosen for this call.
                    thPresenze = New Thread(Sub() db_scarica_presenze_report(rptName, Serialize))
                    thPresenze.Name = "thPresenze"
                    thPresenze.Start()
            End Select

        Catch ex As Exception
            WriteLog("Ex[Report_Prepare]:" & ex.Message, False)
            ' The outer message is only logged; an inner exception's message is also shown to the
            ' user.
            If (IsNothing(ex.InnerException) = False) Then MessageBox.Show(ex.InnerException.Message)

        End Try

    End Sub


    ''' <summary>
    ''' Creates four new checkboxes styled after Chb_ApriPorta, each with a tooltip and a
    ''' CheckedChanged handler. Their initial state is read from the "UserDept" ini section with
    ''' "False" as the default. Boolean.Parse accepts only True or False text, case-insensitive, so
    ''' a stored value must be one of those. The checkboxes are not placed in any container here;
    ''' Report_Prepare adds them per mode.
    ''' </summary>
    Public Sub CreateExtraControlsFor_RptApriPorta()


        Me.Cb_ShowRecordDevice = New System.Windows.Forms.CheckBox()
        With Cb_ShowRecordDevice
            .Font = CType(Chb_ApriPorta.Font, Font)
            .CheckAlign = Chb_ApriPorta.CheckAlign
            .Text = "Mostra Dispositivi"
            .AutoSize = True
            .Padding() = New Padding(5, 4, 0, 0)
            .TabIndex = 4
            .Checked = Boolean.Parse(IniCommands.Read("UserDept", "ShowRecordDevice", "False", "").ToString)
        End With
        Me.Cb_ShowRecordRealValues = New System.Windows.Forms.CheckBox()
        With Me.Cb_ShowRecordRealValues
            .Font = CType(Chb_ApriPorta.Font, System.Drawing.Font)
            .CheckAlign = Chb_ApriPorta.CheckAlign
            .Text = "Mostra Orari reali"
            .AutoSize = True
            .Padding() = New Padding(5, 4, 0, 0)
            .TabIndex = 5
            .Checked = Boolean.Parse(IniCommands.Read("UserDept", "ShowRecordRealValues", "False", "").ToString)
        End With
        AddHandler Cb_ShowRecordDevice.CheckedChanged, AddressOf Cb_ShowRecordDevice_CheckedChanged
        tipUserDept.SetToolTip(Cb_ShowRecordDevice, "Mostra i nomi dei dispositivi associati alle marcature")

        AddHandler Cb_ShowRecordRealValues.CheckedChanged, AddressOf Cb_ShowRecordRealValues_CheckedChanged
        tipUserDept.SetToolTip(Cb_ShowRecordRealValues, "Mostra i orari reali delle marcature")

        Cb_rptApriPorta_UseIn = New CheckBox()
        With Cb_rptApriPorta_UseIn
            .Font = CType(Chb_ApriPorta.Font, Font)
            .CheckAlign = Chb_ApriPorta.CheckAlign
            .Text = "Includi Entrate"
            .AutoSize = True
            .Padding() = New Padding(5, 4, 0, 0)
            .TabIndex = 5
            .Checked = Boolean.Parse(IniCommands.Read("UserDept", "RptApriPorta_UseIn", "False", "").ToString)
        End With
        AddHandler Cb_rptApriPorta_UseIn.CheckedChanged, AddressOf Cb_rptApriPorta_UseIn_CheckedChanged
        tipUserDept.SetToolTip(Cb_rptApriPorta_UseIn, "Includi le marcature di Entrata nel conteggio degli accessi")

        Cb_rptApriPorta_UseOut = New CheckBox()
        With Cb_rptApriPorta_UseOut
            .Font = CType(Chb_ApriPorta.Font, Font)
            .CheckAlign = Chb_ApriPorta.CheckAlign
            .Text = "Includi Uscite"
            .AutoSize = True
            .Padding() = New Padding(5, 4, 0, 0)
            .TabIndex = 6
            .Checked = Boolean.Parse(IniCommands.Read("UserDept", "RptApriPorta_UseOut", "False", "").ToString)
        End With
        AddHandler Cb_rptApriPorta_UseOut.CheckedChanged, AddressOf Cb_rptApriPorta_UseOut_CheckedChanged
        tipUserDept.SetToolTip(Cb_rptApriPorta_UseOut, "Includi le marcature di Uscita nel conteggio degli accessi")

    End Sub
    ''' <summary>
    ''' Creates a new auto-sizing FlowLayoutPanel at (390, 1) in panPresenze, growing from 1x1 to
    ''' fit three 28x28 export buttons for Word, Excel and PDF, then creates the option checkboxes.
    ''' The panel stays hidden until Report_Prepare shows it for a Crystal report mode, and
    ''' BringToFront keeps it above the viewer that fills the same area. Each call builds a fresh
    ''' panel; Report_Prepare calls this again whenever the panel is no longer inside panPresenze.
    ''' </summary>
    Public Sub Crea_Bottoni_CR_Export()
        FLP_RptOptions = New FlowLayoutPanel
        FLP_RptOptions.AutoSize = True
        FLP_RptOptions.Width = 1
        FLP_RptOptions.Height = 1
        FLP_RptOptions.TabIndex = 32
        FLP_RptOptions.Location = New Point(390, 1)
        panPresenze.Controls.Add(FLP_RptOptions)
        FLP_RptOptions.Visible = False
        FLP_RptOptions.BringToFront()

        Dim bu_word = New Button()
        AddHandler bu_word.Click, AddressOf bu_export_doc_Click
        bu_word.Height = 28 : bu_word.Width = 28
        bu_word.Margin = New Padding(1)
        bu_word.Image = My.Resources.Resources.word_7_24x24
        bu_word.Visible = True
        bu_word.Text = ""
        bu_word.Name = "ButtonExport_WORD"
        bu_word.TabIndex = 1
        FLP_RptOptions.Controls.Add(bu_word)
        tipUserDept.SetToolTip(bu_word, "Esporta in formato Microsoft Word (.doc)")

        Dim bu_excel = New Button()
        AddHandler bu_excel.Click, AddressOf bu_export_xls_Click
        bu_excel.Height = 28 : bu_excel.Width = 28
        bu_excel.Margin = New Padding(1)
        bu_excel.Image = My.Resources.Resources.excel_7_24x24
        bu_excel.Visible = True
        bu_excel.Text = ""
        bu_excel.Name = "ButtonExport_EXCEL"
        bu_excel.TabIndex = 2
        FLP_RptOptions.Controls.Add(bu_excel)
        tipUserDept.SetToolTip(bu_excel, "Esporta in formato Microsoft Excel (.xls)")

        Dim bu_pdf = New Button()
        AddHandler bu_pdf.Click, AddressOf bu_export_pdf_Click
        bu_pdf.Height = 28 : bu_pdf.Width = 28
        bu_pdf.Margin = New Padding(1)
        bu_pdf.Image = My.Resources.Resources.pdf_2_24x24
        bu_pdf.Visible = True
        bu_pdf.Text = ""
        bu_pdf.Name = "ButtonExport_PDF"
        bu_pdf.TabIndex = 3
        FLP_RptOptions.Controls.Add(bu_pdf)
        tipUserDept.SetToolTip(bu_pdf, "Esporta in formato PDF (.pdf)")

        ' New checkbox instances replace the fields each time, reading their saved state again
        ' from the ini file.
        CreateExtraControlsFor_RptApriPorta()

    End Sub


End Class
