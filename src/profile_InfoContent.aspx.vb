' Draws eight pairs of bar charts of average learning-area results, first for a province and then
' for whichever school the user picks. On the first request, Page_Load reads the connection string
' and province name from session and the province code from application state. It fills the school
' drop-down with a province entry followed by every school, then draws the province view. Picking
' a school posts back, and fSchool_SelectedIndexChanged redraws through ShowSchoolContents. For
' each level, ShowSchoolContents runs two queries: one for the chosen id and one for the
' province-wide id, which is the first four characters plus "XXXXXX". These fill Series1 and
' Series2 of that level's chart.
Imports System.Web.HttpContext
Imports System.Data
Imports System.Data.OleDb
Imports System.Web.UI.WebControls
Imports System.Collections
Imports Dundas.Charting.WebControl

Partial Class InfoContent
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' All of the setup runs only on the first request; on postbacks the drop-down keeps its items
    ''' and selection through view state, so only the connection-string label needs refilling.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strDB As String = ""
        Dim Pcode4 As String = ""    'รหัสจังหวัด
        Dim Pcode12 As String = ""   'รหัสเขต(เดิม)
        Dim Pname As String = ""     'ชื่อจังหวัด

        'Page Load
        If Not Page.IsPostBack Then
            ' The session must already hold PVProvider as an OleDb connection string; every query
            ' on this page, here and in ShowSchoolContents, uses it.
            strDB = CType(Session("PVProvider"), String)

            ' These codes come from application state, which every session shares, while the
            ' province name below comes from the user's own session.
            Pcode4 = Application.Item("PVCode4")
            Pcode12 = Application.Item("PVCode")

            Pname = CType(Session("PVName"), String)

            'แสดงผลทั้งหมดตามกลุ่มสาระ
            Me.VSchoolCode.Text = Pcode4
            ' The header on the first load names the province; fSchool_SelectedIndexChanged
            ' replaces it with a school-specific header later.
            Me.VSchoolName.Text = "สารสนเทศผลการเรียนเฉลี่ยกลุ่มสาระการเรียนรู้" & "นักเรียนจังหวัด" & Pname
            ' ShowSchoolContents reads the connection string back from this label. Postbacks skip
            ' this whole block, so they fill the label again below from the session (it keeps no
            ' view state) or every later query has no connection string.
            Me.lblProvider.Text = strDB
            ' Builds the province-wide row key that ShowSchoolContents also derives; for example,
            ' a province code of "1234" gives "1234XXXXXX".
            Me.vSch_ID.Text = Pcode4 & "XXXXXX"
            Dim MyConnectionx As OleDbConnection
            MyConnectionx = New OleDbConnection(strDB)

            ' Reads every school in the table, not only those in this province, ordered by id.
            ' Fill opens and closes the connection by itself, so no explicit Open is needed.
            Dim strSQL5 As String = "SELECT [sch_name],[sch_id] FROM [A_SchoolInformation] ORDER BY [sch_id]"
            Dim MyDataAdapter As New OleDbDataAdapter(strSQL5, MyConnectionx)
            Dim MyDataSet As New DataSet()
            MyDataAdapter.Fill(MyDataSet, "school")
            MyDataAdapter.Dispose()

            ' Populate the DropDownList Control with some text and value pairs.  
            Dim alSchools As New SortedList()
            ' A single-entry list whose key is the province-wide id and whose value is the
            ' province name; it becomes the first drop-down item.
            alSchools.Add(vSch_ID.Text, Pname)

            ' Bind the DropDownList Control.  
            With fSchool
                .DataSource = alSchools
                ' When a dictionary is bound, each item is a DictionaryEntry, so "Value" supplies
                ' the shown text and "Key" supplies the item value.
                .DataTextField = "Value"
                .DataValueField = "Key"
                .DataBind()
            End With

            ' Schools are appended after DataBind, so the province entry stays at index 0 and the
            ' schools follow in sch_id order; with no school rows, the list holds only the
            ' province entry.
            If MyDataSet.Tables(0).Rows.Count > 0 Then
                Dim drow As DataRow
                For Each drow In MyDataSet.Tables(0).Rows
                    Dim strSchName As String = drow("sch_name").ToString()
                    Dim strSchCode As String = drow("sch_id").ToString()
                    Dim lstSchool As New ListItem(strSchName, strSchCode)  '('DropDown Display Text' , 'DropDown Value')  
                    fSchool.Items.Add(lstSchool)  '<-- Add to ddl  
                Next
            End If
            ' FindByValue returns the first item with that value, so the province entry at index 0
            ' is chosen even if a school row has the same id; a value with no match would give
            ' IndexOf -1 and clear the selection.
            fSchool.SelectedIndex = fSchool.Items.IndexOf(fSchool.Items.FindByValue(Me.vSch_ID.Text))
            'To avoid resource leak (ConnectionPool)  
            MyDataSet = Nothing
            MyConnectionx.Close()
            MyConnectionx = Nothing

            ' The first render always shows the province view, in which both series of every chart
            ' come from the same province-wide row.
            ShowSchoolContents(Me.vSch_ID.Text)

        Else
            ' Load runs before control change events, so this label is set again before
            ' fSchool_SelectedIndexChanged calls ShowSchoolContents on the same postback.
            Me.lblProvider.Text = CType(Session("PVProvider"), String)
        End If

    End Sub

    ''' <summary>
    ''' Fires on the postback after the user changes the drop-down, which requires AutoPostBack on
    ''' the control. It rebuilds the header and all eight charts for the selected id.
    ''' </summary>
    Protected Sub fSchool_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fSchool.SelectedIndexChanged
        ' The stored value is a full id, either a school's sch_id or the ten-character province
        ' key, so ShowSchoolContents receives it unchanged.
        Me.vSch_ID.Text = fSchool.SelectedItem.Value.ToString
        ' The header joins the selected item's text with the province name read from session on
        ' each postback.
        Me.VSchoolName.Text = "สารสนเทศผลการเรียนเฉลี่ยกลุ่มสาระการเรียนรู้" & "โรงเรียน" & fSchool.SelectedItem.Text.ToString & " " & CType(Session("PVName"), String)

        ' Charts are rebound on every selection because their points are not rebuilt from the
        ' previous request's data.
        Call ShowSchoolContents(Me.vSch_ID.Text)
    End Sub

    ''' <summary>
    ''' Binds eight charts, one per level code from 'ม.1' to 'ม.6' plus 'ม.ต้น' and 'ม.ปลาย', always
    ''' in this order. Each level runs one query for ScCode and one for its province-wide key, and
    ''' each query fills an eight-value array from DC1 to DC8. Series1 gets the ScCode values and
    ''' Series2 gets the province values. ScCode must have at least four characters, because
    ''' Substring(0, 4) throws on anything shorter.
    ''' </summary>
    Sub ShowSchoolContents(ByVal ScCode As String)
        ' A bare four-character province code becomes its province-wide key; for example, "1234"
        ' becomes "1234XXXXXX". Both queries for each level then look up the same row, so the two
        ' series match.
        If ScCode.Length = 4 Then
            ScCode = ScCode.ToString & "XXXXXX"
        End If
        Dim cAdapter1, cAdapter2, cAdapter3, cAdapter4, cAdapter5, cAdapter6, aAdapter, bAdapter, cdAdapter, deAdapter, dAdapter, eAdapter, dsAdapter, desAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim cConnection1, cConnection2, cConnection3, cConnection4, cConnection5, cConnection6, aConnection1, bConnection2, cdConnection, deConnection, dConnection1, eConnection, dsConnectionx, desConnectionx As System.Data.OleDb.OleDbConnection
        Dim cDataSet1, cDataset2, cDataset3, cDataset4, cDataset5, cDataset6, aDataset, bDataset, cdDataset, deDataset, dDataset, eDataset, dsDataSet, desDataSet As DataSet

        Dim cTable1, cTable2, cTable3, cTable4, cTable5, cTable6, aTable, bTable, cdTable, deTable, dTable, eTable, dsTable, desTable As DataTable

        Dim strDB As String
        Dim dbq As String

        ' The connection string comes from the label rather than from session, so the label must
        ' be filled before this runs.
        strDB = Me.lblProvider.Text
        Dim rowJ1, rowJ2, row11, row12, row21, row22, row31, row32, row41, row42, row51, row52, row61, row62, rowS1, rowS2 As DataRow

        'ผลการเรียนเฉลี่ยกลุ่มสาระการเรียนรู้  ต่างๆ> ของนักเรียน {ม.1 , ม.2 , ม.3 , ม.4 , ม.5 , ม.6 , ป.1 , ป.2 , ป.3 , ป.4 , ป.5 , ป.6}
        'Chart 1  ม.1
        Dim strlresult1(7) As String
        ' These eight labels form the X axis of every chart; index i lines up with column DC(i+1),
        ' so reordering them without the columns would mislabel the bars.
        strlresult1(0) = "ไทย"
        strlresult1(1) = "คณิต"
        strlresult1(2) = "วิทย์"
        strlresult1(3) = "สังคม"
        strlresult1(4) = "พละ"
        strlresult1(5) = "ศิลป"
        strlresult1(6) = "การงาน"
        strlresult1(7) = "ภาษา"

        ' Bounds of 7 give eight elements, indexes 0 to 7. The zeros are what a chart shows for a
        ' level with no matching row.
        Dim iCh1(7), pCh1(7) As Double
        iCh1(0) = 0 : iCh1(1) = 0 : iCh1(2) = 0 : iCh1(3) = 0 : iCh1(4) = 0 : iCh1(5) = 0 : iCh1(6) = 0 : iCh1(7) = 0
        pCh1(0) = 0 : pCh1(1) = 0 : pCh1(2) = 0 : pCh1(3) = 0 : pCh1(4) = 0 : pCh1(5) = 0 : pCh1(6) = 0 : pCh1(7) = 0

        '------------ม.1
        cConnection1 = New System.Data.OleDb.OleDbConnection(strDB)
        ' OleDb parameters are positional, so the single ? takes the one value added below; the
        ' name given to AddWithValue is not used for matching.
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where sch_id = ? and sGroup = '320' and sCode = 'ม.1' "

        cAdapter1 = New System.Data.OleDb.OleDbDataAdapter(dbq, cConnection1)
        ' This first query of the pair looks up the chosen id itself, either a school id or the
        ' province key.
        cAdapter1.SelectCommand.Parameters.AddWithValue("sch_id", ScCode)
        cDataSet1 = New DataSet
        cAdapter1.Fill(cDataSet1, "MyTable11")
        cTable1 = cDataSet1.Tables("MyTable11")

        ' Only the first returned row is read. If no row matches, iCh1 keeps its zeros. Each DC
        ' value is converted implicitly to Double, so the columns must hold numbers; a DBNull
        ' value would throw here.
        If cTable1.Rows.Count > 0 Then
            row11 = cTable1.Rows(0)  ' แถวเดียว
            iCh1(0) = row11.Item("DC1")
            iCh1(1) = row11.Item("DC2")
            iCh1(2) = row11.Item("DC3")
            iCh1(3) = row11.Item("DC4")
            iCh1(4) = row11.Item("DC5")
            iCh1(5) = row11.Item("DC6")
            iCh1(6) = row11.Item("DC7")
            iCh1(7) = row11.Item("DC8")
        End If

        cConnection2 = New System.Data.OleDb.OleDbConnection(strDB)
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where" &
            " sch_id = ? and sGroup = '320' and sCode = 'ม.1' "
        cAdapter2 = New System.Data.OleDb.OleDbDataAdapter(dbq, cConnection2)
        ' The second query always uses the province-wide key; for example, a school id
        ' "1234567890" is looked up as "1234XXXXXX".
        cAdapter2.SelectCommand.Parameters.AddWithValue("sch_id", ScCode.ToString.Substring(0, 4) & "XXXXXX")
        cDataset2 = New DataSet()
        cAdapter2.Fill(cDataset2, "MyTable12")
        cTable2 = cDataset2.Tables("MyTable12")

        If cTable2.Rows.Count > 0 Then
            row12 = cTable2.Rows(0)  ' แถวเดียว
            pCh1(0) = row12.Item("DC1")
            pCh1(1) = row12.Item("DC2")
            pCh1(2) = row12.Item("DC3")
            pCh1(3) = row12.Item("DC4")
            pCh1(4) = row12.Item("DC5")
            pCh1(5) = row12.Item("DC6")
            pCh1(6) = row12.Item("DC7")
            pCh1(7) = row12.Item("DC8")
        End If

        ' DataBindXY pairs the label array with the single value array by index, giving eight
        ' points per series. Series1 shows the chosen id and Series2 shows the province.
        Dim ds11 As DataPointCollection = Me.Chart1.Series("Series1").Points
        ds11.DataBindXY(strlresult1, New System.Collections.IEnumerable() {iCh1})
        Dim ds12 As DataPointCollection = Me.Chart1.Series("Series2").Points
        ds12.DataBindXY(strlresult1, New System.Collections.IEnumerable() {pCh1})


        ' The chart is rendered as a PNG image.
        Me.Chart1.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Me.Chart1.AnimationTheme = CType(1, Dundas.Charting.WebControl.AnimationTheme)


        ' Fill has already closed both connections, so these Close calls find them closed and have
        ' no further effect.
        cDataSet1 = Nothing
        cConnection1.Close()
        cConnection1 = Nothing
        cDataset2 = Nothing
        cConnection2.Close()
        cConnection2 = Nothing

        ' The 'ม.2' block repeats the 'ม.1' pattern exactly, using its own connections and tables
        ' and binding to Chart2.
        Dim iCh2(7), pCh2(7) As Double
        'ม.2
        iCh2(0) = 0 : iCh2(1) = 0 : iCh2(2) = 0 : iCh2(3) = 0 : iCh2(4) = 0 : iCh2(5) = 0 : iCh2(6) = 0 : iCh2(7) = 0
        pCh2(0) = 0 : pCh2(1) = 0 : pCh2(2) = 0 : pCh2(3) = 0 : pCh2(4) = 0 : pCh2(5) = 0 : pCh2(6) = 0 : pCh2(7) = 0

        '------------
        cConnection3 = New System.Data.OleDb.OleDbConnection(strDB)
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where sch_id = ? and sGroup = '320' and sCode = 'ม.2' "

        cAdapter3 = New System.Data.OleDb.OleDbDataAdapter(dbq, cConnection3)
        cAdapter3.SelectCommand.Parameters.AddWithValue("sch_id", ScCode)
        cDataset3 = New DataSet
        cAdapter3.Fill(cDataset3, "MyTable21")
        cTable3 = cDataset3.Tables("MyTable21")

        If cTable3.Rows.Count > 0 Then
            row21 = cTable3.Rows(0)  ' แถวเดียว
            iCh2(0) = row21.Item("DC1")
            iCh2(1) = row21.Item("DC2")
            iCh2(2) = row21.Item("DC3")
            iCh2(3) = row21.Item("DC4")
            iCh2(4) = row21.Item("DC5")
            iCh2(5) = row21.Item("DC6")
            iCh2(6) = row21.Item("DC7")
            iCh2(7) = row21.Item("DC8")
        End If

        cConnection4 = New System.Data.OleDb.OleDbConnection(strDB)
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where" &
            " sch_id = ? and sGroup = '320' and sCode = 'ม.2' "

        cAdapter4 = New System.Data.OleDb.OleDbDataAdapter(dbq, cConnection4)
        ' Same province-wide key as for 'ม.1'; only the sCode filter differs.
        cAdapter4.SelectCommand.Parameters.AddWithValue("sch_id", ScCode.ToString.Substring(0, 4) & "XXXXXX")
        cDataset4 = New DataSet()
        cAdapter4.Fill(cDataset4, "MyTable22")
        cTable4 = cDataset4.Tables("MyTable22")

        If cTable4.Rows.Count > 0 Then
            row22 = cTable4.Rows(0)  ' แถวเดียว
            pCh2(0) = row22.Item("DC1")
            pCh2(1) = row22.Item("DC2")
            pCh2(2) = row22.Item("DC3")
            pCh2(3) = row22.Item("DC4")
            pCh2(4) = row22.Item("DC5")
            pCh2(5) = row22.Item("DC6")
            pCh2(6) = row22.Item("DC7")
            pCh2(7) = row22.Item("DC8")
        End If

        ' Chart2 receives the same X labels, so its bars line up with those of the other charts.
        Dim ds21 As DataPointCollection = Me.Chart2.Series("Series1").Points
        ds21.DataBindXY(strlresult1, New System.Collections.IEnumerable() {iCh2})
        Dim ds22 As DataPointCollection = Me.Chart2.Series("Series2").Points
        ds22.DataBindXY(strlresult1, New System.Collections.IEnumerable() {pCh2})

        Me.Chart2.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Me.Chart2.AnimationTheme = CType(1, Dundas.Charting.WebControl.AnimationTheme)


        cDataset3 = Nothing
        cConnection3.Close()
        cConnection3 = Nothing
        cDataset4 = Nothing
        cConnection4.Close()
        cConnection4 = Nothing

        ' The 'ม.3' block fills Chart3 in the same way.
        Dim iCh3(7), pCh3(7) As Double

        '------------ม.3
        iCh3(0) = 0 : iCh3(1) = 0 : iCh3(2) = 0 : iCh3(3) = 0 : iCh3(4) = 0 : iCh3(5) = 0 : iCh3(6) = 0 : iCh3(7) = 0
        pCh3(0) = 0 : pCh3(1) = 0 : pCh3(2) = 0 : pCh3(3) = 0 : pCh3(4) = 0 : pCh3(5) = 0 : pCh3(6) = 0 : pCh3(7) = 0


        '---------
        cConnection5 = New System.Data.OleDb.OleDbConnection(strDB)
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where sch_id = ? and sGroup = '320' and sCode = 'ม.3' "

        cAdapter5 = New System.Data.OleDb.OleDbDataAdapter(dbq, cConnection5)
        cAdapter5.SelectCommand.Parameters.AddWithValue("sch_id", ScCode)
        cDataset5 = New DataSet
        cAdapter5.Fill(cDataset5, "MyTable31")
        cTable5 = cDataset5.Tables("MyTable31")

        If cTable5.Rows.Count > 0 Then
            row31 = cTable5.Rows(0)  ' แถวเดียว
            iCh3(0) = row31.Item("DC1")
            iCh3(1) = row31.Item("DC2")
            iCh3(2) = row31.Item("DC3")
            iCh3(3) = row31.Item("DC4")
            iCh3(4) = row31.Item("DC5")
            iCh3(5) = row31.Item("DC6")
            iCh3(6) = row31.Item("DC7")
            iCh3(7) = row31.Item("DC8")
        End If

        cConnection6 = New System.Data.OleDb.OleDbConnection(strDB)
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where" &
            " sch_id = ? and sGroup = '320' and sCode = 'ม.3' "

        cAdapter6 = New System.Data.OleDb.OleDbDataAdapter(dbq, cConnection6)
        ' Province-wide lookup for 'ม.3'; if no row matches, pCh3 stays all zero.
        cAdapter6.SelectCommand.Parameters.AddWithValue("sch_id", ScCode.ToString.Substring(0, 4) & "XXXXXX")
        cDataset6 = New DataSet()
        cAdapter6.Fill(cDataset6, "MyTable32")
        cTable6 = cDataset6.Tables("MyTable32")

        If cTable6.Rows.Count > 0 Then
            row32 = cTable6.Rows(0)  ' แถวเดียว
            pCh3(0) = row32.Item("DC1")
            pCh3(1) = row32.Item("DC2")
            pCh3(2) = row32.Item("DC3")
            pCh3(3) = row32.Item("DC4")
            pCh3(4) = row32.Item("DC5")
            pCh3(5) = row32.Item("DC6")
            pCh3(6) = row32.Item("DC7")
            pCh3(7) = row32.Item("DC8")
        End If

        Dim ds31 As DataPointCollection = Me.Chart3.Series("Series1").Points
        ds31.DataBindXY(strlresult1, New System.Collections.IEnumerable() {iCh3})
        Dim ds32 As DataPointCollection = Me.Chart3.Series("Series2").Points
        ds32.DataBindXY(strlresult1, New System.Collections.IEnumerable() {pCh3})

        Me.Chart3.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Me.Chart3.AnimationTheme = CType(1, Dundas.Charting.WebControl.AnimationTheme)


        cDataset5 = Nothing
        cConnection5.Close()
        cConnection5 = Nothing
        cDataset6 = Nothing
        cConnection6.Close()
        cConnection6 = Nothing


        ' The 'ม.4' block uses the a and b variable sets but follows the same two-query pattern,
        ' binding to Chart4.
        Dim iCh4(7), pCh4(7) As Double
        'ม.4
        iCh4(0) = 0 : iCh4(1) = 0 : iCh4(2) = 0 : iCh4(3) = 0 : iCh4(4) = 0 : iCh4(5) = 0 : iCh4(6) = 0 : iCh4(7) = 0
        pCh4(0) = 0 : pCh4(1) = 0 : pCh4(2) = 0 : pCh4(3) = 0 : pCh4(4) = 0 : pCh4(5) = 0 : pCh4(6) = 0 : pCh4(7) = 0

        '=================
        aConnection1 = New System.Data.OleDb.OleDbConnection(strDB)
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where sch_id = ? and sGroup = '320' and sCode = 'ม.4' "

        aAdapter = New System.Data.OleDb.OleDbDataAdapter(dbq, aConnection1)
        aAdapter.SelectCommand.Parameters.AddWithValue("sch_id", ScCode)
        aDataset = New DataSet
        aAdapter.Fill(aDataset, "MyTable41")
        aTable = aDataset.Tables("MyTable41")

        If aTable.Rows.Count > 0 Then
            row41 = aTable.Rows(0)  ' แถวเดียว
            iCh4(0) = row41.Item("DC1")
            iCh4(1) = row41.Item("DC2")
            iCh4(2) = row41.Item("DC3")
            iCh4(3) = row41.Item("DC4")
            iCh4(4) = row41.Item("DC5")
            iCh4(5) = row41.Item("DC6")
            iCh4(6) = row41.Item("DC7")
            iCh4(7) = row41.Item("DC8")
        End If

        bConnection2 = New System.Data.OleDb.OleDbConnection(strDB)
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where" &
            " sch_id = ? and sGroup = '320' and sCode = 'ม.4' "

        bAdapter = New System.Data.OleDb.OleDbDataAdapter(dbq, bConnection2)
        ' Province-wide lookup for 'ม.4'.
        bAdapter.SelectCommand.Parameters.AddWithValue("sch_id", ScCode.ToString.Substring(0, 4) & "XXXXXX")
        bDataset = New DataSet()
        bAdapter.Fill(bDataset, "MyTable42")
        bTable = bDataset.Tables("MyTable42")

        If bTable.Rows.Count > 0 Then
            row42 = bTable.Rows(0)  ' แถวเดียว
            pCh4(0) = row42.Item("DC1")
            pCh4(1) = row42.Item("DC2")
            pCh4(2) = row42.Item("DC3")
            pCh4(3) = row42.Item("DC4")
            pCh4(4) = row42.Item("DC5")
            pCh4(5) = row42.Item("DC6")
            pCh4(6) = row42.Item("DC7")
            pCh4(7) = row42.Item("DC8")
        End If

        Dim ds41 As DataPointCollection = Me.Chart4.Series("Series1").Points
        ds41.DataBindXY(strlresult1, New System.Collections.IEnumerable() {iCh4})
        Dim ds42 As DataPointCollection = Me.Chart4.Series("Series2").Points
        ds42.DataBindXY(strlresult1, New System.Collections.IEnumerable() {pCh4})


        Me.Chart4.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Me.Chart4.AnimationTheme = CType(1, Dundas.Charting.WebControl.AnimationTheme)


        aDataset = Nothing
        aConnection1.Close()
        aConnection1 = Nothing
        bDataset = Nothing
        bConnection2.Close()
        bConnection2 = Nothing

        ' The 'ม.5' block uses the cd and de variable sets and binds to Chart5.
        Dim iCh5(7), pCh5(7) As Double
        'ม.5
        iCh5(0) = 0 : iCh5(1) = 0 : iCh5(2) = 0 : iCh5(3) = 0 : iCh5(4) = 0 : iCh5(5) = 0 : iCh5(6) = 0 : iCh5(7) = 0
        pCh5(0) = 0 : pCh5(1) = 0 : pCh5(2) = 0 : pCh5(3) = 0 : pCh5(4) = 0 : pCh5(5) = 0 : pCh5(6) = 0 : pCh5(7) = 0


        'Chart 5------------
        cdConnection = New System.Data.OleDb.OleDbConnection(strDB)
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where sch_id = ? and sGroup = '320' and sCode = 'ม.5' "

        cdAdapter = New System.Data.OleDb.OleDbDataAdapter(dbq, cdConnection)
        cdAdapter.SelectCommand.Parameters.AddWithValue("sch_id", ScCode)
        cdDataset = New DataSet
        cdAdapter.Fill(cdDataset, "MyTable51")
        cdTable = cdDataset.Tables("MyTable51")

        If cdTable.Rows.Count > 0 Then
            row51 = cdTable.Rows(0)  ' แถวเดียว
            iCh5(0) = row51.Item("DC1")
            iCh5(1) = row51.Item("DC2")
            iCh5(2) = row51.Item("DC3")
            iCh5(3) = row51.Item("DC4")
            iCh5(4) = row51.Item("DC5")
            iCh5(5) = row51.Item("DC6")
            iCh5(6) = row51.Item("DC7")
            iCh5(7) = row51.Item("DC8")
        End If

        deConnection = New System.Data.OleDb.OleDbConnection(strDB)
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where" &
            " sch_id = ? and sGroup = '320' and sCode = 'ม.5' "

        deAdapter = New System.Data.OleDb.OleDbDataAdapter(dbq, deConnection)
        ' Province-wide lookup for 'ม.5'.
        deAdapter.SelectCommand.Parameters.AddWithValue("sch_id", ScCode.ToString.Substring(0, 4) & "XXXXXX")
        deDataset = New DataSet()
        deAdapter.Fill(deDataset, "MyTable52")
        deTable = deDataset.Tables("MyTable52")

        If deTable.Rows.Count > 0 Then
            row52 = deTable.Rows(0)  ' แถวเดียว
            pCh5(0) = row52.Item("DC1")
            pCh5(1) = row52.Item("DC2")
            pCh5(2) = row52.Item("DC3")
            pCh5(3) = row52.Item("DC4")
            pCh5(4) = row52.Item("DC5")
            pCh5(5) = row52.Item("DC6")
            pCh5(6) = row52.Item("DC7")
            pCh5(7) = row52.Item("DC8")
        End If

        Dim ds51 As DataPointCollection = Me.Chart5.Series("Series1").Points
        ds51.DataBindXY(strlresult1, New System.Collections.IEnumerable() {iCh5})
        Dim ds52 As DataPointCollection = Me.Chart5.Series("Series2").Points
        ds52.DataBindXY(strlresult1, New System.Collections.IEnumerable() {pCh5})

        Me.Chart5.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Me.Chart5.AnimationTheme = CType(1, Dundas.Charting.WebControl.AnimationTheme)


        cdDataset = Nothing
        cdConnection.Close()
        cdConnection = Nothing
        deDataset = Nothing
        deConnection.Close()
        deConnection = Nothing

        ' The 'ม.6' block uses the d and e variable sets and binds to Chart6.
        Dim iCh6(7), pCh6(7) As Double
        'ม.6

        iCh6(0) = 0 : iCh6(1) = 0 : iCh6(2) = 0 : iCh6(3) = 0 : iCh6(4) = 0 : iCh6(5) = 0 : iCh6(6) = 0 : iCh6(7) = 0
        pCh6(0) = 0 : pCh6(1) = 0 : pCh6(2) = 0 : pCh6(3) = 0 : pCh6(4) = 0 : pCh6(5) = 0 : pCh6(6) = 0 : pCh6(7) = 0


        'Chart 6------------
        dConnection1 = New System.Data.OleDb.OleDbConnection(strDB)

        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where sch_id = ? and sGroup = '320' and sCode = 'ม.6' "

        dAdapter = New System.Data.OleDb.OleDbDataAdapter(dbq, dConnection1)
        dAdapter.SelectCommand.Parameters.AddWithValue("sch_id", ScCode)
        dDataset = New DataSet
        dAdapter.Fill(dDataset, "MyTable61")
        dTable = dDataset.Tables("MyTable61")

        If dTable.Rows.Count > 0 Then
            row61 = dTable.Rows(0)  ' แถวเดียว
            iCh6(0) = row61.Item("DC1")
            iCh6(1) = row61.Item("DC2")
            iCh6(2) = row61.Item("DC3")
            iCh6(3) = row61.Item("DC4")
            iCh6(4) = row61.Item("DC5")
            iCh6(5) = row61.Item("DC6")
            iCh6(6) = row61.Item("DC7")
            iCh6(7) = row61.Item("DC8")
        End If

        eConnection = New System.Data.OleDb.OleDbConnection(strDB)
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where" &
            " sch_id = ? and sGroup = '320' and sCode = 'ม.6' "

        eAdapter = New System.Data.OleDb.OleDbDataAdapter(dbq, eConnection)
        ' Province-wide lookup for 'ม.6'.
        eAdapter.SelectCommand.Parameters.AddWithValue("sch_id", ScCode.ToString.Substring(0, 4) & "XXXXXX")
        eDataset = New DataSet()
        eAdapter.Fill(eDataset, "MyTable62")
        eTable = eDataset.Tables("MyTable62")

        If eTable.Rows.Count > 0 Then
            row62 = eTable.Rows(0)  ' แถวเดียว
            pCh6(0) = row62.Item("DC1")
            pCh6(1) = row62.Item("DC2")
            pCh6(2) = row62.Item("DC3")
            pCh6(3) = row62.Item("DC4")
            pCh6(4) = row62.Item("DC5")
            pCh6(5) = row62.Item("DC6")
            pCh6(6) = row62.Item("DC7")
            pCh6(7) = row62.Item("DC8")
        End If

        Dim ds61 As DataPointCollection = Me.Chart6.Series("Series1").Points
        ds61.DataBindXY(strlresult1, New System.Collections.IEnumerable() {iCh6})
        Dim ds62 As DataPointCollection = Me.Chart6.Series("Series2").Points
        ds62.DataBindXY(strlresult1, New System.Collections.IEnumerable() {pCh6})


        Me.Chart6.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Me.Chart6.AnimationTheme = CType(1, Dundas.Charting.WebControl.AnimationTheme)


        dDataset = Nothing
        dConnection1.Close()
        dConnection1 = Nothing
        eDataset = Nothing
        eConnection.Close()
        eConnection = Nothing

        ' The 'ม.ต้น' level is stored as its own sCode rows and read directly, not computed from
        ' the 'ม.1' to 'ม.3' values above. It binds to ChartJ.
        Dim iChJ(7), pChJ(7) As Double
        ' ม.ต้น
        iChJ(0) = 0 : iChJ(1) = 0 : iChJ(2) = 0 : iChJ(3) = 0 : iChJ(4) = 0 : iChJ(5) = 0 : iChJ(6) = 0 : iChJ(7) = 0
        pChJ(0) = 0 : pChJ(1) = 0 : pChJ(2) = 0 : pChJ(3) = 0 : pChJ(4) = 0 : pChJ(5) = 0 : pChJ(6) = 0 : pChJ(7) = 0

        'ChartJ------------
        dsConnectionx = New System.Data.OleDb.OleDbConnection(strDB)
        ' Same table and filter shape as the single levels; only the sCode literal changes.
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where sch_id = ? and sGroup = '320' and sCode = 'ม.ต้น' "

        dsAdapter = New System.Data.OleDb.OleDbDataAdapter(dbq, dsConnectionx)
        dsAdapter.SelectCommand.Parameters.AddWithValue("sch_id", ScCode)
        dsDataSet = New DataSet
        dsAdapter.Fill(dsDataSet, "MyTableJ1")
        dsTable = dsDataSet.Tables("MyTableJ1")

        If dsTable.Rows.Count > 0 Then
            rowJ1 = dsTable.Rows(0)  ' แถวเดียว
            iChJ(0) = rowJ1.Item("DC1")
            iChJ(1) = rowJ1.Item("DC2")
            iChJ(2) = rowJ1.Item("DC3")
            iChJ(3) = rowJ1.Item("DC4")
            iChJ(4) = rowJ1.Item("DC5")
            iChJ(5) = rowJ1.Item("DC6")
            iChJ(6) = rowJ1.Item("DC7")
            iChJ(7) = rowJ1.Item("DC8")
        End If

        desConnectionx = New System.Data.OleDb.OleDbConnection(strDB)
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where" &
            " sch_id = ? and sGroup = '320' and sCode = 'ม.ต้น' "

        desAdapter = New System.Data.OleDb.OleDbDataAdapter(dbq, desConnectionx)
        desAdapter.SelectCommand.Parameters.AddWithValue("sch_id", ScCode.ToString.Substring(0, 4) & "XXXXXX")
        desDataSet = New DataSet()
        desAdapter.Fill(desDataSet, "MyTableJ2")
        desTable = desDataSet.Tables("MyTableJ2")

        If desTable.Rows.Count > 0 Then
            rowJ2 = desTable.Rows(0)  ' แถวเดียว
            pChJ(0) = rowJ2.Item("DC1")
            pChJ(1) = rowJ2.Item("DC2")
            pChJ(2) = rowJ2.Item("DC3")
            pChJ(3) = rowJ2.Item("DC4")
            pChJ(4) = rowJ2.Item("DC5")
            pChJ(5) = rowJ2.Item("DC6")
            pChJ(6) = rowJ2.Item("DC7")
            pChJ(7) = rowJ2.Item("DC8")
        End If

        Dim ds1 As DataPointCollection = Me.ChartJ.Series("Series1").Points
        ds1.DataBindXY(strlresult1, New System.Collections.IEnumerable() {iChJ})
        Dim ds2 As DataPointCollection = Me.ChartJ.Series("Series2").Points
        ds2.DataBindXY(strlresult1, New System.Collections.IEnumerable() {pChJ})

        Me.ChartJ.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Me.ChartJ.AnimationTheme = CType(1, Dundas.Charting.WebControl.AnimationTheme)


        dsDataSet = Nothing
        dsConnectionx.Close()
        dsConnectionx = Nothing
        desDataSet = Nothing
        desConnectionx.Close()
        desConnectionx = Nothing

        ' The 'ม.ปลาย' level binds to ChartS, read directly from its own sCode rows like 'ม.ต้น'.
        Dim iChS(7), pChS(7) As Double
        'ม.ปลาย
        iChS(0) = 0 : iChS(1) = 0 : iChS(2) = 0 : iChS(3) = 0 : iChS(4) = 0 : iChS(5) = 0 : iChS(6) = 0 : iChS(7) = 0
        pChS(0) = 0 : pChS(1) = 0 : pChS(2) = 0 : pChS(3) = 0 : pChS(4) = 0 : pChS(5) = 0 : pChS(6) = 0 : pChS(7) = 0

        'ChartS------------
        dsConnectionx = New System.Data.OleDb.OleDbConnection(strDB)
        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where sch_id = ? and sGroup = '320' and sCode = 'ม.ปลาย' "

        dsAdapter = New System.Data.OleDb.OleDbDataAdapter(dbq, dsConnectionx)
        dsAdapter.SelectCommand.Parameters.AddWithValue("sch_id", ScCode)
        dsDataSet = New DataSet
        dsAdapter.Fill(dsDataSet, "MyTableS1")
        dsTable = dsDataSet.Tables("MyTableS1")

        If dsTable.Rows.Count > 0 Then
            rowS1 = dsTable.Rows(0)  ' แถวเดียว
            iChS(0) = rowS1.Item("DC1")
            iChS(1) = rowS1.Item("DC2")
            iChS(2) = rowS1.Item("DC3")
            iChS(3) = rowS1.Item("DC4")
            iChS(4) = rowS1.Item("DC5")
            iChS(5) = rowS1.Item("DC6")
            iChS(6) = rowS1.Item("DC7")
            iChS(7) = rowS1.Item("DC8")
        End If

        desConnectionx = New System.Data.OleDb.OleDbConnection(strDB)

        dbq = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where" &
            " sch_id = ? and sGroup = '320' and sCode = 'ม.ปลาย' "

        desAdapter = New System.Data.OleDb.OleDbDataAdapter(dbq, desConnectionx)
        ' Province-wide lookup for 'ม.ปลาย', the last of the eight levels.
        desAdapter.SelectCommand.Parameters.AddWithValue("sch_id", ScCode.ToString.Substring(0, 4) & "XXXXXX")
        desDataSet = New DataSet()
        desAdapter.Fill(desDataSet, "MyTableS2")
        desTable = desDataSet.Tables("MyTableS2")

        If desTable.Rows.Count > 0 Then
            rowS2 = desTable.Rows(0)  ' แถวเดียว
            pChS(0) = rowS2.Item("DC1")
            pChS(1) = rowS2.Item("DC2")
            pChS(2) = rowS2.Item("DC3")
            pChS(3) = rowS2.Item("DC4")
            pChS(4) = rowS2.Item("DC5")
            pChS(5) = rowS2.Item("DC6")
            pChS(6) = rowS2.Item("DC7")
            pChS(7) = rowS2.Item("DC8")
        End If

        ' ChartS uses the same Series1 and Series2 naming as the other charts; each of the eight
        ' charts must define both series, or the Series lookup fails.
        Dim dss1 As DataPointCollection = Me.ChartS.Series("Series1").Points
        dss1.DataBindXY(strlresult1, New System.Collections.IEnumerable() {iChS})
        Dim dss2 As DataPointCollection = Me.ChartS.Series("Series2").Points
        dss2.DataBindXY(strlresult1, New System.Collections.IEnumerable() {pChS})

        Me.ChartS.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        Me.ChartS.AnimationTheme = CType(1, Dundas.Charting.WebControl.AnimationTheme)

        ' Ends the final block, which leaves the eight charts bound.
        dsDataSet = Nothing
        dsConnectionx.Close()
        dsConnectionx = Nothing
        desDataSet = Nothing
        desConnectionx.Close()
        desConnectionx = Nothing
    End Sub

End Class
