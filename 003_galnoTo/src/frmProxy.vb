' Edits proxy settings in a dialog that must pass a connection test before they can be confirmed.
' On load a ts_proxy read through from_ini fills the controls while lock_events is set, so the
' change handlers don't reset the buttons. Afterwards any edit enables Test and disables Save.
' Test checks the input, rebuilds p through set_proxy and calls test_http; only success enables
' Save, which returns OK and leaves the tested settings in the public field p for the caller.
' Pressing on the form, its title labels or its panels lets the user drag the window.
Imports CModule
Imports ToolKit
Imports tscore

Public Class frmProxy
    ''' <summary>
    ''' Set on mouse down and cleared on mouse up, so moving the mouse repositions the form only
    ''' while a button is held.
    ''' </summary>
    Dim drag As Boolean
    ''' <summary>
    ''' Together with mousey, holds the cursor's offset from the form's top-left corner at the
    ''' moment of the press.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Replaced by set_proxy on every Test, so after an OK result it holds the last settings that
    ''' were tested.
    ''' </summary>
    Public p As ts_proxy
    ''' <summary>
    ''' True only while populate writes the controls, so handle_buttons ignores the change events
    ''' this causes.
    ''' </summary>
    Public lock_events As Boolean = False


    Private Sub frm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp, pa_tutto.MouseUp, la_title.MouseUp, la_title_cred.MouseUp, Pa_Settings.MouseUp, pa_cred_manual.MouseUp
        drag = False
    End Sub
    Private Sub frm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, pa_tutto.MouseDown, la_title.MouseDown, la_title_cred.MouseDown, Pa_Settings.MouseDown, pa_cred_manual.MouseDown
        drag = True
        ' Example: with the cursor at x 500 and the form's left edge at 420, the offset is 80.
        ' Moving the cursor to 600 then sets the left edge to 520, so the grabbed point stays
        ' under the cursor.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub frm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, pa_tutto.MouseMove, la_title.MouseMove, la_title_cred.MouseMove, Pa_Settings.MouseMove, pa_cred_manual.MouseMove

        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub frmProxy_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = APP.Icon
        p = ts_proxy.from_ini("")
        populate()
        ' Set here because handle_buttons is muted during populate, so Save starts disabled until
        ' a test passes.
        Me.Bu_Save.Enabled = False
    End Sub

    Private Sub quit_Click(sender As Object, e As EventArgs) Handles quit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub populate()
        lock_events = True

        ' There is no Case Else, so a mode outside these three leaves the radio buttons as the
        ' designer set them.
        Select Case p.mode
            Case ts_proxy_mode.proxy_off
                Me.rb_proxy_off.Checked = True
            Case ts_proxy_mode.proxy_ie
                Me.rb_proxy_ie.Checked = True
            Case ts_proxy_mode.proxy_on
                Me.rb_proxy_on.Checked = True
        End Select
        Me.tb_proxy_url.Text = p.url
        ' NumericUpDown.Value throws if the stored port lies outside the control's
        ' Minimum..Maximum range.
        Me.nud_port.Value = p.port

        Select Case p.credentials_mode
            Case ts_proxy_credentials.proxy_cred_off
                Me.rb_proxy_cred_off.Checked = True
            Case ts_proxy_credentials.proxy_cred_ad
                Me.rb_proxy_cred_ad.Checked = True
            Case ts_proxy_credentials.proxy_cred_manual
                Me.rb_proxy_cred_manual.Checked = True
        End Select
        Me.tb_proxy_user.Text = p.user
        Me.tb_proxy_psw.Text = p.pass
        Me.cb_proxy_bypass_local.Checked = p.BypassProxyOnLocal

        lock_events = False
    End Sub

    Private Sub rb_proxy_CheckedChanged(sender As Object, e As EventArgs) Handles rb_proxy_on.CheckedChanged, rb_proxy_ie.CheckedChanged, rb_proxy_off.CheckedChanged
        ' Fires for both the radio button being cleared and the one being checked. The host and
        ' port panel is enabled only for a manual proxy, and this also runs during populate to
        ' match the loaded mode.
        If Me.rb_proxy_on.Checked Then
            Me.Pa_Settings.Enabled = True
            Me.tb_proxy_user.SelectAll()
            Me.tb_proxy_user.Focus()
        Else
            Me.Pa_Settings.Enabled = False
        End If
        handle_buttons()

    End Sub

    Private Sub rb_proxy_cred_CheckedChanged(sender As Object, e As EventArgs) Handles rb_proxy_cred_ad.CheckedChanged, rb_proxy_cred_manual.CheckedChanged, rb_proxy_cred_off.CheckedChanged
        If Me.rb_proxy_cred_manual.Checked Then
            Me.pa_cred_manual.Enabled = True
            Me.tb_proxy_user.SelectAll()
            Me.tb_proxy_user.Focus()
        Else
            Me.pa_cred_manual.Enabled = False
        End If
        handle_buttons()
    End Sub

    Private Sub set_proxy()
        ' A fresh object, so any field not assigned below keeps the ts_proxy constructor default,
        ' including mode if no radio button is checked.
        p = New ts_proxy()
        If Me.rb_proxy_off.Checked Then
            p.mode = ts_proxy_mode.proxy_off
        End If
        If Me.rb_proxy_ie.Checked Then
            p.mode = ts_proxy_mode.proxy_ie
        End If
        If Me.rb_proxy_on.Checked Then
            p.mode = ts_proxy_mode.proxy_on
        End If

        p.url = Me.tb_proxy_url.Text.Trim
        p.port = Me.nud_port.Value

        If Me.rb_proxy_cred_off.Checked Then
            p.credentials_mode = ts_proxy_credentials.proxy_cred_off
        End If
        If Me.rb_proxy_cred_ad.Checked Then
            p.credentials_mode = ts_proxy_credentials.proxy_cred_ad
        End If
        If Me.rb_proxy_cred_manual.Checked Then
            p.credentials_mode = ts_proxy_credentials.proxy_cred_manual
        End If

        Dim user = Me.tb_proxy_user.Text.Trim
        Dim pass = Me.tb_proxy_psw.Text.Trim
        ' Credentials are stored whenever both trimmed fields are non-empty, whatever credentials
        ' mode is selected.
        If user.Length > 0 AndAlso pass.Length > 0 Then
            p.credentials = New Net.NetworkCredential(user, pass)
        Else
            p.credentials = Nothing
        End If

        p.BypassProxyOnLocal = Me.cb_proxy_bypass_local.Checked
    End Sub

    Private Sub Bu_Test_Click(sender As Object, e As EventArgs) Handles Bu_Test.Click

        ' The URL and credentials are checked only for a manual proxy; the other modes go straight
        ' to the connection test.
        If Me.rb_proxy_on.Checked Then

            Dim url As String = Me.tb_proxy_url.Text.Trim
            Dim port As Integer = Me.nud_port.Value
            If Not common.IsValidUri(url) Then
                MessageBox.Show("Indirizzo del server non valido", "Proxy Settings", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.tb_proxy_url.SelectAll()
                Me.tb_proxy_url.Focus()
                Exit Sub
            End If
            If Me.rb_proxy_cred_manual.Checked Then
                Dim user = Me.tb_proxy_user.Text.Trim
                Dim pass = Me.tb_proxy_psw.Text.Trim
                If user.Length = 0 Or pass.Length = 0 Then
                    MessageBox.Show("Compilare correttamente le credenziali", "Proxy Settings", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.tb_proxy_user.SelectAll()
                    Me.tb_proxy_user.Focus()
                    Exit Sub
                End If
            End If
        End If


        set_proxy()
        ' After success, Test is disabled and Save enabled. Any later edit reverses this through
        ' handle_buttons, so Save can be used only on settings that passed their last test.
        If p.test_http(Nothing) Then
            MessageBox.Show("Connessione avvenuta con successo!", "Proxy Valido", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Bu_Test.Enabled = False
            Me.Bu_Save.Enabled = True
            Me.Bu_Save.Focus()
        Else
            MessageBox.Show("Verificare i parametri inseriti", "Connessione fallita", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub Bu_Save_Click(sender As Object, e As EventArgs) Handles Bu_Save.Click
        ' When the form is shown modally, setting DialogResult closes it, and the caller can then
        ' read p.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub tb_proxy_url_TextChanged(sender As Object, e As EventArgs) Handles tb_proxy_url.TextChanged, tb_proxy_user.TextChanged, tb_proxy_psw.TextChanged, cb_proxy_bypass_local.CheckedChanged
        handle_buttons()
    End Sub

    Private Sub nud_port_ValueChanged(sender As Object, e As EventArgs) Handles nud_port.ValueChanged
        handle_buttons()
    End Sub

    ''' <summary>
    ''' Every edit passes through here, which forces a new test before saving.
    ''' </summary>
    Sub handle_buttons()
        If Not lock_events Then
            Me.Bu_Test.Enabled = True
            Me.Bu_Save.Enabled = False
        End If
    End Sub
End Class
