' Shows student statistics for a province or a single school as a grid and as a bar chart of male
' and female counts. On first load, Page_Load reads the connection string and codes from Session
' and Application state, fills the category drop-down and the school tree, and stores the
' connection string in lblProvider before calling ShowInfoStudent. Later postbacks from the tree
' or the drop-down write the chosen school code into VSchoolCode or the category code into
' vInfoCode, then call ShowInfoStudent again. ShowInfoStudent reads only these labels, so they
' carry the current selection between requests.
Imports System.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.OleDb

Partial Class InfoStudent
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim xProvider As String = ""
        Dim xSchoolCode As String = ""
        Dim xPVCode As String = ""
        Dim xPVName As String = ""

        If Not Page.IsPostBack Then
            xProvider = CType(Session("PVProvider"), String)
            ' The Application code is the province-level school code; a four-character value here
            ' is what ShowInfoStudent treats as the whole province rather than one school.
            xSchoolCode = CType(Application("PVCode4"), String)
            xPVCode = CType(Application("PVCode"), String)
            xPVName = CType(Session("PVName"), String)
            '---------------------------------------------
            VSchoolCode.Text = xSchoolCode
            VSchoolName.Text = "สารสนเทศนักเรียนจังหวัด" & xPVName + " [" & xSchoolCode & "]"
            ChartHeader.Text = "แผนภูมิจำนวนนักเรียน"
            '---------------------------------------------
            finformation.Items.Clear()
            Dim sqlConn5 As New OleDbConnection(xProvider)
            ' Categories are the A_CODE rows of group '2'; each DataCode becomes a drop-down value
            ' and is later used as the sGroup filter on A_Statistic.
            Dim mySelectQuery5 As String = "SELECT [description],[DataCode] FROM [A_CODE] where [datagroup] = '2' ORDER BY [DataCode]"
            Dim myCommand5 As New OleDbDataAdapter(mySelectQuery5, sqlConn5)
            Dim MyDs5 As New DataSet
            myCommand5.Fill(MyDs5, "information")
            myCommand5.Dispose()

            '==== For sorting
            Dim dv1 As DataView = MyDs5.Tables("information").DefaultView
            ' The list binds to this view, so its item order follows the view's sort on DataCode.
            dv1.Sort = "DataCode asc"
            finformation.DataSource = dv1
            '==== end sorting
            finformation.DataTextField = "description"                '=== Show text
            finformation.DataValueField = "DataCode"                  '=== Hidden Data
            finformation.DataBind()
            MyDs5 = Nothing

            sqlConn5.Close()
            sqlConn5 = Nothing
            ' Category 201 is preselected. If no item has that value, FindByValue gives Nothing,
            ' IndexOf gives -1 and the selection is cleared, yet vInfoCode is still set to 201.
            finformation.SelectedIndex = finformation.Items.IndexOf(finformation.Items.FindByValue("201"))
            vInfoCode.Text = "201"

            ''---------- For Generate School in Province in Tree: Creating connection
            Dim sqlConn As New OleDbConnection(xProvider)
            Dim mySelectQuery As String = "SELECT [sch_id],[sch_name] FROM [A_SchoolInformation] WHERE [sch_id] like ? order by [sch_id]"
            Dim myCommand As New OleDbDataAdapter(mySelectQuery, sqlConn)
            ' OleDb binds parameters by position, so the name is not used. Appending % lists every
            ' school whose sch_id starts with the province code; for example, code 1234 matches
            ' 1234000001.
            myCommand.SelectCommand.Parameters.AddWithValue("@sch_id", xSchoolCode & "%")
            Dim MyDs As New DataSet
            myCommand.Fill(MyDs, "School")

            ' Each school becomes a root node with no children; an empty result leaves the tree
            ' empty.
            If MyDs.Tables(0).Rows.Count > 0 Then
                For Each dr As DataRow In MyDs.Tables(0).Rows
                    Dim nNode As New TreeNode
                    nNode.Text = dr("sch_name").ToString
                    nNode.Value = dr("sch_id").ToString
                    TreeView1.Nodes.Add(nNode)
                Next
            End If

            MyDs = Nothing
            sqlConn.Close()
            sqlConn = Nothing
            ''--------- For Generate School in Province in Tree: End of Segment
            lblProvider.Text = xProvider
            ' The first render shows the province-level figures for category 201.
            ShowInfoStudent()
        Else
            ' On postback the connection string is read again from Session, so ShowInfoStudent
            ' always uses the current session value.
            lblProvider.Text = CType(Session("PVProvider"), String)
        End If
    End Sub

    Protected Sub TreeView1_SelectedNodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.SelectedNodeChanged
        ' A node value is a full sch_id, longer than four characters, so ShowInfoStudent queries
        ' that school directly with no padding.
        VSchoolCode.Text = TreeView1.SelectedNode.Value.ToString
        VSchoolName.Text = "สารสนเทศนักเรียนโรงเรียน" & TreeView1.SelectedNode.Text.ToString
        ChartHeader.Text = "แผนภูมิ" & TreeView1.SelectedNode.Text.ToString
        ShowInfoStudent()
    End Sub

    Protected Sub finformation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles finformation.SelectedIndexChanged
        ' Only the category changes here; VSchoolCode keeps the school or province chosen earlier.
        vInfoCode.Text = finformation.SelectedItem.Value.ToString
        ShowInfoStudent()
    End Sub

    ''' <summary>
    ''' Builds the grid query and the chart query from vInfoCode, VSchoolCode and lblProvider, and
    ''' counts the chart rows first so the chart height can be sized.
    ''' </summary>
    Sub ShowInfoStudent()
        Dim xInfoCode As String
        Dim xSchoolCode As String
        Dim xProvider As String
        Dim xCommandTextDisplay, xCommandTextCount, xOrderByStatement As String
        Dim xAdapter As OleDbDataAdapter
        Dim xCommand As OleDbCommand
        Dim xConnectDisplay As OleDb.OleDbConnection
        Dim xConnectCount As OleDb.OleDbConnection
        Dim xDataSetCount As DataSet
        Dim xRowCount As Integer = 0

        xInfoCode = vInfoCode.Text.ToString
        xSchoolCode = VSchoolCode.Text
        '--- Condition for Single school
        '--ถ้าไม่เลือกโรงเรียนให้ใส่ SCHOOLCODE ประกอบด้วยจังหวัด + XXXXXX
        If xSchoolCode.ToString.Length = 4 Then
            ' A province code is padded to the literal sch_id under which province rows are stored
            ' in A_Statistic; for example, 1234 becomes 1234XXXXXX.
            xSchoolCode = xSchoolCode & "XXXXXX"
        End If
        ' Categories 205 and 207 to 215 sort by NumbS descending. All other listed codes sort by
        ' sCounter, and any unlisted code keeps this default.
        xOrderByStatement = " ORDER BY [sCounter]"
        Select Case xInfoCode
            '--1--
            Case "201"
                xOrderByStatement = " ORDER BY [sCounter]"
                '--2--
            Case "202"
                xOrderByStatement = " ORDER BY [sCounter]"
                '--3--
            Case "203"
                xOrderByStatement = " ORDER BY [sCounter]"
                '--4--
            Case "204"
                xOrderByStatement = " ORDER BY [sCounter]"
                '--5--
            Case "205"
                xOrderByStatement = " ORDER BY [NumbS] DESC"
                '--6--
            Case "206"
                xOrderByStatement = " ORDER BY [sCounter]"
                '--7--
            Case "207"
                xOrderByStatement = " ORDER BY [NumbS] DESC"
                '--8--
            Case "208"
                xOrderByStatement = " ORDER BY [NumbS] DESC"
                '--9--
            Case "209"
                xOrderByStatement = " ORDER BY [NumbS] DESC"
                '--10--
            Case "210"
                xOrderByStatement = " ORDER BY [NumbS] DESC"
                '--11--
            Case "211"
                xOrderByStatement = " ORDER BY [NumbS] DESC"
                '--12--
            Case "212"
                xOrderByStatement = " ORDER BY [NumbS] DESC"
                '--13--
            Case "213"
                xOrderByStatement = " ORDER BY [NumbS] DESC"
                '--14--
            Case "214"
                xOrderByStatement = " ORDER BY [NumbS] DESC"
                '--15--
            Case "215"
                xOrderByStatement = " ORDER BY [NumbS] DESC"
                '--16--
            Case "221"
                xOrderByStatement = " ORDER BY [sCounter]"
                '--17--
            Case "222"
                xOrderByStatement = " ORDER BY [sCounter]"
        End Select
        '--------------------------------------------
        '=== Display Grid
        SqlDataSource1.ConnectionString = lblProvider.Text
        SqlDataSource1.ProviderName = "System.Data.OleDb"
        ' The ORDER BY text is always one of the fixed strings above. The two ? marks are filled
        ' by position, sGroup first and then sch_id, so the parameters must be added in that
        ' order.
        SqlDataSource1.SelectCommand = "SELECT [sDescription], [NumbM], [NumbF], [NumbS], [sch_id], [sGroup], [sCode] " & _
                                        "FROM [A_Statistic]" & _
                                      " WHERE ([sGroup] = ?) " & _
                                          "and ([sch_id] = ? ) " & _
                                          xOrderByStatement
        ' Clearing is needed because this method runs on every selection; without it, each call
        ' would append another pair of parameters.
        SqlDataSource1.SelectParameters.Clear()
        SqlDataSource1.SelectParameters.Add("sGroup", xInfoCode)
        SqlDataSource1.SelectParameters.Add("sch_id", xSchoolCode)
        ' These settings index columns 0 to 3 directly, so the grid must define at least four
        ' columns.
        GridView1.Columns(0).ItemStyle.HorizontalAlign = HorizontalAlign.Left
        GridView1.Columns(1).ItemStyle.HorizontalAlign = HorizontalAlign.Right
        GridView1.Columns(1).ItemStyle.Width = 55
        GridView1.Columns(2).ItemStyle.HorizontalAlign = HorizontalAlign.Right
        GridView1.Columns(2).ItemStyle.Width = 55
        GridView1.Columns(3).ItemStyle.HorizontalAlign = HorizontalAlign.Right
        GridView1.Columns(3).ItemStyle.Width = 55
        '--------------------------------------------
        '--- For grouping students in each group should not be more than 50 people for graphic presentation
        xProvider = lblProvider.Text
        xConnectCount = New OleDb.OleDbConnection(xProvider)
        ' The count uses the same group, school and xStatus filter as the chart query, so it
        ' equals the number of rows the chart can receive before its TOP 50 limit.
        xCommandTextCount = "SELECT count([sCandidate]) as [nCount] FROM [A_Statistic] WHERE ([sGroup] = ?" & _
                                                                         ") and ([sch_id] = ?" & _
                                                                         " ) " & _
                                                                         "and ([xStatus] in ('1','3'))"
        xAdapter = New OleDbDataAdapter(xCommandTextCount, xConnectCount)
        xAdapter.SelectCommand.Parameters.AddWithValue("@sGroup", xInfoCode)
        xAdapter.SelectCommand.Parameters.AddWithValue("@sch_id", xSchoolCode)
        xDataSetCount = New DataSet
        xAdapter.Fill(xDataSetCount, "myBuff")
        ' COUNT always returns exactly one row, so Rows(0) exists even when no statistic matches,
        ' in which case the count is 0.
        xRowCount = CType(xDataSetCount.Tables("myBuff").Rows(0).Item("nCount"), Integer)
        xDataSetCount = Nothing
        xConnectCount.Close()
        xConnectCount = Nothing
        '------------------------------------------------
        If xRowCount > 50 Then
            ' The cap mirrors the TOP 50 in the chart query, so the height below is never sized
            ' for rows the chart will not show.
            xRowCount = 50
        End If
        xCommandTextDisplay = "SELECT TOP 50 [sCandidate], [NumbM], [NumbF] FROM [A_Statistic] WHERE ([sGroup] = ?" & _
                                                                         ") and ([sch_id] = ?" & _
                                                                         " ) " & _
                                                                         "and ([xStatus] in ('1','3')) " & _
                                                                         xOrderByStatement

        xConnectDisplay = New OleDbConnection(lblProvider.Text)
        xCommand = New OleDbCommand(xCommandTextDisplay, xConnectDisplay)
        xCommand.Parameters.AddWithValue("@sGroup", xInfoCode)
        xCommand.Parameters.AddWithValue("@sch_id", xSchoolCode)
        ' The chart receives the command itself rather than a filled table; its parameters are
        ' added in the same order as the ? marks.
        Chart1.DataSource = xCommand

        ' Series1 plots NumbM and Series2 plots NumbF against the sCandidate labels; the legend
        ' texts below are the Thai words for male and female.
        Chart1.Series("Series1").ValueMemberX = "sCandidate"
        Chart1.Series("Series1").ValueMembersY = "NumbM"
        Chart1.Series("Series2").ValueMemberX = "sCandidate"
        Chart1.Series("Series2").ValueMembersY = "NumbF"
        Chart1.Series("Series1").LegendText = "ชาย"
        Chart1.Series("Series2").LegendText = "หญิง"
        ' The chart grows by 40 pixels per row above 12 rows. For example, 30 rows give 1200
        ' pixels, and the cap of 50 gives at most 2000. Twelve rows or fewer use a fixed 500
        ' pixels.
        If xRowCount > 12 Then
            Chart1.Height = xRowCount * 40
        Else
            Chart1.Height = 500
        End If

        Chart1.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Chart1.AnimationTheme = CType(1, Dundas.Charting.WebControl.AnimationTheme)
    End Sub

End Class
