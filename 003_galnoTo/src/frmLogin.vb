''' <summary>
''' Choice of the operator profile at log-in (frmMain.Execute_Login, with the Plus module): lists
''' the profiles it is given; OK leaves the chosen one in Selected_profile.
''' </summary>
Public Class frmLogin

    ''' <summary>The profiles to choose from, as GetAllProfiles returns them.</summary>
    Public profiles As List(Of TS_Profile) = New List(Of TS_Profile)
    ''' <summary>The chosen profile; Nothing until OK.</summary>
    Public Selected_profile As TS_Profile = Nothing

    Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If APP IsNot Nothing AndAlso APP.Icon IsNot Nothing Then Me.Icon = APP.Icon
        lvProfili.Items.Clear()
        For Each p As TS_Profile In profiles
            Dim it As New ListViewItem(p.name)
            it.SubItems.Add(p.get_plevel)
            it.Tag = p
            lvProfili.Items.Add(it)
        Next
        If lvProfili.Items.Count > 0 Then
            lvProfili.Items(0).Selected = True
            lvProfili.Items(0).Focused = True
        End If
        ok.Enabled = lvProfili.SelectedItems.Count > 0
        lvProfili.Focus()
    End Sub

    Private Sub lvProfili_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvProfili.SelectedIndexChanged
        ok.Enabled = lvProfili.SelectedItems.Count > 0
    End Sub

    Private Sub lvProfili_DoubleClick(sender As Object, e As EventArgs) Handles lvProfili.DoubleClick
        If lvProfili.SelectedItems.Count > 0 Then ok.PerformClick()
    End Sub

    Private Sub ok_Click(sender As Object, e As EventArgs) Handles ok.Click
        If lvProfili.SelectedItems.Count = 0 Then Exit Sub
        Selected_profile = DirectCast(lvProfili.SelectedItems(0).Tag, TS_Profile)
        DialogResult = DialogResult.OK
    End Sub

    Private Sub annulla_Click(sender As Object, e As EventArgs) Handles annulla.Click
        Selected_profile = Nothing
        DialogResult = DialogResult.Cancel
    End Sub

End Class
