' Sets up the user/department form when it loads and provides the helpers that load relies on.
' Load sets up the tabs, wait overlays, image lists, sort settings and saved checkbox states, then
' starts the user-status worker and builds the planner popup. CalPopUp_Inizialize must run before
' CalPopUp_ShowPopup, because it creates PopUpCalendarInfo and CalendarPopUpFlp. ShowPopup clears
' the flow panel, refills it from the clicked subitem's SpecialArgs and resizes the form through
' CalPopUp_AutoSize. USB polling for the biometric reader runs off the UI thread, coordinated by
' StartFindUbio, STOP_ALL and the shared mutex mut.
Imports System.Threading
Imports CModule
Imports CModule.Devices
Imports tscore
Imports tscore.mdlComune
Imports tscore.mdlData
Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

    Private Sub frmUserDept_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        debug_BS.Visible = APP.Debug
        UsbNotification.RegisterUsbDeviceNotification(Me.Handle)
        applica_privilegi()
        ' When hide_storico_e_invalida is set, the invalidated checkbox is hidden.
        hide_storico_e_invalida = FindArgs("hcf", True)
        Chb_Invalidato.Visible = Not hide_storico_e_invalida
        init_Reports()

        tabUtente.ImageList = frmMain.imgTabUtente
        Me.tabUtente_info.Text = ""
        tabUtente_info.ImageIndex = 0
        tabUtente_reparto.Text = ""
        tabUtente_reparto.ImageIndex = 1
        tabUtente_calendario.Text = ""
        tabUtente_calendario.ImageIndex = 2
        tabUtente_storico.Text = ""
        tabUtente_storico.ImageIndex = 3
        tabUtente_regole.Text = ""
        tabUtente_regole.ImageIndex = 7
        ' The wait label copies panPresenze's size, anchor, location and back color, so it covers
        ' that panel exactly once it sits in the history tab in front of it.
        With labPresenze_Wait
            .Visible = False
            .AutoSize = False
            .Size = panPresenze.Size
            .Anchor = panPresenze.Anchor
            .Location = panPresenze.Location
            .BackColor = panPresenze.BackColor
            .Image = My.Resources.loading1
            .ImageAlign = ContentAlignment.MiddleCenter
        End With
        tabUtente_storico.Controls.Add(labPresenze_Wait)
        labPresenze_Wait.BringToFront()
        Pa_loading_rpt.BringToFront()
        '
        '   IMPOSTO COMMAND PANEL PER LISTVIEW IN QUANTO E' UNICO PER TUTTE LE LISTVIEW
        '
        command_panel_for_lw = pan_comandi_lPresenze

        lPresenze.SmallImageList = frmMain.imgAzioni
        ToolKit.extensions.DoubleBuffering(lPresenze, True)

        lwBio.SmallImageList = frmMain.imgBioIcons

        ' Boolean.Parse accepts only "True" or "False", ignoring case and surrounding spaces, and
        ' raises FormatException on any other stored text.
        Chb_ApriPorta.Checked = Boolean.Parse(IniCommands.Read("UserDept", "ApriPorta", "True").ToString)
        Chb_Invalidato.Checked = Boolean.Parse(IniCommands.Read("UserDept", "Valid", "False").ToString)
        p_lPresenze_actions.Enabled = True
        refreshUtenti = 0
        popola_tabUtente_combo()
        ' Icons are referenced by index in add order: 0 house, 1 male, 2 female, 3 red tick, 4
        ' green tick, 5 gray tick, 6 geo pic, so inserting or reordering shifts every tUtenti
        ' icon.
        Dim tUserImages As New ImageList
        tUserImages.Images.Add(My.Resources.house_2_16x16)
        tUserImages.Images.Add(My.Resources.male_sharp_16x16)
        tUserImages.Images.Add(My.Resources.female_sharp_16x16)
        tUserImages.Images.Add(My.Resources.tick_red)
        tUserImages.Images.Add(My.Resources.tick_green)
        tUserImages.Images.Add(My.Resources.tick_gray)
        tUserImages.Images.Add(My.Resources.geo_pic_green_32)
        tUserImages.ImageSize = New Size(16, 16)
        tUtenti.ImageList = tUserImages
        ' RunWorkerAsync raises InvalidOperationException if the worker is already busy, so this
        ' start depends on Load running once.
        bgUtenti_stato.RunWorkerAsync()
        CalPopUp_Inizialize()

        Lb_InheritsFrom.Text = ""

        Me.lAssenze.ListViewItemSorter = New MdlSorting.LAssenzeSpecialSorter
        ' The cast succeeds only because LAssenzeSpecialSorter is a ListViewColumnSorter; the
        ' initial order is column 2 ascending.
        With CType(Me.lAssenze.ListViewItemSorter, MdlSorting.ListViewColumnSorter)
            .SortColumn = 2
            .OrderOfSort = SortOrder.Ascending
        End With

        Me.pPeriodo.Width = 282
        ' Copies the last selected period from APP into the period controls before the tag is
        ' reset.
        UpdatePeriodSelectionUI()
        pPeriodo.Tag = "0"

        lTurnoAnno.Text = Today.Year
        La_abs_year.Text = Today.Year

        pictBG_LogoiA.BringToFront()
        Ubio_CheckPlugged()

        'Inizializzo label animazione caricamento per lista utenti
        loadPB = New Label
        ' Anchored on all four sides with tUtenti's location and size, the overlay stays over the
        ' user list as the splitter panel resizes.
        With loadPB
            .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
            .Image = My.Resources.loading1
            .ImageAlign = ContentAlignment.MiddleCenter
            .BorderStyle = BorderStyle.FixedSingle
            .Location = tUtenti.Location
            .Size = tUtenti.Size
        End With
        sc_userdept.Panel1.Controls.Add(loadPB)
        loadPB.BringToFront()

        Dim Wh = La_WhosSelected
        ' Contains checks all descendants, and adding the label to Panel1 removes it from any
        ' previous parent, so it is restyled and moved only when it is not inside the calendar
        ' tab. Setting Wh to Nothing clears only the local reference.
        If Not tabUtente_calendario.Contains(La_WhosSelected) Then
            With Wh
                .TextAlign = ContentAlignment.TopLeft
                .Size = New Size(tUtenti.Width, 25)
                .AutoSize = False
                .Name = "La_WhosSelected"
                .Font = New Font("Segoe UI Semibold", 11.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                .Dock = DockStyle.Bottom
                .BackColor = Color.Transparent
                .ForeColor = Color.Navy
            End With
            sc_userdept.Panel1.Controls.Add(La_WhosSelected)
        End If
        Wh = Nothing
        ToolKit.extensions.DoubleBuffering(lPlan, True)
    End Sub

    ''' <summary>
    ''' In monthly scroll format only the label text changes. Otherwise the two ValueChanged
    ''' handlers are detached while the pickers are assigned, so the programmatic update does not
    ''' run dDal_ValueChanged or dAl_ValueChanged, and they are attached again afterwards.
    ''' </summary>
    Public Sub UpdatePeriodSelectionUI()

        If APP.TimeSettings.ScrollFormat = TS_TimeSettings.ScrollFormats.Monthly Then
            lPresenze_Periodo.Text = $"{APP.WriteMonth(APP.UILastPeriodStartSelected.Month)} {APP.UILastPeriodStartSelected.Year}"
        Else
            RemoveHandler dDal.ValueChanged, AddressOf dDal_ValueChanged
            RemoveHandler dAl.ValueChanged, AddressOf dAl_ValueChanged

            dDal.Value = APP.UILastPeriodStartSelected
            dAl.Value = APP.UILastPeriodLastSelected

            AddHandler dDal.ValueChanged, AddressOf dDal_ValueChanged
            AddHandler dAl.ValueChanged, AddressOf dAl_ValueChanged
        End If

    End Sub


#Region "Popup Modulo Pianificatore"
    ''' <summary>
    ''' Showing and then hiding the form creates its window while keeping it invisible; the 15×15
    ''' size is replaced later by CalPopUp_AutoSize.
    ''' </summary>
    Private Sub CalPopUp_Inizialize()
        PopUpCalendarInfo = New Form
        PopUpCalendarInfo.Size = New Size(15, 15)
        PopUpCalendarInfo.ControlBox = False
        PopUpCalendarInfo.ShowIcon = False
        PopUpCalendarInfo.ShowInTaskbar = False
        PopUpCalendarInfo.Show()
        PopUpCalendarInfo.Visible = False

        Dim tFLp As New FlowLayoutPanel
        With tFLp
            .Dock = DockStyle.Fill
            .Margin = New Padding(5)
            .Padding = New Padding(5)
        End With
        tFLp.Name = "Flp"
        ' The fill-docked flow panel is kept in CalendarPopUpFlp, and the popup helpers add their
        ' panels there.
        CalendarPopUpFlp = tFLp
        PopUpCalendarInfo.Controls.Add(tFLp)


    End Sub
    ''' <summary>
    ''' Width comes from the first child plus 50. Height is 10 plus each child's height, so children
    ''' of 40 and 60 give 110. With no children the width stays unchanged and the height is 10.
    ''' </summary>
    Private Sub CalPopUp_AutoSize()
        If CalendarPopUpFlp.Controls.Count > 0 Then
            PopUpCalendarInfo.Width = CalendarPopUpFlp.Controls(0).Width + 50
        End If
        PopUpCalendarInfo.Height = 10
        For Each Ctrl As Control In CalendarPopUpFlp.Controls
            PopUpCalendarInfo.Height += Ctrl.Size.Height
            Ctrl.Visible = True
        Next
    End Sub
    Private Sub CalPopUp_ShowPopup(ByVal Info As ListViewHitTestInfo)
        ' The subitem's Tag must hold a SpecialArgs. The method fills and sizes the popup but does
        ' not make it visible itself.
        Dim Args As SpecialArgs = Info.SubItem.Tag
        CalendarPopUpFlp.Controls.Clear()
        '
        '   IN INFO TROVO TIMETABLE ASSOCIATO
        '
        If Args.idSchedule > 0 Then
            ' Joins schedules to timetables on idTime and filters on idPlan equal to idSchedule. A
            ' Nothing result falls back to "User" plus idTimeTable.
            Dim cmd = $"SELECT timeName FROM ts_timetables, ts_schedules WHERE ts_schedules.idPlan = {Args.idSchedule} AND ts_schedules.idTime = ts_timetables.idTime"
            Dim planname As String = ToolKit.mysql.Scalar(cmd)
            If IsNothing(planname) Then planname = $"User {Args.idTimeTable}"
            Dim pdi = CalPopUp_CreatePlanInfoPanel(planname, Info)
            CalendarPopUpFlp.Controls.Add(pdi)
            pdi.Visible = True
        End If

        If Not IsNothing(Args.DaysOff) AndAlso Args.DaysOff.Count > 0 Then
            For Each abs As UserSchedulesExDay In Args.DaysOff
                Dim pdi = CalPopUp_CreateAbsencePanel(abs, Args)
                CalendarPopUpFlp.Controls.Add(pdi)
                pdi.Visible = True
            Next
        End If

        '
        '   PER OGNI GIORNO, USERSCHEDULES CHE CONTIENE LEGALCODE 1000 C'ER LELEMENTO DAYSOFF CHE DA ALTRE INFORMAZIONI
        '

        CalPopUp_AutoSize()
    End Sub
    ''' <summary>
    ''' The plan color is the clicked cell's back color. The plan counts as inherited when its
    ''' UserDept differs from the selected one in id or in type, and then the label shows the owning
    ''' department's name upper-cased, or "Dept" plus the id if the lookup returns Nothing.
    ''' </summary>
    Private Function CalPopUp_CreatePlanInfoPanel(ByVal nomeTimeTable As String, ByVal Info As ListViewHitTestInfo) As Control
        Dim pdi As New CalPopUp_Plan
        pdi.PlanName = nomeTimeTable
        pdi.PlanColor = Info.SubItem.BackColor

        Dim Args As SpecialArgs = Info.SubItem.Tag

        If Args.selected_UserDept.id = Args.UserDept.id And Args.selected_UserDept.type = Args.UserDept.type Then
            pdi.UserName = Args.selected_name
            pdi.IsInherited = False
        Else
            Dim cmd = $"SELECT deptName FROM ts_depts WHERE idDept = {Args.UserDept.id}"
            Dim userdeptname As String = ToolKit.mysql.Scalar(cmd)
            If IsNothing(userdeptname) Then userdeptname = $"Dept {Args.UserDept.id}"
            pdi.UserName = "Ereditato da " & CStr(userdeptname).ToUpper
            pdi.IsInherited = True
        End If
        Return pdi
    End Function


    Private Function CalPopUp_CreateAbsencePanel(ByVal DayOff As UserSchedulesExDay, ByVal infoPlan As SpecialArgs) As Control

        Dim pai As New CalPopUp_Absence
        ' Subjects that are not of type _0_Dept are looked up in ts_Users as first plus last name;
        ' departments are looked up by DeptName in ts_depts.
        Dim uname As String = ToolKit.mysql.Scalar($"Select {If(DayOff.Subject.type <> UserDeptType._0_Dept, $"Concat(Name_First,' ',Name_last) as FullName From ts_Users Where ID = {DayOff.Subject.id}", $"DeptName From Ts_Depts where iddept = {DayOff.Subject.id}")}")
        ' Only the ids are compared here, not the types, so a user and a department sharing an id
        ' count as the same subject.
        If infoPlan.selected_UserDept.id <> DayOff.Subject.id Then
            pai.AbsenceReason = $"Registrato su {uname}"
        Else
            pai.AbsenceReason = uname
        End If

        ' Automatic days show "Giornata intera". Any other type shows minutes as hours and
        ' minutes: 135 gives "02:15" and 605 gives "10:05". PadLeft only pads, so 6000 minutes or
        ' more gives three-digit hours.
        pai.AbsenceLength = $"{DayOff.exWhy} ({If(DayOff.type = DayTypeExSched.AUTOmatico, "Giornata intera", ((DayOff.LengthAsMinutes \ 60).ToString.PadLeft(2, "0"c) & ":" & (DayOff.LengthAsMinutes Mod 60).ToString.PadLeft(2, "0"c)))})"
        pai.AbsenceCode = DayOff.exCode

        Return pai
    End Function

#End Region
    Friend Sub applica_privilegi()

        ' Every control here is gated by the same Privilegiato check, so non-privileged profiles
        ' get disabled commands, masked card and password fields, a hidden data tab and a
        ' read-only department name.
        pa_user_comandi.Enabled = CheckPrivilegi(profile_level.Privilegiato, False)
        pa_bio_comandi.Enabled = CheckPrivilegi(profile_level.Privilegiato, False)
        txUser_Card.PasswordChar = If(CheckPrivilegi(profile_level.Privilegiato, False), "", "●")
        txUser_Pwd.PasswordChar = If(CheckPrivilegi(profile_level.Privilegiato, False), "", "●")
        tabUtente_Dati.Visible = CheckPrivilegi(profile_level.Privilegiato, False)

        rep_nuovo.Enabled = CheckPrivilegi(profile_level.Privilegiato, False)
        txRep_nome.ReadOnly = Not CheckPrivilegi(profile_level.Privilegiato, False)
        rep_trasferisci.Enabled = CheckPrivilegi(profile_level.Privilegiato, False)

    End Sub

    Friend Function Ubio_FindDevice() As Boolean

        ' Waits up to 2500 ms for the shared mutex. The device search runs only if the wait
        ' succeeded, STOP_ALL is clear and neither busy flag is set; otherwise the function
        ' returns False.
        Dim owned As Boolean = mut.WaitOne(2500)
        If CBool((owned And Not STOP_ALL)) Then
            If devices_shared.occupato_AV Or devices_shared.occupato_AV_old Then
                ' The busy-device path releases the mutex itself because it returns before the
                ' common release below.
                mut.ReleaseMutex()
                Return False
            End If

            Ubio_FindDevice = find_ubio()
            If Ubio_FindDevice Then
                Console.WriteLine("UBio connected")
                ' Invoke runs the visibility change synchronously on the UI thread while the mutex
                ' is still held.
                Invoke(Sub()
                           User_AddBioAV.Visible = True
                       End Sub)

            End If
        End If
        ' Only a wait that took the mutex releases it.
        If owned Then mut.ReleaseMutex()
    End Function

    ''' <summary>
    ''' A background thread lists the USB devices and looks for VID "0483" with PnpDeviceID "5720".
    ''' If the reader is absent, it hides the add button if a search was running and clears
    ''' StartFindUbio. If the reader is present and no search is running, it sets the flag and
    ''' starts a polling task, so only one task is started per plug-in.
    ''' </summary>
    Friend Sub Ubio_CheckPlugged()
        Dim outThread As New Thread(
            Sub()
                Dim devlist As New List(Of USB.USBDeviceInfo)
                devlist = USB.UsbDevices
                Dim isUbio = False
                For Each dev As USB.USBDeviceInfo In devlist
                    If dev.VID = "0483" AndAlso dev.PnpDeviceID = "5720" Then
                        isUbio = True
                        Exit For
                    End If
                Next
                If Not isUbio Then
                    If StartFindUbio Then
                        Invoke(Sub()
                                   User_AddBioAV.Visible = False
                               End Sub)
                    End If
                    StartFindUbio = False
                ElseIf Not StartFindUbio Then
                    StartFindUbio = True
                    t_ubio = New Task(Sub()
                                          Console.WriteLine("UBio task Started")
                                          Dim usbpresent As Boolean = False
                                          Dim maxwaitingtime As Short = 12
                                          ' Each round calls Ubio_FindDevice and then waits up to
                                          ' 13 half-second steps (i from 0 to 12, about 6.5 s). It
                                          ' leaves early when the device is found, StartFindUbio
                                          ' is cleared or STOP_ALL is set.
                                          Do While Not usbpresent AndAlso StartFindUbio AndAlso Not STOP_ALL
                                              usbpresent = Ubio_FindDevice()
                                              For i As Short = 0 To maxwaitingtime
                                                  Dim waitStart As DateTime
                                                  If usbpresent Or Not StartFindUbio Or STOP_ALL Then Exit For
                                                  waitStart = DateTime.UtcNow
                                                  ' Spins and yields until half a second has passed,
                                                  ' measured on UTC time from waitStart.
                                                  SpinWait.SpinUntil(Function() (DateTime.UtcNow - waitStart).TotalSeconds > 0.5)
                                              Next
                                          Loop
                                          Console.WriteLine("UBio task ended, Ubio connected = " & usbpresent)
                                      End Sub)
                    t_ubio.Start()
                End If
            End Sub)
        outThread.Start()
    End Sub

    'Visualizzazione presenze
    Friend Sub LPresenze_ColumnClick(ByVal Sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        ' The cast requires lPresenze's sorter to be a ListViewColumnSorter. Clicking the current
        ' column flips its direction; clicking any other column sorts it ascending, and the list
        ' is then sorted again.
        Dim _Sorter = CType(Me.lPresenze.ListViewItemSorter, MdlSorting.ListViewColumnSorter)
        '
        '   ORDINAMENTO NORMALE
        '
        If (e.Column = _Sorter.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (_Sorter.Order = System.Windows.Forms.SortOrder.Ascending) Then
                _Sorter.Order = System.Windows.Forms.SortOrder.Descending
            Else
                _Sorter.Order = System.Windows.Forms.SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            _Sorter.SortColumn = e.Column
            _Sorter.Order = System.Windows.Forms.SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        Me.lPresenze.Sort()
    End Sub

End Class
