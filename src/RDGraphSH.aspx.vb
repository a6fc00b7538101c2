' Draws two charts of NumbS per sCandidate from A_Statistic for the application's PVCode4 code
' with 'XXXXXX' appended: one for sgroup '101' and one for '201'. Only rows with xstatus '3' and
' NumbS above zero are kept, ordered by scode. Both commands share one connection. Each chart gets
' its source, column mapping, PNG output and animation theme before DataBind reads the rows.
Imports System.Data.OleDb


Partial Class GraphInfo0
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim Query1Txt As String = "SELECT [sCandidate],[NumbM],[NumbF],[NumbS] FROM [A_Statistic] where ([sch_id] = ?) and ([sgroup] = '101') and ([xstatus] = '3') and ([NumbS] > 0 )order by [scode]"
        Dim Query2Txt As String = "SELECT [sCandidate],[NumbM],[NumbF],[NumbS] FROM [A_Statistic] where ([sch_id] = ?) and ([sgroup] = '201') and ([xstatus] = '3') and ([NumbS] > 0 )order by [scode]"

        Dim myConnection As New OleDbConnection(Application("RDProvider"))
        Dim Command1 As New OleDbCommand(Query1Txt, myConnection)
        ' OleDb binds parameters by position, so the "?" name is ignored and this value fills the
        ' query's single marker.
        Command1.Parameters.AddWithValue("?", CStr(Application("PVCode4")) & "XXXXXX")

        Chart1.DataSource = Command1

        Chart1.Series.Item("Series1").ValueMemberX = "sCandidate"
        Chart1.Series.Item("Series1").ValueMembersY = "NumbS"

        Chart1.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Chart1.AnimationTheme = CType(3, Dundas.Charting.WebControl.AnimationTheme)
        Chart1.DataBind()

        Dim Command2 As New OleDbCommand(Query2Txt, myConnection)
        Command2.Parameters.AddWithValue("?", CStr(Application("PVCode4")) & "XXXXXX")

        Chart2.DataSource = Command2

        Chart2.Series.Item("Series1").ValueMemberX = "sCandidate"
        Chart2.Series.Item("Series1").ValueMembersY = "NumbS"

        Chart2.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Chart2.AnimationTheme = CType(3, Dundas.Charting.WebControl.AnimationTheme)
        Chart2.DataBind()

    End Sub


End Class
