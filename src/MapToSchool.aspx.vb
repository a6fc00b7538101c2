Partial Class MapToSchool
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shows the route that InfoSchool hands over in the session before its Server.Transfer, with a
    ''' link to a public map service's directions between the two points.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim FromPoint As String = Session("From_GPS_N") & "," & Session("From_GPS_E")
        Dim ToPoint As String = Session("To_GPS_N") & "," & Session("To_GPS_E")
        MapHeader.Text = Session("MapHeader")
        FromGPS.Text = Server.HtmlEncode(FromPoint)
        ToGPS.Text = Server.HtmlEncode(ToPoint)
        MapLink.NavigateUrl = "https://www.openstreetmap.org/directions?route=" & Server.UrlEncode(FromPoint & ";" & ToPoint)
    End Sub

End Class
