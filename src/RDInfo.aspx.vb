' Shows student result statistics for a region code or for one school picked from a tree. The
' first load fills the finformation list from A_CODE and sets the group to 310. It also adds a
' tree node for each school whose sch_id starts with PVCode4, then calls ShowInfoStudent. Picking
' a node or a list entry rewrites VSchoolCode or vInfoCode and calls ShowInfoStudent again. These
' labels and lblProvider hold the state it reads.
Imports System.Data.OleDb
Imports System.Data
Imports System.Web.UI.WebControls


Partial Class InfoGPA
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Runs on every request, but all setup is inside the first-load branch below. Postbacks rely
    ''' on VSchoolCode and vInfoCode keeping their values in view state, and fill lblProvider
    ''' again from the session, because ShowInfoStudent reads those labels.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim vProvider As String = ""
        Dim vCode4 As String = ""
        Dim vProvinceCode As String = ""
        Dim vProvinceName As String = ""

        If Not Page.IsPostBack Then

            vProvider = Session("PVProvider")
            vCode4 = Application("PVCode4")
            vProvinceCode = Application("PVCode")
            vProvinceName = Session("PVName")


            VSchoolCode.Text = vCode4
            VSchoolName.Text = "สารสนเทศผลการเรียนนักเรียนจังหวัด" & vProvinceName & " [" & vCode4 & "]"
            ChartHeader.Text = "แผนภูมิจำนวนผลการเรียนนักเรียน"

            finformation.Items.Clear()
            Dim myCodeConnection As New OleDbConnection(vProvider)
            ' DataCode is compared as text, character by character, so '315' passes the < '320'
            ' filter and '330' does not.
            Dim vQueryCodeTxt As String = "SELECT [description],[DataCode] FROM [A_CODE] where [datagroup] = '3' and [DataCode] < '320' ORDER BY [DataCode]"
            Dim CodeAdapter As New OleDbDataAdapter(vQueryCodeTxt, myCodeConnection)
            Dim ds As New DataSet

            CodeAdapter.Fill(ds, "information")
            CodeAdapter.Dispose()

            Dim dv As DataView
            dv = ds.Tables("information").DefaultView

            dv.Sort = "DataCode" & " asc"

            finformation.DataSource = dv

            finformation.DataTextField = "description"
            finformation.DataValueField = "DataCode"

            finformation.DataBind()

            ds = Nothing

            myCodeConnection.Close()
            myCodeConnection = Nothing


            ' If no item has value 310, FindByValue returns Nothing and IndexOf gives -1, so the
            ' list is left with no selection.
            finformation.SelectedIndex = finformation.Items.IndexOf(finformation.Items.FindByValue("310"))



            ' The group label is set on its own, so ShowInfoStudent filters on 310 even when the
            ' list holds no such item.
            vInfoCode.Text = "310"

            'เพิ่ม Tree View

            Dim myConnection As New OleDbConnection(vProvider)
            Dim SelectSQL As String = "SELECT [sch_id],[sch_name] FROM [A_SchoolInformation] WHERE [sch_id] like ? order by [sch_id]"
            Dim oda As New OleDbDataAdapter(SelectSQL, myConnection)
            ' The trailing % makes LIKE match every sch_id that begins with the code; for example,
            ' code 5001 matches 5001123456.
            oda.SelectCommand.Parameters.AddWithValue("?", vCode4 & "%")
            Dim dss As New DataSet()

            oda.Fill(dss, "School")


            If dss.Tables(0).Rows.Count > 0 Then
                For Each row As DataRow In dss.Tables(0).Rows
                    Dim tn As New TreeNode()
                    tn.Text = row("sch_name").ToString()
                    tn.Value = row("sch_id").ToString()
                    TreeView1.Nodes.Add(tn)
                Next
            End If

            dss = Nothing
            myConnection.Close()
            myConnection = Nothing


            ' Keeps the connection string on the page for ShowInfoStudent. The label keeps no view
            ' state, so postbacks fill it again below.
            lblProvider.Text = vProvider
            Call ShowInfoStudent()

        Else
            lblProvider.Text = Session("PVProvider")
        End If


    End Sub


    ''' <summary>
    ''' Picking a school replaces the region code with that school's sch_id and retitles the page
    ''' and chart before redrawing.
    ''' </summary>
    Protected Sub TreeView1_SelectedNodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.SelectedNodeChanged

        VSchoolCode.Text = TreeView1.SelectedNode.Value.ToString()
        VSchoolName.Text = "สารสนเทศผลการเรียนนักเรียนโรงเรียน" & TreeView1.SelectedNode.Text.ToString()
        ChartHeader.Text = "แผนภูมิผลการเรียน" & TreeView1.SelectedNode.Text.ToString()
        Call ShowInfoStudent()

    End Sub

    Protected Sub finformation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles finformation.SelectedIndexChanged
        vInfoCode.Text = finformation.SelectedItem.Value.ToString
        Call ShowInfoStudent()
    End Sub


    ''' <summary>
    ''' Rebuilds both the grid's query and the chart's query from the current labels on every call,
    ''' so the handlers only need to update the labels first.
    ''' </summary>
    Sub ShowInfoStudent()

        '************************************Student*****************************
        'Sheet S.1 Student

        Dim vGroup As String = vInfoCode.Text.ToString
        Dim vCenter As String = VSchoolCode.Text


        ' A four-character region code is widened with 'XXXXXX', so 5001 becomes 5001XXXXXX. A
        ' longer school id from the tree is used unchanged.
        If vCenter.ToString.Length = 4 Then vCenter = vCenter & "XXXXXX"

        Dim vOrder As String = " ORDER BY [sCounter]"


        ' Page_Load refills lblProvider on postbacks and runs before the tree and list change
        ' events, so the connection string is present here.
        SqlDataSource1.ConnectionString = lblProvider.Text
        SqlDataSource1.ProviderName = "System.Data.OleDb"
        SqlDataSource1.SelectCommand = "SELECT [sDescription], [NumbM], [NumbF], [NumbS], [sch_id], [sGroup], [sCode] FROM [A_Statistic] WHERE ([sGroup] = ?) and ([sch_id] = ? ) and ([sCode] <> 'X.XX') " & vOrder
        ' Clearing first keeps exactly two parameters, added in the order of the two ? markers,
        ' since OleDb binds by position rather than by name.
        SqlDataSource1.SelectParameters.Clear()
        SqlDataSource1.SelectParameters.Add("sGroup", vGroup)
        SqlDataSource1.SelectParameters.Add("sch_id", vCenter)
        For Each vParam As Parameter In SqlDataSource1.SelectParameters
            ' An empty label value is then sent as an empty string, not as DBNull.
            vParam.ConvertEmptyStringToNull = False
        Next


        GridView1.Columns(0).ItemStyle.HorizontalAlign = HorizontalAlign.Left


        GridView1.Columns(1).ItemStyle.HorizontalAlign = HorizontalAlign.Right
        GridView1.Columns(1).ItemStyle.Width = 55


        GridView1.Columns(2).ItemStyle.HorizontalAlign = HorizontalAlign.Right
        GridView1.Columns(2).ItemStyle.Width = 55

        GridView1.Columns(3).ItemStyle.HorizontalAlign = HorizontalAlign.Right
        GridView1.Columns(3).ItemStyle.Width = 55


        ' The chart query differs from the grid's: it keeps at most 50 rows, only those with
        ' xStatus 1 or 3, and reads just NumbM and NumbF.
        Dim vQuery1Txt As String = "SELECT TOP 50 [sDescription], [NumbM], [NumbF] FROM [A_Statistic] WHERE ([sGroup] = ?) and ([sch_id] = ? ) and ([xStatus] in ('1','3')) and ([sCode] <> 'X.XX') " & vOrder

        Dim myChartConnection As New OleDbConnection(lblProvider.Text)
        Dim ChartCommand As New OleDbCommand(vQuery1Txt, myChartConnection)
        ChartCommand.Parameters.AddWithValue("?", vGroup)
        ChartCommand.Parameters.AddWithValue("?", vCenter)

        ' Both series share sDescription as X, so each row yields a NumbM point and a NumbF point
        ' at the same category.
        Chart1.DataSource = ChartCommand
        Chart1.Series.Item("Series1").ValueMemberX = "sDescription"
        Chart1.Series.Item("Series1").ValueMembersY = "NumbM"

        Chart1.Series.Item("Series2").ValueMemberX = "sDescription"
        Chart1.Series.Item("Series2").ValueMembersY = "NumbF"

        Chart1.Series.Item("Series1").LegendText = "ชาย"
        Chart1.Series.Item("Series2").LegendText = "หญิง"

        Chart1.Height = 450

        Chart1.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Chart1.AnimationTheme = CType(1, Dundas.Charting.WebControl.AnimationTheme)

        '**********************************************************************************


    End Sub


End Class
