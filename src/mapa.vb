''' <summary>
''' The map window: shows the current weld of Form1 with its marker on GoogleMap1.htm.
''' </summary>
Public Class mapa

    Private Sub mapa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Form1.aktulne_napisy.mapa_nazwa
        WebBrowser1.DocumentText = My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\GoogleMap1.htm")
    End Sub

    ' The page's Initialize and AddMarker exist only once the page has loaded.
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Dim zgrzew As typ_odczyty_eopp = Form1.zgrzewy(Form1.biezacy_zgrzew)
        WebBrowser1.Document.InvokeScript("Initialize", New Object() {16, zgrzew.lat_geo_google, zgrzew.lng_geo_google, CInt(GoogleMapType.Satellite)})
        WebBrowser1.Document.InvokeScript("AddMarker", New Object() {Str(zgrzew.nr_zgrzewu), zgrzew.lat_geo_google, zgrzew.lng_geo_google})
    End Sub
End Class
