Imports System
Imports System.Data.OleDb
Imports System.Data
Imports System.IO
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class InfoSchool
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Fixed coordinate pair. Button1_Click always uses it as the map origin, and Page_Load uses it
    ''' as the province-centre fallback when the information database has no row for the code.
    ''' </summary>
    Public ObecLatitude As String = "13.765402"
    Public ObecLongitude As String = "100.509187"

    ''' <summary>
    ''' On the first request this shows the province heading, the four statistic grids keyed to the
    ''' province, the school tree, the picture and the coordinates. A postback only restores
    ''' lblProvider, which TreeView1_SelectedNodeChanged reads as its connection string.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim myProvider, myCode, myCode4, myName As String
        Dim myPath, myPassword, myConnect As String


        myProvider = ""
        myCode4 = ""
        myCode = ""
        myName = ""
        If Not Page.IsPostBack Then

            ' ********************************** จังหวัด
            myProvider = Session("PVProvider")
            ' The codes come from application state, so every session sees the same PVCode4. The
            ' connection string and the name come from the user's session.
            myCode4 = Application("PVCode4")
            myCode = Application("PVCode")
            myName = Session("PVName")

            ' The heading shows the province name with its code in brackets.
            ' TreeView1_SelectedNodeChanged replaces it with the school heading.
            VSchoolName.Text = "จังหวัด" & myName & " [" & myCode4 & "]"

            SqlDataSource1.ConnectionString = myProvider
            SqlDataSource1.ProviderName = "System.Data.OleDb"
            ' The `?` is a positional OleDb placeholder, so the single entry added to
            ' SelectParameters binds by position, not by its name. Group 101 rows come back in
            ' sCounter order.
            SqlDataSource1.SelectCommand = "SELECT [sDescription], [NumbM], [NumbF], [NumbS] FROM [A_Statistic] WHERE ([sGroup] = '101') and ([sch_id] = ? ) ORDER BY [sCounter]"
            SqlDataSource1.SelectParameters.Clear()
            ' The key is the province code padded with six X characters, so a code of 1234 queries
            ' sch_id 1234XXXXXX. This province-level key differs from the school ids listed in the
            ' tree, which replace it once a school is selected.
            SqlDataSource1.SelectParameters.Add("sch_id", myCode4 & "XXXXXX")

            ' Column indices must line up with the grid columns declared for the page and with the
            ' SELECT field order. The text column is left-aligned and the three count columns are
            ' right-aligned at 55 pixels.
            GridView1.Columns(0).ItemStyle.HorizontalAlign = HorizontalAlign.Left

            GridView1.Columns(1).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(1).ItemStyle.Width = 55
            GridView1.Columns(2).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(2).ItemStyle.Width = 55
            GridView1.Columns(3).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView1.Columns(3).ItemStyle.Width = 55


            SqlDataSource2.ConnectionString = myProvider
            SqlDataSource2.ProviderName = "System.Data.OleDb"

            ' Group 201 is limited to sCode values 1 to 6 plus X and T. This grid has one more
            ' numeric column, NM10, so it styles indices 1 to 4.
            SqlDataSource2.SelectCommand = "SELECT [sDescription], [NM10],[NumbM], [NumbF], [NumbS] FROM [A_Statistic] WHERE ([sGroup] = '201') and ([sch_id] = ? ) and ([sCode] in ('1','2','3','4','5','6','X','T')) ORDER BY [sCounter]"
            SqlDataSource2.SelectParameters.Clear()
            SqlDataSource2.SelectParameters.Add("sch_id", myCode4 & "XXXXXX")

            GridView2.Columns(0).ItemStyle.HorizontalAlign = HorizontalAlign.Left

            GridView2.Columns(1).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView2.Columns(1).ItemStyle.Width = 55

            GridView2.Columns(2).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView2.Columns(2).ItemStyle.Width = 55

            GridView2.Columns(3).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView2.Columns(3).ItemStyle.Width = 55

            GridView2.Columns(4).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView2.Columns(4).ItemStyle.Width = 55

            SqlDataSource3.ConnectionString = myProvider
            SqlDataSource3.ProviderName = "System.Data.OleDb"

            ' Group 320 is split across two grids by the sCode level labels. This one takes the
            ' lower-secondary grades ม.1 to ม.3 and their subtotal ม.ต้น, and SqlDataSource4 takes
            ' ม.4 to ม.6 and ม.ปลาย.
            SqlDataSource3.SelectCommand = "SELECT [sCode],[DC1],[DC2],[DC3],[DC4],[DC5],[DC6],[DC7],[DC8],[DCC] FROM [A_Statistic] WHERE ((([sCode]) In ('ม.1','ม.2','ม.3','ม.ต้น')) AND (([sch_id])=?) AND (([sGroup])='320')) ORDER BY [sCounter]"
            SqlDataSource3.SelectParameters.Clear()
            SqlDataSource3.SelectParameters.Add("sch_id", myCode4 & "XXXXXX")

            ' Ten columns map to sCode, DC1 to DC8 and DCC, so indices 0 to 9 are all styled, with
            ' the numbers at 45 pixels.
            GridView3.Columns(0).ItemStyle.HorizontalAlign = HorizontalAlign.Left

            GridView3.Columns(1).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView3.Columns(1).ItemStyle.Width = 45

            GridView3.Columns(2).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView3.Columns(2).ItemStyle.Width = 45

            GridView3.Columns(3).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView3.Columns(3).ItemStyle.Width = 45

            GridView3.Columns(4).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView3.Columns(4).ItemStyle.Width = 45

            GridView3.Columns(5).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView3.Columns(5).ItemStyle.Width = 45

            GridView3.Columns(6).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView3.Columns(6).ItemStyle.Width = 45

            GridView3.Columns(7).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView3.Columns(7).ItemStyle.Width = 45

            GridView3.Columns(8).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView3.Columns(8).ItemStyle.Width = 45

            GridView3.Columns(9).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView3.Columns(9).ItemStyle.Width = 45

            SqlDataSource4.ConnectionString = myProvider
            SqlDataSource4.ProviderName = "System.Data.OleDb"

            SqlDataSource4.SelectCommand = "SELECT [sCode],[DC1],[DC2],[DC3],[DC4],[DC5],[DC6],[DC7],[DC8],[DCC] FROM [A_Statistic] WHERE ((([sCode]) In ('ม.4','ม.5','ม.6','ม.ปลาย')) AND (([sch_id])=?) AND (([sGroup])='320')) ORDER BY [sCounter]"
            SqlDataSource4.SelectParameters.Clear()
            SqlDataSource4.SelectParameters.Add("sch_id", myCode4 & "XXXXXX")

            GridView4.Columns(0).ItemStyle.HorizontalAlign = HorizontalAlign.Left

            GridView4.Columns(1).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView4.Columns(1).ItemStyle.Width = 45

            GridView4.Columns(2).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView4.Columns(2).ItemStyle.Width = 45

            GridView4.Columns(3).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView4.Columns(3).ItemStyle.Width = 45

            GridView4.Columns(4).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView4.Columns(4).ItemStyle.Width = 45

            GridView4.Columns(5).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView4.Columns(5).ItemStyle.Width = 45

            GridView4.Columns(6).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView4.Columns(6).ItemStyle.Width = 45

            GridView4.Columns(7).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView4.Columns(7).ItemStyle.Width = 45

            GridView4.Columns(8).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView4.Columns(8).ItemStyle.Width = 45

            GridView4.Columns(9).ItemStyle.HorizontalAlign = HorizontalAlign.Right
            GridView4.Columns(9).ItemStyle.Width = 45
            '========== TreeVies
            Dim cn As OleDbConnection
            Dim command As String
            Dim da As OleDbDataAdapter
            Dim ds As DataSet

            ' The connection is never opened here; OleDbDataAdapter.Fill opens a closed connection
            ' itself and closes it again afterwards.
            cn = New OleDbConnection(myProvider)

            command = "SELECT [sch_id],[sch_name] FROM [A_SchoolInformation] WHERE [sch_id] like ? order by [sch_id]"


            ' Define the Adaper
            da = New OleDbDataAdapter(command, cn)
            ' LIKE with a trailing % lists every school whose id starts with the province code. If
            ' PVCode4 is missing, the concatenation gives just "%", which matches every row.
            da.SelectCommand.Parameters.AddWithValue("@sch_id", myCode4 & "%")
            ds = New DataSet
            da.Fill(ds, "School")

            ' Each school becomes one root node. The text is HTML-encoded for display, while the
            ' value keeps the raw sch_id that the selection handler uses for image names and
            ' queries.
            If ds.Tables(0).Rows.Count > 0 Then
                For Each dr As DataRow In ds.Tables(0).Rows
                    Dim tn As New TreeNode
                    tn.Text = Server.HtmlEncode(dr("sch_name").ToString())
                    tn.Value = dr("sch_id").ToString()
                    TreeView1.Nodes.Add(tn)
                Next

            End If
            ds = Nothing
            cn.Close()
            cn = Nothing
            '========= Load Pictrue
            Dim PictPath As String
            Dim vURL As String
            Dim vMapPath As String

            ' รูปประจำโรงเรียน
            PictPath = "Image/sc" & myCode4 & ".jpg"
            vURL = "~/" & PictPath
            vMapPath = Server.MapPath(vURL)

            If File.Exists(vMapPath) Then
                Dim vshow As String
                vshow = "<img src='" & PictPath & "' WIDTH=400 border='0' >"
                SchoolPict.Text = vshow
            Else
                PictPath = "Image/sc0000000000.jpg"
                vURL = "~/" & PictPath
                vMapPath = Server.MapPath(vURL)
                If File.Exists(vMapPath) Then
                    Dim vshow As String
                    vshow = "<img src='" & PictPath & "' WIDTH=400 border='0' >"
                    SchoolPict.Text = vshow
                Else
                    SchoolPict.Text = ""
                End If

            End If

            '========= Setting Direct for Data Connection
            '--------------------------------------------------------------
            lblProvider.Text = myProvider
            ' The coordinates come from a separate Access database opened through the ACE OLEDB
            ' provider, not from the session connection string.
            myPath = Server.MapPath("~/databases/information.accdb")
            myPassword = "YOUR_DATABASE_PASSWORD"
            myConnect = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & myPath & ";Jet OLEDB:Database Password=" & myPassword & ";Persist Security Info=False"

            '============== เพื่อเอาตัวแปร Latitude ,  Longitude
            Dim masterAdapter As OleDbDataAdapter
            Dim masterDS As DataSet
            Dim masterConnection As OleDbConnection
            Dim masterCommand As String

            masterConnection = New OleDbConnection(myConnect)
            ' TOP 1 keeps a single row even if the code appears more than once in the table.
            masterCommand = "SELECT top 1  [code],[Latitude],[Longitude] FROM [information] where [code] = ?"

            masterAdapter = New OleDbDataAdapter(masterCommand, masterConnection)
            ' If() substitutes an empty string when the application value is Nothing, so the
            ' parameter always carries a string value.
            masterAdapter.SelectCommand.Parameters.AddWithValue("@code", If(myCode4, ""))
            masterDS = New DataSet
            masterAdapter.Fill(masterDS, "information")
            ' When a row is found, the school GPS labels and the province-centre labels both start
            ' from that row. Otherwise the school coordinates show "?" and the province centre
            ' falls back to the fixed pair.
            If masterDS.Tables(0).Rows.Count > 0 Then
                GPS_N.Text = masterDS.Tables("information").Rows(0).Item("Latitude").ToString
                GPS_E.Text = masterDS.Tables("information").Rows(0).Item("Longitude").ToString
                PROV_N.Text = masterDS.Tables("information").Rows(0).Item("Latitude").ToString
                PROV_E.Text = masterDS.Tables("information").Rows(0).Item("Longitude").ToString
            Else
                GPS_N.Text = "?"
                GPS_E.Text = "?"
                PROV_N.Text = ObecLatitude
                PROV_E.Text = ObecLongitude

            End If
            masterDS = Nothing
            masterConnection.Close()
            masterConnection = Nothing
            '--------------------------------------------------------------

        Else
            ' Page load runs before control events, so lblProvider is refreshed here before
            ' TreeView1_SelectedNodeChanged reads it.
            lblProvider.Text = Session("PVProvider")
        End If



    End Sub

    ''' <summary>
    ''' Selecting a school loads its three images, reads its record from A_SchoolInformation, fills
    ''' the detail labels, and re-points all four data sources at the school's own id.
    ''' </summary>
    Protected Sub TreeView1_SelectedNodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.SelectedNodeChanged
        VSchoolCode.Text = TreeView1.SelectedNode.Value.ToString()

        ' This interim heading uses the node text, which is already encoded. It is overwritten
        ' later: with "?" if no record exists, or with the name, province and id if one does.
        VSchoolName.Text = "โรงเรียน" & TreeView1.SelectedNode.Text.ToString()

        '======== Passing Data from Relate Table
        Dim MAdapter As OleDbDataAdapter
        Dim MConnection As OleDbConnection
        Dim MCommand As String
        Dim MDataset As DataSet
        Dim MTable As DataTable
        Dim MRow As DataRow


        ' รูปประจำโรงเรียน
        Dim PictPath As String
        Dim vURL As String
        Dim vMapPath As String
        ' The lookup is the same as in Page_Load, but keyed by the selected school id, with the
        ' same sc0000000000.jpg default.
        PictPath = "Image/sc" & VSchoolCode.Text & ".jpg"
        vURL = "~/" & PictPath
        vMapPath = Server.MapPath(vURL)

        If File.Exists(vMapPath) Then
            Dim vshow As String
            vshow = "<img src='" & PictPath & "' WIDTH=400 border='0' >"
            SchoolPict.Text = vshow
        Else
            PictPath = "Image/sc0000000000.jpg"
            vURL = "~/" & PictPath
            vMapPath = Server.MapPath(vURL)
            If File.Exists(vMapPath) Then
                Dim vshow As String
                vshow = "<img src='" & PictPath & "' WIDTH=400 border='0' >"
                SchoolPict.Text = vshow
            Else
                SchoolPict.Text = ""
            End If

        End If

        ' ภาพสั้ญลักษ์
        Dim LogoPath As String

        ' The logo follows the same two-step lookup with the lg prefix, shown at 150 pixels wide.
        LogoPath = "Image/lg" & VSchoolCode.Text & ".jpg"
        vURL = "~/" & LogoPath
        vMapPath = Server.MapPath(vURL)

        If File.Exists(vMapPath) Then
            Dim vshow As String
            vshow = "<img src='" & LogoPath & "' WIDTH=150 border='0' >"
            LogoPict.Text = vshow
        Else
            LogoPath = "Image/lg0000000000.jpg"
            vURL = "~/" & LogoPath
            vMapPath = Server.MapPath(vURL)
            If File.Exists(vMapPath) Then
                Dim vshow As String
                vshow = "<img src='" & LogoPath & "' WIDTH=150 border='0' >"
                LogoPict.Text = vshow
            Else
                LogoPict.Text = ""
            End If

        End If

        ' รูปผอ.
        Dim DirectPath As String
        ' The director's photo uses the dr prefix with its own all-zero default, also 150 pixels
        ' wide.
        DirectPath = "Image/dr" & VSchoolCode.Text & ".jpg"
        vURL = "~/" & DirectPath
        vMapPath = Server.MapPath(vURL)

        If File.Exists(vMapPath) Then
            Dim vshow As String
            vshow = "<img src='" & DirectPath & "' WIDTH=150 border='0' >"
            DirectPict.Text = vshow
        Else
            DirectPath = "Image/dr0000000000.jpg"
            vURL = "~/" & DirectPath
            vMapPath = Server.MapPath(vURL)
            If File.Exists(vMapPath) Then
                Dim vshow As String
                vshow = "<img src='" & DirectPath & "' WIDTH=150 border='0' >"
                DirectPict.Text = vshow
            Else
                DirectPict.Text = ""
            End If
        End If

        ' ข้อมูล
        Dim MyPrv As String
        ' The connection string is read from lblProvider, which the postback branch of Page_Load
        ' has just set from the session.
        MyPrv = lblProvider.Text
        MConnection = New OleDbConnection(MyPrv)
        MCommand = "SELECT [sch_id],[sch_name],[sch_NO],[sch_GROUP],[sch_STREET],[sch_TUMBOL],[sch_AMPHUR],[sch_PROVINCE],[sch_zip],[sch_tel],[sch_fax],[sch_email],[sch_website],[sch_director],[sch_dposition],[sch_director1],[sch_director2],[sch_director3],[sch_director4],[N_Degree], [N_Minute], [E_Degree], [E_Minute], [Square_1], [Square_2], [Square_3],[establish_date] FROM [A_SchoolInformation] WHERE [sch_id] = ?"

        MAdapter = New OleDbDataAdapter(MCommand, MConnection)
        ' This is an exact id match, and only the first returned row is used.
        MAdapter.SelectCommand.Parameters.AddWithValue("@sch_id", VSchoolCode.Text)
        MDataset = New DataSet
        MAdapter.Fill(MDataset, "MyTable")

        ' เอาผลที่ได้ใส่ Data Table ใน asp.net
        MTable = MDataset.Tables("MyTable")
        If MTable.Rows.Count > 0 Then


            MRow = MTable.Rows(0)
            ' Name and position are encoded separately and joined by a <br>, so they render on two
            ' lines.
            lblDirect.Text = Server.HtmlEncode(MRow("sch_director").ToString) & "<br>" & Server.HtmlEncode(MRow("sch_dposition").ToString)

            Dim vemail As String
            Dim vlink As String

            ' Each address part gets its Thai abbreviation through PlusHeader, which drops empty
            ' parts. A break comes before the province, so the address spans two lines.
            lblAddress.Text = PlusHeader(MRow("sch_NO").ToString, "บ.") & PlusHeader(MRow("sch_GROUP").ToString, "ม.") & PlusHeader(MRow("sch_STREET").ToString, "ถ.") & PlusHeader(MRow("sch_TUMBOL").ToString, "ต.") &
                PlusHeader(MRow("sch_AMPHUR").ToString, "อ.") & "<br>" & PlusHeader(MRow("sch_PROVINCE").ToString, "จ.") & PlusHeader(MRow("sch_zip").ToString, "ปณ.")
            Dim vweb As String = MRow("sch_website").ToString.Trim
            SchoolWeb.Text = Server.HtmlEncode(vweb)
            SchoolWeb.NavigateUrl = WebLink(vweb)

            vemail = MRow("sch_email").ToString.Trim
            ' The address is encoded in both the href and the link text, and a fixed Subject query
            ' is appended to the mailto link.
            vlink = "<a href='mailto:" & Server.HtmlEncode(vemail) 'สร้างอีเมล 
            vlink = vlink & "?Subject=GPA Center'>" & Server.HtmlEncode(vemail) & "</a>"
            SchoolEMail.Text = vlink

            ' The deputy titles prefix รอง to the director's position and number them 1 to 4. They
            ' are only set when a record exists.
            ddpos1.Text = "รอง" & Server.HtmlEncode(MRow("sch_dposition").ToString) & " 1"
            ddpos2.Text = "รอง" & Server.HtmlEncode(MRow("sch_dposition").ToString) & " 2"
            ddpos3.Text = "รอง" & Server.HtmlEncode(MRow("sch_dposition").ToString) & " 3"
            ddpos4.Text = "รอง" & Server.HtmlEncode(MRow("sch_dposition").ToString) & " 4"

            director1.Text = Server.HtmlEncode(MRow("sch_director1").ToString)
            director2.Text = Server.HtmlEncode(MRow("sch_director2").ToString)
            director3.Text = Server.HtmlEncode(MRow("sch_director3").ToString)
            director4.Text = Server.HtmlEncode(MRow("sch_director4").ToString)

            ' The coordinates are built by joining text, not by arithmetic. A degree of 13 with
            ' minute 76 gives "13.76", and an empty minute leaves just "13".
            GPS_N.Text = MRow("N_Degree").ToString.Trim & PlusHeader2(MRow("N_Minute").ToString, ".")
            GPS_E.Text = MRow("E_Degree").ToString.Trim & PlusHeader2(MRow("E_Minute").ToString, ".")

            schooltel.Text = Server.HtmlEncode(MRow("sch_tel").ToString)
            schoolfax.Text = Server.HtmlEncode(MRow("sch_fax").ToString)
            ' Val parses the leading number, and its Double result is narrowed to Integer with
            ' round-half-to-even, so "2.5" shows as 2. Int2Str turns 0 or unparsable text into "-"
            ' before each unit word: ไร่, งาน and ตารางวา.
            SchoolArea.Text = Int2Str(Val(MRow("Square_1").ToString)) & "&nbsp;ไร่&nbsp;&nbsp;" & Int2Str(Val(MRow("Square_2").ToString)) & "&nbsp;งาน&nbsp;&nbsp;" & Int2Str(Val(MRow("Square_3").ToString)) & "&nbsp;ตารางวา&nbsp;&nbsp;"
            SchoolDate.Text = Server.HtmlEncode(MRow("establish_date").ToString)

            VSchoolName.Text = "โรงเรียน" & Server.HtmlEncode(MRow("sch_name").ToString) & "  " _
                               & Server.HtmlEncode(MRow("sch_PROVINCE").ToString) _
                               & " [" & Server.HtmlEncode(MRow("sch_id").ToString) & "]"

            '--------------------------------------------------------------
            SqlDataSource1.ConnectionString = MyPrv
            SqlDataSource1.ProviderName = "System.Data.OleDb"
            SqlDataSource1.SelectCommand = "SELECT [sDescription], [NumbM], [NumbF], [NumbS] FROM [A_Statistic] WHERE ([sGroup] = '101') and (sch_id = ? ) ORDER BY [sCounter]"
            SqlDataSource1.SelectParameters.Clear()
            SqlDataSource1.SelectParameters.Add("sch_id", VSchoolCode.Text)

            SqlDataSource2.ConnectionString = MyPrv
            SqlDataSource2.ProviderName = "System.Data.OleDb"

            SqlDataSource2.SelectCommand = "SELECT [sDescription], [NM10],[NumbM], [NumbF], [NumbS] FROM [A_Statistic] WHERE ([sGroup] = '201') and (sch_id = ? ) and ([sCode] in ('1','2','3','4','5','6','X','T')) ORDER BY [sCounter]"
            SqlDataSource2.SelectParameters.Clear()
            SqlDataSource2.SelectParameters.Add("sch_id", VSchoolCode.Text)

            SqlDataSource3.ConnectionString = MyPrv
            SqlDataSource3.ProviderName = "System.Data.OleDb"

            SqlDataSource3.SelectCommand = "SELECT [sCode],[DC1],[DC2],[DC3],[DC4],[DC5],[DC6],[DC7],[DC8],[DCC] FROM [A_Statistic] WHERE ((([sCode]) In ('ม.1','ม.2','ม.3','ม.ต้น')) AND (([sch_id])=?) AND (([sGroup])='320')) ORDER BY [sCounter]"
            SqlDataSource3.SelectParameters.Clear()
            SqlDataSource3.SelectParameters.Add("sch_id", VSchoolCode.Text)

            SqlDataSource4.ConnectionString = MyPrv
            SqlDataSource4.ProviderName = "System.Data.OleDb"

            SqlDataSource4.SelectCommand = "SELECT [sCode],[DC1],[DC2],[DC3],[DC4],[DC5],[DC6],[DC7],[DC8],[DCC] FROM [A_Statistic] WHERE ((([sCode]) In ('ม.4','ม.5','ม.6','ม.ปลาย')) AND (([sch_id])=?) AND (([sGroup])='320')) ORDER BY [sCounter]"
            SqlDataSource4.SelectParameters.Clear()
            SqlDataSource4.SelectParameters.Add("sch_id", VSchoolCode.Text)


            '--------------------------------------------------------------
        Else
            ' With no record, every detail label shows "-" and the heading becomes "?". The images
            ' chosen above stay as they are.
            lblDirect.Text = "-"
            lblAddress.Text = "-"

            SchoolWeb.Text = "-"
            SchoolEMail.Text = "-"

            director1.Text = "-"
            director2.Text = "-"
            director3.Text = "-"
            director4.Text = "-"

            GPS_N.Text = "-"
            GPS_E.Text = "-"

            schooltel.Text = "-"
            schoolfax.Text = "-"

            SchoolArea.Text = "-"
            SchoolDate.Text = "-"

            VSchoolName.Text = "?"

        End If
        MDataset = Nothing
        MConnection.Close()
        MConnection = Nothing

    End Sub

    ''' <summary>
    ''' This returns "" for Nothing or empty input. Otherwise it returns the header, the encoded
    ''' value and three non-breaking spaces, so ("12","ม.") gives
    ''' "ม.12&amp;nbsp;&amp;nbsp;&amp;nbsp;". Or does not short-circuit, but VB string equality
    ''' treats Nothing as "", so the second test does not throw.
    ''' </summary>
    Function PlusHeader(ByVal vData As String, ByVal vHeader As String) As String
        Dim tmpString As String = ""
        If vData Is Nothing Or vData = "" Then
            tmpString = ""
        Else
            tmpString = vHeader & Server.HtmlEncode(vData) & "&nbsp;&nbsp;&nbsp;"
        End If

        PlusHeader = tmpString
    End Function

    Private Shared Function WebLink(ByVal vUrl As String) As String
        Dim vUri As Uri = Nothing
        If Uri.TryCreate(vUrl, UriKind.Absolute, vUri) AndAlso
           Not (vUri.Scheme = Uri.UriSchemeHttp OrElse vUri.Scheme = Uri.UriSchemeHttps) Then
            Return ""
        End If
        If vUri Is Nothing AndAlso vUrl <> "" Then Return "http://" & vUrl
        Return vUrl
    End Function

    ''' <summary>
    ''' This works like PlusHeader but with no encoding and no trailing spaces: ("76", ".") gives
    ''' ".76", and empty input gives "".
    ''' </summary>
    Function PlusHeader2(ByVal vData As String, ByVal vHeader As String) As String
        Dim tmpString As String = ""
        If vData Is Nothing Or vData = "" Then
            tmpString = ""
        Else
            tmpString = vHeader & vData
        End If

        PlusHeader2 = tmpString
    End Function

    Function Int2Str(ByVal vData As Integer) As String
        Dim tmpString As String = ""
        ' For an Integer, comparing with Nothing is the same as comparing with 0, so both tests
        ' pick the "-" case.
        If vData = Nothing Or vData = 0 Then
            tmpString = "-"

        Else
            tmpString = vData.ToString
        End If

        Int2Str = tmpString
    End Function

    ''' <summary>
    ''' This stores the map request in session, then Server.Transfer runs MapToSchool.aspx in the
    ''' same request and ends this page's processing. The destination is the GPS label text, which
    ''' may be "?" or "-" when no coordinates were loaded.
    ''' </summary>
    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' สพฐ.  โดยใช้ GPS ของโรงเรียน
        Session("MapCase") = "1"
        ' VSchoolName may already hold HTML-encoded text, and it goes into the header as it is.
        Session("MapHeader") = "แผนที่จาก สพฐ. ไป " & VSchoolName.Text

        Session("From_GPS_N") = ObecLatitude
        Session("From_GPS_E") = ObecLongitude

        Session("To_GPS_N") = GPS_N.Text.ToString
        Session("To_GPS_E") = GPS_E.Text.ToString
        Server.Transfer("MapToSchool.aspx")
    End Sub

    ''' <summary>
    ''' This is the same handoff as Button1 but with MapCase "2". The origin is the province-centre
    ''' labels that Page_Load filled on the first request, and they rely on label state persisting
    ''' across postbacks.
    ''' </summary>
    Protected Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' ศูนย์กลาง ตจก  ไปยัง โรงเรียน
        Session("MapCase") = "2"
        Session("MapHeader") = "แผนที่จากศูนย์กลางจังหวัด ไป " & VSchoolName.Text

        Session("From_GPS_N") = PROV_N.Text.ToString
        Session("From_GPS_E") = PROV_E.Text.ToString

        Session("To_GPS_N") = GPS_N.Text.ToString
        Session("To_GPS_E") = GPS_E.Text.ToString
        Server.Transfer("MapToSchool.aspx")
    End Sub


End Class
