''' <summary>
''' Shows the adverts the ads service offered (frmMain.StartAdds), one at a time: its title and
''' image; a click opens its page in the browser.
''' </summary>
Public Class frmAds

    ''' <summary>The valid adverts to show.</summary>
    Public Ads As List(Of TS_Ads) = New List(Of TS_Ads)
    ''' <summary>
    ''' Position of the advert on screen. ShowAd keeps it between 0 and Count-1, and Apri_Click
    ''' reads it to pick the page to open.
    ''' </summary>
    Private index As Integer = 0

    Private Sub frmAds_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If APP IsNot Nothing AndAlso APP.Icon IsNot Nothing Then Me.Icon = APP.Icon
        ShowAd(0)
    End Sub

    Private Sub ShowAd(i As Integer)
        ' A missing or empty list closes the form at once, even straight from Load, so the lines
        ' below always have at least one advert.
        If Ads Is Nothing OrElse Ads.Count = 0 Then
            Close()
            Exit Sub
        End If
        ' Adding Count before Mod makes the steps wrap around. With 3 adverts, going back from 0
        ' gives (-1+3) Mod 3 = 2, and going forward from 2 gives (3+3) Mod 3 = 0.
        index = (i + Ads.Count) Mod Ads.Count
        Dim ad As TS_Ads = Ads(index)
        labTitolo.Text = ad.title
        ' Cleared first so an advert without image_url shows no picture instead of the previous
        ' advert's one.
        pbAd.Image = Nothing
        If Not String.IsNullOrEmpty(ad.image_url) Then
            Try
                pbAd.LoadAsync(ad.image_url)
            Catch ex As Exception
                Console.WriteLine("[Ex]frmAds: " & ex.Message)
            End Try
        End If
        labPagina.Text = $"{index + 1} / {Ads.Count}"
        ' With a single advert, previous and next would only show it again, so both are hidden.
        bu_prec.Visible = Ads.Count > 1
        bu_succ.Visible = Ads.Count > 1
    End Sub

    Private Sub Apri_Click(sender As Object, e As EventArgs) Handles pbAd.Click, labTitolo.Click
        Try
            Process.Start(Ads(index).url)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Qualcosa è andato storto...")
        End Try
    End Sub

    Private Sub bu_prec_Click(sender As Object, e As EventArgs) Handles bu_prec.Click
        ShowAd(index - 1)
    End Sub

    Private Sub bu_succ_Click(sender As Object, e As EventArgs) Handles bu_succ.Click
        ShowAd(index + 1)
    End Sub

    Private Sub bu_chiudi_Click(sender As Object, e As EventArgs) Handles bu_chiudi.Click
        Close()
    End Sub

End Class
