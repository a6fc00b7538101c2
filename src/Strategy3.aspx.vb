' Draws a page that compares two chosen schools on eight statistics, each on its own circular
' gauge with a reference value marked on the scale. On the first request, Page_Load copies the
' connection string and a four-character code from session and application state into labels,
' fills both school dropdowns, preselects level "S" and draws once. Each dropdown handler stores
' its new choice in a label and calls ShowSchoolCockpit2 with all three label values, so those
' labels carry the selection between postbacks. ShowSchoolCockpit2 reads three A_Statistic rows,
' one reference row and one for each school, and sets the eight captions and gauges from them.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl

Imports System
Imports System.Drawing
Imports System.Data
Imports Dundas.Charting.WebControl
Imports System.Collections
Imports System.Data.OleDb

Imports Dundas.Gauges.WebControl
Imports System.IO.Path
Imports System.Data.SqlClient


Partial Public Class Strategy3
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Fills the labels and both school lists, then draws the gauges once so the first response
    ''' already shows data; later requests only restore the connection label.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ConnS As String = ""
        Dim PVName As String = ""
        Dim PVCode As String = ""
        Dim PVCode4 As String = ""

        ' Runs only on the first request. Postbacks rebuild nothing here but lblProvider, and rely
        ' on view state to keep the other label texts and dropdown items set below.
        If Not Page.IsPostBack Then

            ' ShowSchoolCockpit2 reads this connection string from lblProvider, not from the
            ' session, so the label must be filled before any draw. It keeps no view state, so
            ' postbacks fill it again below.
            ConnS = CStr(Session("PVProvider"))
            ' The four-character code is the source of the default entry's id in both dropdowns.
            ' The name from the session becomes that entry's display text.
            PVCode4 = CStr(Application("PVCode4"))
            PVCode = CStr(Application("PVCode"))
            PVName = CStr(Session("PVName"))
            Me.VSchoolCode.Text = PVCode4
            Me.lblProvider.Text = ConnS
            Me.LblProvinceName.Text = PVName
            ' The default id is the four-character code plus a fixed six-character suffix, so a
            ' code "ABCD" gives "ABCDXXXXXX". ShowSchoolCockpit2 builds its reference key the same
            ' way, so at start the chosen school and the reference row share one key.
            Me.vSch_ID.Text = PVCode4 + "XXXXXX"
            Me.vSch_ID2.Text = PVCode4 + "XXXXXX"

            Dim MyConn As OleDbConnection
            Dim MyCmd As OleDbDataAdapter
            Dim strsql As String
            Dim MyData As DataSet

            MyConn = New OleDbConnection(ConnS)

            ' Rows come back in sch_id order, so the dropdown lists schools by id after the single
            ' default entry.
            strsql = "SELECT [sch_name],[sch_id] FROM [A_SchoolInformation] ORDER BY [sch_id]"

            MyCmd = New OleDbDataAdapter(strsql, MyConn)
            MyData = New DataSet
            ' Fill opens the closed connection itself and closes it again when it finishes, so
            ' MyConn is never opened explicitly here.
            MyCmd.Fill(MyData, "school")
            MyCmd.Dispose()

            ' DataBind replaces the list's items with this one key/value pair. The text is the
            ' province name and the value is the default id, and the school rows appended below
            ' keep it at index 0.
            Dim schColl As SortedList = New SortedList()
            schColl.Add(Me.vSch_ID.Text, PVName)

            With Me.fSchool
                .DataSource = schColl
                .DataTextField = "Value"
                .DataValueField = "Key"
                .DataBind()
            End With


            Dim strSchName As String
            Dim strSchId As String
            Dim myItem As ListItem
            Dim mySTypeRow As DataRow

            ' A table with no rows leaves the list holding only the default entry.
            If (MyData.Tables(0).Rows.Count > 0) Then
                For Each mySTypeRow In MyData.Tables(0).Rows
                    strSchName = mySTypeRow("sch_name").ToString
                    strSchId = mySTypeRow("sch_id").ToString
                    myItem = New ListItem(strSchName, strSchId)
                    fschool.Items.Add(myItem)

                Next
            End If

            ' FindByValue returns the first item with that value, which is the default entry even
            ' if a school row shares its id. If nothing matches, it returns Nothing, IndexOf gives
            ' -1, and the selection is cleared.
            fschool.SelectedIndex = fschool.Items.IndexOf(fschool.Items.FindByValue(Me.vSch_ID.Text))

            '''School2
            Dim schColl2 As SortedList = New SortedList()
            ' The second list is built like the first from the same DataSet, so the database is
            ' queried only once for both lists.
            schColl2.Add(Me.vSch_ID2.Text, PVName)
            With Me.fSchool2
                .DataSource = schColl2
                .DataTextField = "Value"
                .DataValueField = "Key"
                .DataBind()
            End With


            If (MyData.Tables(0).Rows.Count > 0) Then
                For Each mySTypeRow In MyData.Tables(0).Rows
                    strSchName = mySTypeRow("sch_name").ToString
                    strSchId = mySTypeRow("sch_id").ToString
                    myItem = New ListItem(strSchName, strSchId)
                    ' Both lists get identical items, so either school can be chosen from either
                    ' side.
                    fSchool2.Items.Add(myItem)

                Next
            End If

            fSchool2.SelectedIndex = fSchool2.Items.IndexOf(fSchool2.Items.FindByValue(Me.vSch_ID2.Text))

            ' "S" must match a value among fMO's items; if it does not, the index becomes -1 and
            ' nothing is shown as selected, yet "S" is still passed on to the draw.
            Me.vMo.Text = "S"
            fMO.SelectedIndex = fMO.Items.IndexOf(fMO.Items.FindByValue(Me.vMo.Text))
            MyData = Nothing
            MyConn.Close()
            MyConn = Nothing

            ' Both school arguments are the default id here, so all three queries hit the same key
            ' and all three pointers on each gauge start at the same value.
            ShowSchoolCockpit2(vSch_ID.Text, vSch_ID2.Text, vMo.Text)

        Else
            Me.lblProvider.Text = CStr(Session("PVProvider"))
        End If
    End Sub

    Protected Sub fSchool_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fSchool.SelectedIndexChanged
        ' The label keeps the choice across postbacks; the other school and the level are read
        ' back from their labels so the redraw keeps them unchanged.
        Me.vSch_ID.Text = fSchool.SelectedItem.Value.ToString
        ShowSchoolCockpit2(vSch_ID.Text, vSch_ID2.Text, vMo.Text)
    End Sub

    Protected Sub fMO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fMO.SelectedIndexChanged
        ' The level code decides which sCode rows are read for all three sources on the next draw.
        Me.vMo.Text = fMO.SelectedItem.Value.ToString
        ShowSchoolCockpit2(vSch_ID.Text, vSch_ID2.Text, vMo.Text)
    End Sub

    ''' <summary>
    ''' Reads one A_Statistic row for each of three keys: a reference key built from ScCode, ScCode
    ''' itself, and ScCode2. It then sets gauges 1 to 8 and captions MStr1 to MStr8 from columns DC1
    ''' to DC8. ScCode must have at least four characters, or Substring throws.
    ''' </summary>
    Sub ShowSchoolCockpit2(ByVal ScCode As String, ByVal ScCode2 As String, ByVal ScMO As String)

        If ScCode.Length = 4 Then
            ScCode = ScCode.ToString + "XXXXXX"
        End If


        Dim strSC As String = ""
        Dim strSGroup As String = ""
        ' Keeps only the first four characters of the first school's id, so "ABCD123456" and
        ' "ABCDXXXXXX" both map to the reference key "ABCDXXXXXX". The second school's id plays no
        ' part in choosing the reference row.
        Dim strObecCode As String = ScCode.ToString.Substring(0, 4) + "XXXXXX"
        ' Turns the one-character level code into the sCode text stored in A_Statistic. Both
        ' variables always get the same text. An unknown code leaves both empty, so the queries
        ' look for an empty sCode, and if no row matches, every value stays 0.
        Select Case ScMO
            Case "1"
                strSGroup = "ม.1"
                strSC = "ม.1"
            Case "2"
                strSGroup = "ม.2"
                strSC = "ม.2"
            Case "3"
                strSGroup = "ม.3"
                strSC = "ม.3"
            Case "J"
                strSGroup = "ม.ต้น"
                strSC = "ม.ต้น"
            Case "4"
                strSGroup = "ม.4"
                strSC = "ม.4"
            Case "5"
                strSGroup = "ม.5"
                strSC = "ม.5"
            Case "6"
                strSGroup = "ม.6"
                strSC = "ม.6"
            Case "S"
                strSGroup = "ม.ปลาย"
                strSC = "ม.ปลาย"
            Case Else

        End Select

        Dim MyConn As OleDbConnection
        Dim MyConn2 As OleDbConnection
        Dim MyConn3 As OleDbConnection
        Dim MyCmd As OleDbDataAdapter
        Dim MyCmd2 As OleDbDataAdapter
        Dim MyCmd3 As OleDbDataAdapter
        Dim MyData As DataSet
        Dim MyData2 As DataSet
        Dim MyData3 As DataSet
        Dim mytable As DataTable
        Dim mytable2 As DataTable
        Dim mytable3 As DataTable


        Dim strsql As String
        Dim i As Integer
        ' Nine slots, so positions 1 to 8 line up with columns DC1 to DC8 and slot 0 is never
        ' read. DC holds the reference row, DCS the first school and DC2 the second school; a
        ' missing row leaves its array at zero.
        Dim DC() As Double = {0, 0, 0, 0, 0, 0, 0, 0, 0}
        Dim DC2() As Double = {0, 0, 0, 0, 0, 0, 0, 0, 0}
        Dim DCS() As Double = {0, 0, 0, 0, 0, 0, 0, 0, 0}
        Dim strConn As String

        ' The connection string comes from the label that Page_Load refills on every request, so
        ' this method must not run before Page_Load.
        strConn = Me.lblProvider.Text
        MyConn = New OleDbConnection(strConn)

        ' OleDb binds "?" markers by position and ignores parameter names, so the two AddWithValue
        ' calls must stay in sch_id, sCode order.
        strsql = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where sch_id = ? and sGroup = '320' and sCode = ?"

        MyCmd = New OleDbDataAdapter(strsql, MyConn)
        MyCmd.SelectCommand.Parameters.AddWithValue("@sch_id", strObecCode.ToString)
        MyCmd.SelectCommand.Parameters.AddWithValue("@sCode", strSC)
        MyData = New DataSet
        MyCmd.Fill(MyData, "MyPV")
        mytable = MyData.Tables("MyPV")
        ' Only the first matching row is used. A DBNull in any DC column makes CDbl throw
        ' InvalidCastException.
        If mytable.Rows.Count > 0 Then
            Dim myObecRow As DataRow = mytable.Rows(0)
            DC(1) = CDbl(myObecRow("DC1"))
            DC(2) = CDbl(myObecRow("DC2"))
            DC(3) = CDbl(myObecRow("DC3"))
            DC(4) = CDbl(myObecRow("DC4"))
            DC(5) = CDbl(myObecRow("DC5"))
            DC(6) = CDbl(myObecRow("DC6"))
            DC(7) = CDbl(myObecRow("DC7"))
            DC(8) = CDbl(myObecRow("DC8"))

        End If

        MyConn2 = New OleDbConnection(strConn)

        strsql = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where sch_id = ? and sGroup = '320' and sCode = ?"

        MyCmd2 = New OleDbDataAdapter(strsql, MyConn2)
        ' The first school's row uses the padded ScCode and the level text; for the default id
        ' this is the same key as the reference query above.
        MyCmd2.SelectCommand.Parameters.AddWithValue("@sch_id", ScCode.ToString)
        MyCmd2.SelectCommand.Parameters.AddWithValue("@sCode", strSGroup)
        MyData2 = New DataSet
        MyCmd2.Fill(MyData2, "MySC")
        mytable2 = MyData2.Tables("MySC")
        If mytable2.Rows.Count > 0 Then
            Dim mySCRow As DataRow = mytable2.Rows(0)
            DCS(1) = CDbl(mySCRow("DC1"))
            DCS(2) = CDbl(mySCRow("DC2"))
            DCS(3) = CDbl(mySCRow("DC3"))
            DCS(4) = CDbl(mySCRow("DC4"))
            DCS(5) = CDbl(mySCRow("DC5"))
            DCS(6) = CDbl(mySCRow("DC6"))
            DCS(7) = CDbl(mySCRow("DC7"))
            DCS(8) = CDbl(mySCRow("DC8"))

        End If


        MyConn3 = New OleDbConnection(strConn)
        strsql = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where sch_id = ? and sGroup = '320' and sCode = ?"

        MyCmd3 = New OleDbDataAdapter(strsql, MyConn3)
        ' The second school's id is passed as received, without the four-character padding applied
        ' to ScCode.
        MyCmd3.SelectCommand.Parameters.AddWithValue("@sch_id", ScCode2.ToString)
        MyCmd3.SelectCommand.Parameters.AddWithValue("@sCode", strSGroup)
        MyData3 = New DataSet
        MyCmd3.Fill(MyData3, "MySC2")
        mytable3 = MyData3.Tables("MySC2")
        If mytable3.Rows.Count > 0 Then
            Dim mySCRow2 As DataRow = mytable3.Rows(0)
            DC2(1) = CDbl(mySCRow2("DC1"))
            DC2(2) = CDbl(mySCRow2("DC2"))
            DC2(3) = CDbl(mySCRow2("DC3"))
            DC2(4) = CDbl(mySCRow2("DC4"))
            DC2(5) = CDbl(mySCRow2("DC5"))
            DC2(6) = CDbl(mySCRow2("DC6"))
            DC2(7) = CDbl(mySCRow2("DC7"))
            DC2(8) = CDbl(mySCRow2("DC8"))

        End If


        ' Each of the eight blocks shows statistic i. The caption gives both schools' values to
        ' two decimals, and the background is Pink when the first school's value is at least the
        ' second's, else Turquoise. For example, DCS 3.10 and DC2 2.85 give Pink, and equal values
        ' also give Pink.
        i = 1
        MStr1.Text = "เฉลี่ยโรงเรียน1=" + String.Format("{0:0.00}", DCS(i)) + " โรงเรียน2=" + String.Format("{0:0.00}", DC2(i))
        Gauge1.BackColor = IIf(DCS(i) >= DC2(i), Color.Pink, Color.Turquoise)
        With Gauge1.CircularGauges("Default")
            .Scales("Default").Minimum = 0
            ' The scale runs from 0 to 4 with marks every 0.5, which gives eight steps.
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            ' Range1 fills from 0 up to the reference value and Range2 from there to 4, so the
            ' red/lime boundary sits exactly at DC(i). With DC(i) = 2.5, red covers 0 to 2.5 and
            ' lime covers 2.5 to 4.
            .Ranges("Range1").EndValue = DC(i)

            .Ranges("Range2").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Color.Lime
            .Ranges("Range2").FillGradientEndColor = Color.Lime
            .Ranges("Range2").StartValue = DC(i)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            ' The pointer named "Obec" shows the reference value, "Region" the second school and
            ' "School" the first school.
            .Pointers("Obec").Value = DC(i)

            .Pointers("Region").NeedleStyle = NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = DC2(i)


            .Pointers("School").NeedleStyle = NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = DCS(i)

            ' All three pointers are made visible on every draw, whatever state the control was in
            ' before.
            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = True
            .Pointers("School").Visible = True

        End With


        ' Gauge 2 repeats gauge 1's settings for slot 2 (column DC2 of each row).
        i = 2

        MStr2.Text = "เฉลี่ยโรงเรียน1=" + String.Format("{0:0.00}", DCS(i)) + " โรงเรียน2=" + String.Format("{0:0.00}", DC2(i))
        Gauge2.BackColor = IIf(DCS(i) >= DC2(i), Color.Pink, Color.Turquoise)
        With Gauge2.CircularGauges("Default")
            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = DC(i)

            .Ranges("Range2").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Color.Lime
            .Ranges("Range2").FillGradientEndColor = Color.Lime
            .Ranges("Range2").StartValue = DC(i)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = DC(i)

            .Pointers("Region").NeedleStyle = NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = DC2(i)

            .Pointers("School").NeedleStyle = NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = DCS(i)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = True
            .Pointers("School").Visible = True


        End With

        ' Gauge 3 repeats the same settings for slot 3.
        i = 3

        MStr3.Text = "เฉลี่ยโรงเรียน1=" + String.Format("{0:0.00}", DCS(i)) + " โรงเรียน2=" + String.Format("{0:0.00}", DC2(i))
        Gauge3.BackColor = IIf(DCS(i) >= DC2(i), Color.Pink, Color.Turquoise)
        With Gauge3.CircularGauges("Default")
            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = DC(i)

            .Ranges("Range2").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Color.Lime
            .Ranges("Range2").FillGradientEndColor = Color.Lime
            .Ranges("Range2").StartValue = DC(i)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = DC(i)

            .Pointers("Region").NeedleStyle = NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = DC2(i)

            .Pointers("School").NeedleStyle = NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = DCS(i)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = True
            .Pointers("School").Visible = True

        End With

        ' Gauge 4 repeats the same settings for slot 4.
        i = 4

        MStr4.Text = "เฉลี่ยโรงเรียน1=" + String.Format("{0:0.00}", DCS(i)) + " โรงเรียน2=" + String.Format("{0:0.00}", DC2(i))
        Gauge4.BackColor = IIf(DCS(i) >= DC2(i), Color.Pink, Color.Turquoise)
        With Gauge4.CircularGauges("Default")
            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = DC(i)

            .Ranges("Range2").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Color.Lime
            .Ranges("Range2").FillGradientEndColor = Color.Lime
            .Ranges("Range2").StartValue = DC(i)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = DC(i)

            .Pointers("Region").NeedleStyle = NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = DC2(i)

            .Pointers("School").NeedleStyle = NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = DCS(i)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = True
            .Pointers("School").Visible = True

        End With


        ' Gauge 5 repeats the same settings for slot 5.
        i = 5


        MStr5.Text = "เฉลี่ยโรงเรียน1=" + String.Format("{0:0.00}", DCS(i)) + " โรงเรียน2=" + String.Format("{0:0.00}", DC2(i))
        Gauge5.BackColor = IIf(DCS(i) >= DC2(i), Color.Pink, Color.Turquoise)
        With Gauge5.CircularGauges("Default")
            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = DC(i)

            .Ranges("Range2").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Color.Lime
            .Ranges("Range2").FillGradientEndColor = Color.Lime
            .Ranges("Range2").StartValue = DC(i)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = DC(i)

            .Pointers("Region").NeedleStyle = NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = DC2(i)

            .Pointers("School").NeedleStyle = NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = DCS(i)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = True
            .Pointers("School").Visible = True
        End With

        ' Gauge 6 repeats the same settings for slot 6.
        i = 6

        MStr6.Text = "เฉลี่ยโรงเรียน1=" + String.Format("{0:0.00}", DCS(i)) + " โรงเรียน2=" + String.Format("{0:0.00}", DC2(i))
        Gauge6.BackColor = IIf(DCS(i) >= DC2(i), Color.Pink, Color.Turquoise)
        With Gauge6.CircularGauges("Default")
            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = DC(i)

            .Ranges("Range2").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Color.Lime
            .Ranges("Range2").FillGradientEndColor = Color.Lime
            .Ranges("Range2").StartValue = DC(i)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = DC(i)

            .Pointers("Region").NeedleStyle = NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = DC2(i)

            .Pointers("School").NeedleStyle = NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = DCS(i)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = True
            .Pointers("School").Visible = True

        End With

        ' Gauge 7 repeats the same settings for slot 7.
        i = 7



        MStr7.Text = "เฉลี่ยโรงเรียน1=" + String.Format("{0:0.00}", DCS(i)) + " โรงเรียน2=" + String.Format("{0:0.00}", DC2(i))
        Gauge7.BackColor = IIf(DCS(i) >= DC2(i), Color.Pink, Color.Turquoise)
        With Gauge7.CircularGauges("Default")
            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = DC(i)

            .Ranges("Range2").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Color.Lime
            .Ranges("Range2").FillGradientEndColor = Color.Lime
            .Ranges("Range2").StartValue = DC(i)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = DC(i)

            .Pointers("Region").NeedleStyle = NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = DC2(i)

            .Pointers("School").NeedleStyle = NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = DCS(i)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = True
            .Pointers("School").Visible = True

        End With

        ' Gauge 8 is the last block and reads slot 8, the highest index the arrays fill.
        i = 8

        MStr8.Text = "เฉลี่ยโรงเรียน1=" + String.Format("{0:0.00}", DCS(i)) + " โรงเรียน2=" + String.Format("{0:0.00}", DC2(i))
        Gauge8.BackColor = IIf(DCS(i) >= DC2(i), Color.Pink, Color.Turquoise)
        With Gauge8.CircularGauges("Default")
            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = DC(i)

            .Ranges("Range2").FillGradientType = RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Color.Lime
            .Ranges("Range2").FillGradientEndColor = Color.Lime
            .Ranges("Range2").StartValue = DC(i)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = DC(i)

            .Pointers("Region").NeedleStyle = NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = DC2(i)

            .Pointers("School").NeedleStyle = NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = DCS(i)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = True
            .Pointers("School").Visible = True

        End With

        MyData = Nothing
        ' Fill has already closed these connections, and Close on a closed OleDbConnection does
        ' nothing, so these calls only release references.
        MyConn.Close()
        MyConn = Nothing

        MyData2 = Nothing
        MyConn2.Close()
        MyConn2 = Nothing

    End Sub

    Protected Sub fSchool2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fSchool2.SelectedIndexChanged
        ' Stores the second school's id and redraws. The reference row still follows the first
        ' school, so only the Region pointer, the captions and the background colors can change.
        Me.vSch_ID2.Text = fSchool2.SelectedItem.Value.ToString
        ShowSchoolCockpit2(vSch_ID.Text, vSch_ID2.Text, vMo.Text)
    End Sub

End Class
