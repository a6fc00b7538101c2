' Displays the application-wide connection string and the texts stored under RDSQL1 and RDSQL2 in
' three labels on every request.
Imports System.Data.OleDb
Imports System.Web.UI.WebControls

Partial Class Default2
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Label1.Text = Application("RDProvider")
        Label2.Text = Application("RDSQL1")
        Label3.Text = Application("RDSQL2")
    End Sub
End Class
