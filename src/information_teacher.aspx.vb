' Shows teacher statistics for a province or for one of its schools, as a grid and a bar chart. On
' first load it fills the category dropdown from A_CODE, preselects code 101, builds a tree of the
' province's schools and renders the province-wide view. Choosing a school node or a category
' stores the choice in the VSchoolCode or vInfoCode labels, then calls ShowInfoTeacher again.
' ShowInfoTeacher reads only those two labels and the PVProvider session connection string, so the
' labels carry the current selection across postbacks.
Option Strict On
Option Explicit On

Imports System.Web.Configuration
Imports System.Data
Imports System.Data.OleDb

Imports Dundas.Charting.WebControl

Partial Class InfoTeacher
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The dropdown and tree are built only on the first request, and later postbacks rely on
        ' those controls keeping their items.
        If Not Page.IsPostBack Then
            Dim dvInfo As DataView

            Dim strConnw As String = ""
            Dim PVCode As String = ""
            Dim PVCode4 As String = ""
            Dim PVName As String = ""
            Dim strSQLw As String

            strConnw = CType(Session("PVProvider"), String)

            PVCode4 = CType(Application("PVCode4"), String)
            PVCode = CType(Application("PVCode"), String)

            PVName = CType(Session("PVName"), String)

            ' VSchoolCode starts as the 4-character province code, which ShowInfoTeacher treats as
            ' the province-wide view.
            VSchoolCode.Text = PVCode4
            VSchoolName.Text = "สารสนเทศบุคลากรครูจังหวัด" & PVName & " [" & PVCode4 & "]"
            ChartHeader.Text = "แผนภูมิจำนวนบุคลากรครู"

            finformation.Items.Clear()
            Dim objConTitle2 As OleDbConnection = New OleDbConnection(strConnw)

            strSQLw = "SELECT [description],[DataCode] FROM [A_CODE] where [datagroup] = '1' ORDER BY [DataCode]"

            Dim objCmdTitle2 As OleDbDataAdapter = New OleDbDataAdapter(strSQLw, objConTitle2)
            Dim objTitle2 As New DataSet
            objCmdTitle2.Fill(objTitle2, "information")
            objCmdTitle2.Dispose()
            dvInfo = objTitle2.Tables("information").DefaultView
            dvInfo.Sort = "DataCode asc"

            Me.finformation.DataSource = dvInfo
            Me.finformation.DataTextField = "description"
            Me.finformation.DataValueField = "DataCode"
            Me.finformation.DataBind()

            objTitle2 = Nothing
            objConTitle2.Close()
            objConTitle2 = Nothing

            ' If no item has value 101, FindByValue returns Nothing and IndexOf gives -1, which
            ' clears the selection, but vInfoCode is still set to 101.
            Me.finformation.SelectedIndex = Me.finformation.Items.IndexOf(Me.finformation.Items.FindByValue("101"))
            vInfoCode.Text = "101"

            Dim objConnection = New OleDbConnection(strConnw)

            Dim strSQL = "SELECT [sch_id],[sch_name] FROM [A_SchoolInformation] WHERE [sch_id] like ? order by [sch_id]"
            Dim objCommand = New OleDbDataAdapter(strSQL, objConnection)
            ' This is a prefix match, so a province code of "1234" becomes "1234%" and matches
            ' every sch_id that begins with those four characters.
            objCommand.SelectCommand.Parameters.AddWithValue("sch_id", PVCode4 & "%")
            Dim objDataSet = New DataSet
            objCommand.Fill(objDataSet, "School")

            If objDataSet.Tables(0).Rows.Count > 0 Then
                For Each dr As DataRow In objDataSet.Tables(0).Rows
                    Dim treeNode As New TreeNode()
                    treeNode.Text = dr("sch_name").ToString()
                    treeNode.Value = dr("sch_id").ToString()
                    Me.TreeView1.Nodes.Add(treeNode)
                Next
            End If
            objDataSet = Nothing
            objConnection.Close()
            objConnection = Nothing
            ShowInfoTeacher()

        End If

    End Sub
    Protected Sub TreeView1_SelectedNodeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TreeView1.SelectedNodeChanged
        ' Replacing the province code with the node's sch_id makes ShowInfoTeacher query that
        ' school's rows instead of the province totals.
        VSchoolCode.Text = TreeView1.SelectedNode.Value.ToString
        VSchoolName.Text = "สารสนเทศบุคลากรครูโรงเรียน" & TreeView1.SelectedNode.Text.ToString
        ChartHeader.Text = "แผนภูมิ" & TreeView1.SelectedNode.Text.ToString

        ShowInfoTeacher()

    End Sub

    Protected Sub finformation_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles finformation.SelectedIndexChanged
        vInfoCode.Text = finformation.SelectedItem.Value.ToString
        ShowInfoTeacher()

    End Sub
    Sub ShowInfoTeacher()
        Dim DataAdapter2 As OleDbDataAdapter
        Dim cnStr, sSQL As String
        Dim cnObj As OleDbConnection
        Dim dsObj As DataSet
        Dim nCnt As Integer

        ' This local shadows the label of the same name, so Me is needed to read the label.
        Dim vInfoCode As String = Me.vInfoCode.Text.ToString
        Dim schoolCode As String = VSchoolCode.Text

        ' A 4-character code is padded, so "1234" becomes "1234XXXXXX", and province-level rows
        ' are looked up under that sch_id.
        If schoolCode.ToString.Length = 4 Then
            schoolCode = schoolCode & "XXXXXX"
        End If

        SqlDataSource1.ConnectionString = CType(Session("PVProvider"), String)
        SqlDataSource1.ProviderName = "System.Data.OleDb"

        ' แสดงสารสนเทศรวม กรณีเป็นข้อมูลกลุ่ม 1-114
        SqlDataSource1.SelectCommand = "SELECT [sDescription], [NumbM], [NumbF], [NumbS], [sch_id], [sGroup], [sCode] FROM [A_Statistic]" & _
        " WHERE ([sGroup] = ?) and ([sch_id] = ? )" & _
        " ORDER BY [sCounter]"
        ' ShowInfoTeacher runs again on every selection, so stale parameters must be cleared
        ' first. OleDb binds the ? markers by position, which means sGroup must be added before
        ' sch_id.
        SqlDataSource1.SelectParameters.Clear()
        SqlDataSource1.SelectParameters.Add("sGroup", vInfoCode)
        SqlDataSource1.SelectParameters.Add("sch_id", schoolCode)

        ' Column 0 is left-aligned, and columns 1 to 3 are right-aligned with a fixed width of 55.
        GridView1.Columns(0).ItemStyle.HorizontalAlign = HorizontalAlign.Left
        GridView1.Columns(1).ItemStyle.HorizontalAlign = HorizontalAlign.Right
        GridView1.Columns(1).ItemStyle.Width = 55
        GridView1.Columns(2).ItemStyle.HorizontalAlign = HorizontalAlign.Right
        GridView1.Columns(2).ItemStyle.Width = 55
        GridView1.Columns(3).ItemStyle.HorizontalAlign = HorizontalAlign.Right
        GridView1.Columns(3).ItemStyle.Width = 55

        ' =======================================================================
        cnStr = CType(Session("PVProvider"), String)

        cnObj = New OleDbConnection(cnStr)
        ' This count uses the same filter as the chart query below (xStatus 1 or 3), so it equals
        ' the number of bars drawn and is used only to size the chart.
        sSQL = "SELECT count([sCandidate]) as [nCount] FROM [A_Statistic] WHERE" & _
        " ([sGroup] = ?) and ([sch_id] = ? )" & _
        " and ([xStatus] in ('1','3'))"
        DataAdapter2 = New OleDbDataAdapter(sSQL, cnObj)
        DataAdapter2.SelectCommand.Parameters.AddWithValue("sGroup", vInfoCode)
        DataAdapter2.SelectCommand.Parameters.AddWithValue("sch_id", schoolCode)
        dsObj = New DataSet
        DataAdapter2.Fill(dsObj, "myBuff")

        ' COUNT always returns exactly one row, even when nothing matches, so Rows(0) exists and
        ' nCnt is 0 in that case.
        nCnt = CType(dsObj.Tables("myBuff").Rows(0).Item("nCount"), Integer)

        dsObj = Nothing
        cnObj.Close()
        cnObj = Nothing

        Dim strSQL2 As String = "SELECT [sCandidate], [NumbM], [NumbF] FROM [A_Statistic]" & _
        " WHERE ([sGroup] = ?) and ([sch_id] = ? )" & _
        " and ([xStatus] in ('1','3'))" & " ORDER BY [sCounter] DESC"

        Dim objConnection As OleDbConnection = New OleDbConnection(CType(Session("PVProvider"), String))
        Dim objCommand As OleDbCommand = New OleDbCommand(strSQL2, objConnection)
        objCommand.Parameters.AddWithValue("sGroup", vInfoCode)
        objCommand.Parameters.AddWithValue("sch_id", schoolCode)
        ' The chart reads the command's rows when it binds. Each row gives one category on X, with
        ' men in Series1 and women in Series2.
        Chart1.DataSource = objCommand
        Chart1.Series("Series1").ValueMemberX = "sCandidate"
        Chart1.Series("Series1").ValueMembersY = "NumbM"
        Chart1.Series("Series2").ValueMemberX = "sCandidate"
        Chart1.Series("Series2").ValueMembersY = "NumbF"
        Chart1.Series("Series1").LegendText = "ชาย"
        Chart1.Series("Series2").LegendText = "หญิง"

        ' Above 12 bars the chart grows by 40 pixels per bar, so 20 rows give 800. At 12 or fewer
        ' it stays at 500, just above 12 × 40 = 480.
        If nCnt > 12 Then
            Chart1.Height = nCnt * 40
        Else
            Chart1.Height = 500
        End If
        Chart1.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Chart1.AnimationTheme = Dundas.Charting.WebControl.AnimationTheme.Random

    End Sub
End Class
