Imports AlraTo.UMXClient
Imports CModule.CMI

Public Class frmDevice_CMI_TimeZone

    Friend device As CModule.Devices.TS_Device

    Dim TzMan As New TimeZoneManager(CModule.Devices.devices_shared.CMI_Client)

    Private ColorDefualt As Color

#Region " Variabili e costanti per il drag '"
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
#End Region

#Region "Gestione Form"

    Private Sub frmPwd_MouseUp(sender As Object, e As MouseEventArgs) Handles Lb_Title.MouseUp
        drag = False 'Rilasciando il mouse, drag viene settato su false impedendo al form di muoversi con un movimento del mouse
    End Sub

    Private Sub frmPwd_MouseDown(sender As Object, e As MouseEventArgs) Handles Lb_Title.MouseDown
        drag = True 'Cliccando sul titolo, drag viene settato su true, permettendo il movimento
        ' Offset of the cursor from the form's corner, kept during the drag so the form does not
        ' jump to the cursor.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left 'Get the x position of the cursor and subtract the x value of the left border of the form from it
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top 'Get the y position of the cursor and subtract the y value of the top border of the form from it
    End Sub

    Private Sub frmPwd_MouseMove(sender As Object, e As MouseEventArgs) Handles Lb_Title.MouseMove
        If drag Then
            Top = Windows.Forms.Cursor.Position.Y - mousey
            Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub frmDevice_CMI_TimeZone_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Hidden here and shown again in FormClosed, so the two handlers must stay paired.
        mdlCommon.frmDevice1.Visible = False

        ' Read before Tsb_1Scheduale is highlighted, so this holds the unselected color used by
        ' Tsb_Scheduale_Click.
        ColorDefualt = Tsb_1Scheduale.BackColor

        'Initialize Binding Dtp to time zone day
        Dtp1_Start.DataBindings.Add(New Binding("value", TzMan.Data, "SelectedSched.SelectedDay.Section1Start"))
        Dtp1_End.DataBindings.Add(New Binding("value", TzMan.Data, "SelectedSched.SelectedDay.Section1End"))
        Dtp2_Start.DataBindings.Add(New Binding("value", TzMan.Data, "SelectedSched.SelectedDay.Section2Start"))
        Dtp2_End.DataBindings.Add(New Binding("value", TzMan.Data, "SelectedSched.SelectedDay.Section2End"))
        Dtp3_Start.DataBindings.Add(New Binding("value", TzMan.Data, "SelectedSched.SelectedDay.Section3Start"))
        Dtp3_End.DataBindings.Add(New Binding("value", TzMan.Data, "SelectedSched.SelectedDay.Section3End"))
        Dtp4_Start.DataBindings.Add(New Binding("value", TzMan.Data, "SelectedSched.SelectedDay.Section4Start"))
        Dtp4_End.DataBindings.Add(New Binding("value", TzMan.Data, "SelectedSched.SelectedDay.Section4End"))
        Dtp5_Start.DataBindings.Add(New Binding("value", TzMan.Data, "SelectedSched.SelectedDay.Section5Start"))
        Dtp5_End.DataBindings.Add(New Binding("value", TzMan.Data, "SelectedSched.SelectedDay.Section5End"))

        'Initialize Binding LB_DayName to time zone day name
        Lb_DayName.DataBindings.Add(New Binding("text", TzMan.Data, "SelectedSched.SelectedDay.DayName"))

        'Initialize Tsb color
        Tsb_1Scheduale.BackColor = Color.CornflowerBlue

        'Get time shedule from device
        TzMan.GetTimeZoneFromDevice()
        ShowData()

        'Disble save/undo buttons
        Modify_Bu_state(False)

        'Assign handlers
        AssignHandlers()

    End Sub

    ''' <summary>
    ''' Mono's bindings keep the day they were made on and do not follow PropertyChanged of a nested
    ''' member: the pickers and the day name are bound again, to the day shown now.
    ''' </summary>
    Private Sub ShowData()
        For Each c As Control In {Dtp1_Start, Dtp1_End, Dtp2_Start, Dtp2_End, Dtp3_Start, Dtp3_End, Dtp4_Start, Dtp4_End, Dtp5_Start, Dtp5_End, Lb_DayName}
            Dim b As Binding = c.DataBindings(0)
            c.DataBindings.Remove(b)
            c.DataBindings.Add(New Binding(b.PropertyName, TzMan.Data.SelectedSched.SelectedDay, b.BindingMemberInfo.BindingField))
        Next
    End Sub

    Private Sub AssignHandlers()
        AddHandler Dtp1_Start.ValueChanged, AddressOf Dtp_ValueChanged
        AddHandler Dtp2_Start.ValueChanged, AddressOf Dtp_ValueChanged
        AddHandler Dtp3_Start.ValueChanged, AddressOf Dtp_ValueChanged
        AddHandler Dtp4_Start.ValueChanged, AddressOf Dtp_ValueChanged
        AddHandler Dtp5_Start.ValueChanged, AddressOf Dtp_ValueChanged
        AddHandler Dtp1_End.ValueChanged, AddressOf Dtp_ValueChanged
        AddHandler Dtp2_End.ValueChanged, AddressOf Dtp_ValueChanged
        AddHandler Dtp3_End.ValueChanged, AddressOf Dtp_ValueChanged
        AddHandler Dtp4_End.ValueChanged, AddressOf Dtp_ValueChanged
        AddHandler Dtp5_End.ValueChanged, AddressOf Dtp_ValueChanged
    End Sub

    Private Sub RemoveHandlers()
        RemoveHandler Dtp1_Start.ValueChanged, AddressOf Dtp_ValueChanged
        RemoveHandler Dtp2_Start.ValueChanged, AddressOf Dtp_ValueChanged
        RemoveHandler Dtp3_Start.ValueChanged, AddressOf Dtp_ValueChanged
        RemoveHandler Dtp4_Start.ValueChanged, AddressOf Dtp_ValueChanged
        RemoveHandler Dtp5_Start.ValueChanged, AddressOf Dtp_ValueChanged
        RemoveHandler Dtp1_End.ValueChanged, AddressOf Dtp_ValueChanged
        RemoveHandler Dtp2_End.ValueChanged, AddressOf Dtp_ValueChanged
        RemoveHandler Dtp3_End.ValueChanged, AddressOf Dtp_ValueChanged
        RemoveHandler Dtp4_End.ValueChanged, AddressOf Dtp_ValueChanged
        RemoveHandler Dtp5_End.ValueChanged, AddressOf Dtp_ValueChanged
    End Sub

    Private Sub frmDevice_CMI_TimeZone_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        mdlCommon.frmDevice1.Visible = True
    End Sub

    ''' <summary>
    ''' Handlers come off while the day changes, because the bound pickers take the new day's values
    ''' and would raise ValueChanged, enabling Save/Undo with no user edit.
    ''' </summary>
    Private Sub Bu_NextDay_Click(sender As Object, e As EventArgs) Handles Bu_NextDay.Click
        RemoveHandlers()
        TzMan.NextDay()
        ShowData()
        AssignHandlers()
    End Sub

    Private Sub Bu_PreviousDay_Click(sender As Object, e As EventArgs) Handles Bu_PreviousDay.Click
        RemoveHandlers()
        TzMan.PreviousDay()
        ShowData()
        AssignHandlers()
    End Sub

    ''' <summary>
    ''' Button texts run "2" to "11", so the index is one less than the text: Tsb_1Scheduale ("2")
    ''' selects schedule 1 and Tsb_10Scheduale ("11") selects 10. Only the clicked button is
    ''' highlighted, and a button with non-numeric or zero text is only reset to the default color.
    ''' </summary>
    Private Sub Tsb_Scheduale_Click(sender As Object, e As EventArgs) Handles Tsb_1Scheduale.Click, Tsb_2Scheduale.Click, Tsb_3Scheduale.Click, Tsb_4Scheduale.Click, Tsb_5Scheduale.Click, Tsb_6Scheduale.Click, Tsb_7Scheduale.Click, Tsb_8Scheduale.Click, Tsb_9Scheduale.Click, Tsb_10Scheduale.Click
        For Each tsb As ToolStripButton In Ts_Selection.Items
            If tsb Is sender AndAlso IsNumeric(tsb.Text) AndAlso CInt(tsb.Text) > 0 Then
                RemoveHandlers()
                TzMan.SetSchedule(CInt(tsb.Text) - 1)
                ShowData()
                AssignHandlers()
                tsb.BackColor = Color.CornflowerBlue
            Else
                tsb.BackColor = ColorDefualt
            End If
        Next
    End Sub

    Private Sub Bu_Save_Click(sender As Object, e As EventArgs) Handles Bu_Save.Click
        Me.Cursor = Cursors.WaitCursor
        TzMan.UploadTimeZone(device)
        ' After the upload the shown data matches the device again, so there is nothing to save or
        ' undo.
        Modify_Bu_state(False)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Bu_Undo_Click(sender As Object, e As EventArgs) Handles Bu_Undo.Click
        ' Moving focus to the button takes it off any picker still being edited before the device
        ' data is reloaded.
        Bu_Undo.Focus()
        TzMan.GetTimeZoneFromDevice()
        ShowData()
        ' Disabling comes after the reload, since the reloaded values can raise ValueChanged and
        ' re-enable the buttons.
        Modify_Bu_state(False)
    End Sub
#End Region

#Region "Gestione Dtp"
    Private Sub Dtp_ValueChanged(sender As Object, e As EventArgs)
        Modify_Bu_state(True)
    End Sub
#End Region

    Private Sub Modify_Bu_state(new_value As Boolean)
        Bu_Save.Enabled = new_value
        Bu_Undo.Enabled = new_value
    End Sub

    Private Sub Chiudi_Click(sender As Object, e As EventArgs) Handles Chiudi.Click
        Me.Close()
    End Sub
End Class
