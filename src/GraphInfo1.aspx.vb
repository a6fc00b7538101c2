' Draws two Dundas charts on each page load from SQL text held in session state, with both queries
' using one OleDb connection built from an application-wide setting. Both charts take X values
' from the sCandidate column and Y values from NumbS, and each title appends the same session
' banner.
Imports System.Data.OleDb

Partial Class GraphInfo1
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Conn As New OleDb.OleDbConnection(Application("RDProvider"))
        'Graph 1
        Dim Sql1 As String = Session("RDSQL1")
        Dim Cmd1 As New OleDb.OleDbCommand(Sql1, Conn)
        Chart1.DataSource = Cmd1
        ' The queries in RDSQL1 and RDSQL2 must each return columns named sCandidate and NumbS,
        ' since these are the mapped column names.
        Chart1.Series("Series1").ValueMemberX = "sCandidate"
        Chart1.Series("Series1").ValueMembersY = "NumbS"

        Chart1.Titles(0).Text = "แผนภูมิจำนวนครู" & Session("ChartBanner")
        Chart1.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Chart1.AnimationTheme = Dundas.Charting.WebControl.AnimationTheme.Progressive
        Chart1.DataBind()

        'Graph 2
        Dim Sql2 As String = Session("RDSQL2")
        ' Reuses Conn, so both commands share one connection object.
        Dim Cmd2 As New OleDb.OleDbCommand(Sql2, Conn)

        Chart2.DataSource = Cmd2
        Chart2.Series("Series1").ValueMemberX = "sCandidate"
        Chart2.Series("Series1").ValueMembersY = "NumbS"

        Chart2.Titles(0).Text = "แผนภูมิจำนวนนักเรียน" & Session("ChartBanner")
        Chart2.ImageType = Dundas.Charting.WebControl.ChartImageType.Png

        Chart2.AnimationTheme = Dundas.Charting.WebControl.AnimationTheme.EaseInOut
        Chart2.DataBind()
    End Sub

End Class
