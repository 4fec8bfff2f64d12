' Creates or edits one TimeStudio attendance record in a dialog. On load, the form fills the user
' list from MySQL, limited to the subject user or to the subject department and every department
' below it. It also fills the device list, loads the existing record when idLog is above zero, and
' populates the controls, leaving Save disabled until the user changes something. Saving validates
' user and action, copies the control values into the record, then inserts or updates the record
' and its extra note over one connection, closing with OK only when the outcome is a success.
' Subject must be set before the form loads, because Load reads it without a null check.
Imports ToolKit
Imports tscore
Imports MySql.Data.MySqlClient
''' <summary>
''' Form per aggiungere o modificare una registrazione presente sul database TimeStudio  
''' </summary>
Public Class frmRecord
    ''' <summary>
    ''' Manager per la gestione dei WorkCode
    ''' </summary>
    Private WorkcodeMan As TS_ProjectsManager = Nothing
    ''' <summary>
    ''' La struttura ad albero dei dipartimenti <b>(se non presente verrà creata)</b>
    ''' </summary>
    Friend depts As DepartmentTree
    ''' <summary>
    ''' Soggetto di cui salvare la registrazione. Può essere un <see cref="TS_UserTemp"/> o <see cref="TS_Department"/>
    ''' </summary>
    Friend Subject As IUserDept = Nothing
    ''' <summary>
    ''' Numero dell'utente di cui salvare la registrazione TimeStudio.
    ''' </summary>
    Friend UserNumber As Integer = 0
    ''' <summary>
    ''' Identificativo della registrazione TimeStudio da modificare
    ''' </summary>
    Friend idLog As Integer = 0
    ''' <summary>
    ''' importedLogAction of -1 means none, and it is used only for new records.
    ''' DatetimeFromLastForm set to True keeps whatever day the caller put in Dtp_Day instead of
    ''' today.
    ''' </summary>
    Friend importedLogAction As Integer = -1, DatetimeFromLastForm As Boolean = False

    Private [record] As TS_Record

    ''' <summary>
    ''' Pairs a display label with a ts_directions value, so Cb_LogAction.SelectedValue returns the
    ''' enum that Save DirectCasts.
    ''' </summary>
    Private Class ComboItem
        Private _Name As String
        Private _ValueMember As ts_directions
        Public ReadOnly Property Name As String
            Get
                Return Me._Name
            End Get
        End Property
        Public ReadOnly Property [ValueMember] As ts_directions
            Get
                Return Me._ValueMember
            End Get
        End Property

        Public Sub New(DisplayVal_ As String, ActVal_ As ts_directions)
            Me._Name = DisplayVal_
            Me._ValueMember = ActVal_

        End Sub
    End Class

    ''' <summary>
    ''' Carica i dati associati alla registrazione (se presenti)
    ''' </summary>
    Private Sub FrmChangeTSRecord_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ApplyMouseDrag(La_ID, Lb_user, Lb_DeviceNum, Lb_LogAction, Lb_LogCode, Lb_LogDate, Lb_LogTime, Lb_Note, Lb_Valid)
        Me.Icon = APP.Icon
        [record] = New TS_Record

        Dtp_Day.Format = DateTimePickerFormat.Custom
        WorkcodeMan = TS_ProjectsManager.GetManager(True)


        Dtp_Day.CustomFormat = "dd/MM/yyyy"
        If IsNothing(depts) Then
            depts = New DepartmentTree(False)
            depts.FillTree()
            depts.HighestVisibileDepartment = APP.Profile.dept
        End If
        ' Builds a WHERE clause that restricts ts_users to the subject user, or to the subject
        ' department and its whole subtree.
        Dim CommonQueryWhere = "WHERE "
        If Subject.type = UserDeptType.USER Then
            CommonQueryWhere &= String.Format("IdUser = {0}", Subject.num)
        Else
            depts.Find(Function(d) d.IdDept = Subject.id).RecurseDown(Sub(d) CommonQueryWhere &= String.Format("Iddept = {0} Or ", d.IdDept))
            ' Each department appended "Iddept = n Or ". Removing 3 characters starting 4 from the
            ' end drops the last " Or", so "WHERE Iddept = 5 Or Iddept = 7 Or " becomes "WHERE
            ' Iddept = 5 Or Iddept = 7 ".
            CommonQueryWhere = CommonQueryWhere.Remove(CommonQueryWhere.Length - 4, 3)
        End If
        ' The placeholder row has IdUser 0, which IsValidated rejects. Its leading space, kept
        ' while real names are LTRIMmed, keeps it ahead of them in the sort. Users with no name
        ' show as "[id]".
        Dim Users As DataTable = mysql.FillDT(String.Format("Select 0 As IdUser , ' Selezionare utente...' as Fullname UNION Select IdUser,LTRIM(if(Concat(Name_Last,Name_First) = '',CONCAT('[',Iduser,']'),Concat(Name_Last,' ',Name_First,' [',Iduser,']'))) as FullName From ts_users {0} ORDER BY Fullname", CommonQueryWhere))
        ' Device 0 is the "not specified" choice.
        Dim dev As DataTable = mysql.FillDT("Select 0 as DevNum,'Non specificato' as DevName UNION Select DevNum,DevName From Ts_Devices")
        ' When editing a record whose device is no longer in Ts_Devices, a "[num]" row is added so
        ' the SelectedValue assignment below can still show it.
        If idLog > 0 Then
            If [record].GetRecord(idLog) Then
                Dim DevExists As Boolean = False
                For Each Devrow As DataRow In dev.Rows
                    If Devrow("DevNum") = [record].deviceNum Then
                        DevExists = True : Exit For
                    End If
                Next
                If DevExists = False Then
                    Dim MissingDev As DataRow = dev.NewRow
                    MissingDev(0) = [record].deviceNum
                    MissingDev(1) = String.Format("[{0}]", [record].deviceNum)
                    dev.Rows.Add(MissingDev)
                End If
            Else
                ' If the record cannot be loaded, Load stops before binding any combo box.
                Exit Sub
            End If
        End If
        Cb_DeviceNum.ValueMember = "Devnum"
        Cb_DeviceNum.DisplayMember = "DevName"
        Cb_DeviceNum.DataSource = dev
        Cb_Users.ValueMember = "Iduser"
        Cb_Users.DisplayMember = "FullName"
        Cb_Users.DataSource = Users

        Dim LogActions As New List(Of ComboItem)
        LogActions.Add(New ComboItem("Ingresso", ts_directions.ts_sensor_in))
        LogActions.Add(New ComboItem("Uscita", ts_directions.ts_sensor_out))
        LogActions.Add(New ComboItem("ApriPorta", ts_directions.ts_sensor_generic))
        Dim LogCodes = WorkcodeMan.GetWorkcodes
        Cb_LogAction.DataSource = LogActions
        Cb_LogAction.DisplayMember = "Name"
        Cb_LogAction.ValueMember = "ValueMember"


        Cb_WorkCode.DataSource = LogCodes
        Cb_WorkCode.ValueMember = "Number"
        Cb_WorkCode.DisplayMember = "OutputTitle"
        extensions.AutoResizeComboBoxDropDown(Cb_DeviceNum)
        extensions.AutoResizeComboBoxDropDown(Cb_WorkCode)
        extensions.AutoResizeComboBoxDropDown(Cb_Users)

        ' Branch for a new record: defaults come from the caller's fields rather than from the
        ' database.
        If idLog = 0 Then
            La_ID.Text = "Nuova Registrazione"
            If DatetimeFromLastForm = False Then
                Dtp_Day.Value = Date.Now
            End If
            If importedLogAction > -1 Then
                ' Any value other than the three offered directions falls back to generic, so the
                ' combo always finds a match.
                If importedLogAction <> ts_directions.ts_sensor_in AndAlso importedLogAction <> ts_directions.ts_sensor_out AndAlso importedLogAction <> ts_directions.ts_sensor_generic Then importedLogAction = ts_directions.ts_sensor_generic
                Cb_LogAction.SelectedValue = CType(importedLogAction, ts_directions)
            End If

            Dtp_Time.Value = Date.Now
            If UserNumber <> 0 Then Cb_Users.SelectedValue = UserNumber
            ' When Subject.type equals 1, the user cannot be changed.
            If Subject.type = 1 Then
                Cb_Users.Enabled = False
            End If
        Else
            Cb_DeviceNum.SelectedValue = [record].deviceNum
            La_ID.Text = "Registrazione num. " & [record].idLog
            Cb_Users.SelectedValue = [record].idUser
            Cb_LogAction.SelectedValue = [record].logAction
            ' The work code is matched as text against the combo's Number value member.
            Cb_WorkCode.SelectedValue = [record].logCode.ToString

            Chb_Valid.Checked = [record].Valid
            Dtp_Day.Value = [record].logTime
            Dtp_Time.Value = [record].logTime
            Cb_Users.Enabled = False
            ' An ExtraInfo with Id 0 counts as no stored note, so the note fields keep their
            ' defaults.
            If Not IsNothing([record].ExtraInfo) AndAlso [record].ExtraInfo.Id <> 0 Then
                Chb_ShowOnReport.Checked = [record].ExtraInfo.ShowNote
                Tb_Note.Text = [record].ExtraInfo.LogNote
            End If
        End If
        ' Setting values above fires the ValueChanged, TextChanged and CheckedChanged handlers
        ' wired to EnableSave. Disabling Save here undoes that, so only real edits enable it.
        Bu_Save.Enabled = False

    End Sub

    ''' <summary>
    ''' Salva le modifiche apportate alla registrazione nel database
    ''' </summary>
    Private Sub Bu_Save_Click(sender As Object, e As EventArgs) Handles Bu_Save.Click
        Dim ValCode As Integer = 0

        ' Save relies on the codes IsValidated returns: 1 for no user, 2 for no action. Each shows
        ' a message and focuses the offending control.
        If Not IsValidated(ValCode) Then
            Select Case ValCode
                Case 1
                    MessageBox.Show("Nessun utente selezionato", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Cb_Users.Focus()
                    Exit Sub
                Case 2
                    MessageBox.Show("Campo 'Azione' non compilato", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Cb_LogAction.Focus()
                    Exit Sub
            End Select
        End If


        [record].deviceNum = Cb_DeviceNum.SelectedValue
        [record].idUser = Cb_Users.SelectedValue
        [record].logAction = DirectCast(Cb_LogAction.SelectedValue, ts_directions)
        [record].logCode = Cb_WorkCode.SelectedValue
        [record].Valid = Chb_Valid.Checked
        ' Only the date part of Dtp_Day and only the time of day of Dtp_Time are kept, so each
        ' picker's other half is ignored.
        [record].logTime = Dtp_Day.Value.Date + Dtp_Time.Value.TimeOfDay

        If IsNothing([record].ExtraInfo) Then
            [record].ExtraInfo = New TS_Record_extra()
        End If
        [record].ExtraInfo.ShowNote = Chb_ShowOnReport.Checked
        [record].ExtraInfo.LogNote = Tb_Note.Text
        ' For a new record idLog is still 0 here, which is why it is assigned again after the
        ' insert.
        [record].ExtraInfo.IdLog = [record].idLog
        Dim success As Boolean = True
        Using conn As MySqlConnection = mysql.NewCN(False)
            If idLog = 0 Then
                success = [record].SQLInsert(conn, False, False)
            Else
                success = [record].SQLUpdate(conn, APP.Profile.id)
            End If
            ' refreshStato follows the result of the main record save, before the extra note is
            ' handled.
            refreshStato = success
            ' A new extra row is written only when there is a note text or the show-on-report box
            ' is checked. An existing extra row is always updated, even to empty values. success
            ' ends as the result of the last save performed.
            If [record].ExtraInfo.Id = 0 Then
                If Not String.IsNullOrEmpty(Tb_Note.Text) Or Chb_ShowOnReport.Checked Then
                    If idLog = 0 Then [record].ExtraInfo.IdLog = [record].idLog
                    success = [record].ExtraInfo.SQLInsert(conn)
                End If
            Else
                success = [record].ExtraInfo.SQLUpdate(conn)
            End If
        End Using
        If success Then
            refreshStato = True
            DialogResult = DialogResult.OK
        Else
            ' On failure the dialog stays open with focus on the time, so the user can correct it
            ' and save again.
            Dtp_Time.Focus()
        End If
    End Sub

    Private Sub Bu_Cancel_Click(sender As Object, e As EventArgs) Handles Bu_Cancel.Click
        ' Cancel reports No, which the closing handler also uses for user-initiated closes.
        DialogResult = DialogResult.No
    End Sub

    ''' <summary>
    ''' A close started by the user is reported as No, like the cancel button. (Mono reports the
    ''' close by a saved DialogResult as UserClosing too: an OK stays.)
    ''' </summary>
    Private Sub frmRecord_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing AndAlso DialogResult <> DialogResult.OK Then
            DialogResult = DialogResult.No
        End If

    End Sub

    ''' <summary>
    ''' Returns False with a code as soon as the first check fails. The user check comes first, so a
    ''' form missing both fields reports code 1.
    ''' </summary>
    Private Function IsValidated(ByRef ValCode As Integer) As Boolean
        If Cb_Users.SelectedValue < 1 Then ValCode = 1 : Return False
        If IsNothing(Cb_LogAction.SelectedValue) Then ValCode = 2 : Return False

        ValCode = 0
        Return True

    End Function

    ''' <summary>
    ''' Any edit enables Save. The combo boxes use SelectionChangeCommitted, which only user picks
    ''' raise, so the SelectedValue assignments in Load do not count.
    ''' </summary>
    Private Sub EnableSave(sender As Object, e As EventArgs) Handles Chb_Valid.CheckedChanged, Cb_LogAction.SelectionChangeCommitted, Dtp_Day.ValueChanged, Dtp_Time.ValueChanged, Tb_Note.TextChanged, Cb_WorkCode.SelectionChangeCommitted, Cb_DeviceNum.SelectionChangeCommitted, Cb_Users.SelectionChangeCommitted, Chb_ShowOnReport.CheckedChanged
        Bu_Save.Enabled = True

    End Sub

End Class
