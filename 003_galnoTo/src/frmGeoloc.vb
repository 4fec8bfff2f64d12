''' <summary>
''' Shows a web map page for the coordinates in geoloc once the form loads.
''' </summary>
Public Class frmGeoloc
    ''' <summary>
    ''' Set this before the form loads, because Load reads its coordinates only once.
    ''' </summary>
    Friend geoloc As New tscore.ts_geoloc

    Private Sub frmGeoloc_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.wbMap.Url = New Uri(String.Format("https://maps.example/map.php?lat={0}&lng={1}", geoloc.Latitude, geoloc.Longitude))
        Me.wbMap.Navigate(String.Format("https://maps.example/map.php?lat={0}&lng={1}", geoloc.Latitude, geoloc.Longitude))

    End Sub
End Class
