' Lists the schools whose id starts with an application-level code in a tree, then fills a grid
' with per-subject grade counts for the school and grade level the user picks. Page_Load builds
' the tree once and sets the two labels that carry the choices between postbacks: LblMo defaults
' to "6" and lblSchool to the "?" sentinel. Each selection handler writes its value into its label
' and calls ShowListSubject. ShowListSubject reads both labels, does nothing until a school has
' been picked, and then points SqlDataSource1 at the matching rows.
Imports System.Data
Imports System.Data.OleDb
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebParts
Imports System.Web.UI.HtmlControls


Partial Public Class ListSubject
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs its work only on the first request, so on postbacks the tree and labels are not rebuilt
    ''' and the handlers rely on their retained contents.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ProviderString As String = ""
        Dim VCode As String = ""
        Dim VCode0 As String = ""
        Dim VSchoolNameStr As String = ""
        If Not Page.IsPostBack Then
            ProviderString = Session.Item("PVProvider")
            VCode = Application.Item("PVCode4")
            VCode0 = Application.Item("PVCode")
            VSchoolNameStr = Session.Item("PVName")
            VSchoolCode.Text = VCode
            VSchoolName.Text = "ผลการเรียนรายวิชานักเรียนจังหวัด" + VSchoolNameStr + " [เลือกระดับชั้นและโรงเรียนที่ต้องการตรวจสอบ]"
            Dim MyConnection As OleDbConnection = New OleDbConnection(ProviderString)
            ' The single ? is a positional OleDb placeholder, so the "@sch_id" name given below is
            ' not used for matching. Only the order in which parameters are added binds them.
            Dim mySelectQuery As String = "SELECT [sch_id],[sch_name] FROM [A_SchoolInformation] WHERE [sch_id] like ? order by [sch_id]"
            Dim myCommand As OleDbDataAdapter = New OleDbDataAdapter(mySelectQuery, MyConnection)
            ' Appending % makes this a prefix match; for example, a code of "12" selects every
            ' school id beginning with "12", in id order.
            myCommand.SelectCommand.Parameters.AddWithValue("@sch_id", VCode & "%")
            Dim DS As DataSet = New DataSet()
            ' Fill opens the connection itself when it is closed, so no explicit Open is needed
            ' before this call.
            myCommand.Fill(DS, "School")
            ' With no matching rows the tree stays empty. The selected-node handler can then never
            ' fire, and the grid stays unbound.
            If DS.Tables(0).Rows.Count > 0 Then
                For Each DRItem As DataRow In DS.Tables(0).Rows
                    Dim Node As TreeNode = New TreeNode
                    Node.Text = DRItem("sch_name").ToString
                    Node.Value = DRItem("sch_id").ToString
                    TreeView1.Nodes.Add(Node)
                Next
            End If
            ' Clean up objects
            DS = Nothing
            MyConnection.Close()
            MyConnection = Nothing
            ' The level starts at 6, and "?" marks that no school has been chosen yet;
            ' ShowListSubject tests for exactly this value.
            LblMo.Text = "6"
            lblSchool.Text = "?"
        End If
    End Sub

    'เมื่อเลือกโรงเรียน
    Protected Sub TreeView1_SelectedNodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.SelectedNodeChanged
        ' The node value is the sch_id, kept in the label so a later level change can reuse it
        ' without reselecting the school.
        lblSchool.Text = TreeView1.SelectedNode.Value.ToString
        ShowListSubject()
    End Sub
    'เมื่อเลือกระดับชั้น
    Protected Sub BtnSelectMO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSelectMO.SelectedIndexChanged
        ' If no school has been chosen yet, this only records the level, because ShowListSubject
        ' returns while lblSchool is "?".
        LblMo.Text = BtnSelectMO.SelectedItem.Value()
        ShowListSubject()
    End Sub

    Sub ShowListSubject()
        ' Skips all binding and grid styling until a real school id has replaced the sentinel.
        If lblSchool.Text <> "?" Then   'เลือกแล้ว
            Dim VMorPCode As String = LblMo.Text.ToString
            Dim VSchCode As String = lblSchool.Text.ToString
            Dim SQLString As String = ""
            Dim SQLWhere As String = ""
            'กำหนดชื่อหัวรายงาน -----------------
            VSchoolName.Text = "ผลการเรียนรายวิชานักเรียนชั้นมัธยมศึกษาปีที่ " & VMorPCode & "  โรงเรียน" & TreeView1.SelectedNode.Text.ToString & " " & Session.Item("PVName")
            ' The OleDb provider name makes SqlDataSource1 send the ? markers positionally, so the
            ' two parameters must be added in WHERE order: SCH_ID first, then xMO.
            SqlDataSource1.ConnectionString = CStr(Session.Item("PVProvider"))
            SqlDataSource1.ProviderName = "System.Data.OleDb"
            ' GradeT sums the fourteen count columns per row; counts of 2, 5 and 1 with all others
            ' 0 give 8. The LEFT JOIN on both Code and SCH_ID keeps count rows that have no
            ' subject record, leaving Titles, Types and Credits empty.
            SQLString = "SELECT A_TRANSCOUNT.Code, A_SUBJECTS.Titles, A_SUBJECTS.Types, A_SUBJECTS.Credits, A_TRANSCOUNT.Grade0, A_TRANSCOUNT.Grade1, A_TRANSCOUNT.Grade15, A_TRANSCOUNT.Grade2, A_TRANSCOUNT.Grade25, A_TRANSCOUNT.Grade3, A_TRANSCOUNT.Grade35, A_TRANSCOUNT.Grade4, A_TRANSCOUNT.Grade5, A_TRANSCOUNT.Grade6, A_TRANSCOUNT.Grade7, A_TRANSCOUNT.Grade8, A_TRANSCOUNT.Grade9, A_TRANSCOUNT.GradeX,A_TRANSCOUNT.Grade0+ A_TRANSCOUNT.Grade1+ A_TRANSCOUNT.Grade15+ A_TRANSCOUNT.Grade2+ A_TRANSCOUNT.Grade25+ A_TRANSCOUNT.Grade3+A_TRANSCOUNT.Grade35+A_TRANSCOUNT.Grade4+ A_TRANSCOUNT.Grade5+ A_TRANSCOUNT.Grade6+ A_TRANSCOUNT.Grade7+ A_TRANSCOUNT.Grade8+A_TRANSCOUNT.Grade9+ A_TRANSCOUNT.GradeX as GradeT,A_TRANSCOUNT.SCH_ID,A_TRANSCOUNT.xMO,A_TRANSCOUNT.tCounter FROM A_TRANSCOUNT LEFT JOIN A_SUBJECTS ON (A_TRANSCOUNT.Code = A_SUBJECTS.Code) AND (A_TRANSCOUNT.SCH_ID = A_SUBJECTS.SCH_ID) WHERE(((A_TRANSCOUNT.SCH_ID) = ?) And ((A_TRANSCOUNT.xMO) = ?)) ORDER BY A_TRANSCOUNT.SCH_ID, A_SUBJECTS.SubjCode"
            SqlDataSource1.SelectCommand = SQLString
            ' Removes any parameters already on the data source so only the two below are bound,
            ' in the required order.
            SqlDataSource1.SelectParameters.Clear()
            Dim SchParam As Parameter = New Parameter("SCH_ID", TypeCode.String, VSchCode)
            ' Keeps an empty id as an empty string rather than NULL, so the equality test compares
            ' against '' instead of matching nothing through NULL.
            SchParam.ConvertEmptyStringToNull = False
            SqlDataSource1.SelectParameters.Add(SchParam)
            Dim MoParam As Parameter = New Parameter("xMO", TypeCode.String, VMorPCode)
            MoParam.ConvertEmptyStringToNull = False
            SqlDataSource1.SelectParameters.Add(MoParam)
            ' These indexes follow the grid's column order as declared. Columns 5 to 18 get narrow
            ' widths, while column 19 is wider and bold.
            GridView1.Columns(1).ItemStyle.Font.Bold = True
            GridView1.Columns(2).ItemStyle.HorizontalAlign = HorizontalAlign.Left
            GridView1.Columns(5).ItemStyle.Width = 30
            GridView1.Columns(6).ItemStyle.Width = 30
            GridView1.Columns(7).ItemStyle.Width = 30
            GridView1.Columns(8).ItemStyle.Width = 30
            GridView1.Columns(9).ItemStyle.Width = 30
            GridView1.Columns(10).ItemStyle.Width = 30
            GridView1.Columns(11).ItemStyle.Width = 30
            GridView1.Columns(12).ItemStyle.Width = 30
            GridView1.Columns(13).ItemStyle.Width = 30
            GridView1.Columns(14).ItemStyle.Width = 30
            GridView1.Columns(15).ItemStyle.Width = 30
            GridView1.Columns(16).ItemStyle.Width = 30
            GridView1.Columns(17).ItemStyle.Width = 30
            GridView1.Columns(18).ItemStyle.Width = 30
            GridView1.Columns(19).ItemStyle.Width = 40

            ' Right-aligns the same numeric columns so the counts line up by digit.
            GridView1.Columns(5).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(6).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(7).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(8).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(9).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(10).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(11).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(12).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(13).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(14).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(15).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(16).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(17).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(18).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(19).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(19).ItemStyle.Font.Bold = True

        End If
    End Sub


End Class
