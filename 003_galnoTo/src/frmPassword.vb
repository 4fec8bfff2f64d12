''' <summary>
''' The password of an operator profile. Operazione 0 (log-in, frmMain.checkPwd): checks the typed
''' password of profile; OK when right, Retry when wrong (frmMain asks again with numTry + 1),
''' Cancel on Annulla or after MaxTry wrong attempts. Operazione 1 (frmProfiles): the password is
''' typed twice and OK leaves in storedPW the hash to save, CryptProfPwdMD5(id, password); for
''' profile 0 (whose hash is APP.Password) an empty password gives "" (no password).
''' </summary>
Public Class frmPassword

    Public profile As TS_Profile = Nothing
    ''' <summary>The attempt this is, from 1.</summary>
    Public numTry As Integer = 1
    ''' <summary>0 check the password, 1 set it.</summary>
    Public Operazione As Integer = 0
    ''' <summary>Setting the password of a profile not yet saved (profile is Nothing).</summary>
    Public creating_profile As Boolean = False
    ''' <summary>The hash set (Operazione 1), read by the caller after OK.</summary>
    Public storedPW As String = ""

    ''' <summary>Wrong attempts after which the log-in is refused.</summary>
    Private Const MaxTry As Integer = 3

    Private Sub frmPassword_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If APP IsNot Nothing AndAlso APP.Icon IsNot Nothing Then Me.Icon = APP.Icon
        Dim nome As String = If(profile IsNot Nothing, profile.name, "nuovo profilo")
        If Operazione = 1 Then
            labTitolo.Text = "Imposta password"
            labProfilo.Text = "Profilo: " & nome
            labPassword.Text = "Nuova password"
            labConferma.Visible = True
            txConferma.Visible = True
            labTentativo.Text = "Lasciare vuoto per rimuovere la password"
        Else
            labTitolo.Text = "Password richiesta"
            labProfilo.Text = "Profilo: " & nome
            labPassword.Text = "Password"
            labConferma.Visible = False
            txConferma.Visible = False
            ' frmMain shows a new dialog after each wrong password: from the second one it says so.
            labTentativo.Text = If(numTry > 1, $"Password errata - tentativo {numTry} di {MaxTry}", "")
        End If
        txPassword.Focus()
    End Sub

    Private Sub frmPassword_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        txPassword.Focus()
    End Sub

    Private Sub ok_Click(sender As Object, e As EventArgs) Handles ok.Click
        If Operazione = 1 Then
            SetPassword()
        Else
            CheckPassword()
        End If
    End Sub

    Private Sub CheckPassword()
        Dim hash As String = CryptProfPwdMD5(profile.id, txPassword.Text)
        Dim right As Boolean
        If profile.id = 0 Then
            right = SecureStringEqual(APP.Password, ToSecure(hash))
        Else
            right = (profile.md5psw = hash)
        End If
        txPassword.Text = ""
        If right Then
            DialogResult = DialogResult.OK
        ElseIf numTry >= MaxTry Then
            MessageBox.Show("Password errata. Numero massimo di tentativi raggiunto.", "Accesso negato", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DialogResult = DialogResult.Cancel
        Else
            DialogResult = DialogResult.Retry
        End If
    End Sub

    Private Sub SetPassword()
        If txPassword.Text <> txConferma.Text Then
            labTentativo.Text = "Le due password non coincidono"
            txConferma.Text = ""
            txConferma.Focus()
            Exit Sub
        End If
        Dim id As Integer = If(profile IsNot Nothing, profile.id, 0)
        If creating_profile OrElse profile Is Nothing Then
            ' A new profile gets its id when it is saved (AUTO_INCREMENT of ts_profiles): the hash is
            ' made with that id.
            If txPassword.Text = "" Then
                storedPW = ""
                DialogResult = DialogResult.OK
                Exit Sub
            End If
            id = CInt(Val(ToolKit.mysql.Scalar("SELECT AUTO_INCREMENT FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @t", "ts_profiles")))
            If id <= 0 Then id = CInt(Val(ToolKit.mysql.Scalar("SELECT IFNULL(MAX(pro_id), 0) + 1 FROM ts_profiles")))
        End If
        If id = 0 AndAlso txPassword.Text = "" Then
            storedPW = ""
        Else
            storedPW = CryptProfPwdMD5(id, txPassword.Text)
        End If
        txPassword.Text = ""
        txConferma.Text = ""
        DialogResult = DialogResult.OK
    End Sub

    Private Sub annulla_Click(sender As Object, e As EventArgs) Handles annulla.Click
        storedPW = ""
        DialogResult = DialogResult.Cancel
    End Sub

End Class
