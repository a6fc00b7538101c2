' Shows one school's eight statistics DC1 to DC8 from A_Statistic on eight circular gauges, each
' set against the matching province figure. On the first request Page_Load reads the connection
' string and codes from Session and Application. It fills the school list with a province entry
' followed by every school, picks default selections and calls ShowSchoolCockpit. Hidden labels
' kept in view state carry the state between postbacks: vSch_ID, vMo, lblProvider and
' LblProvinceName. The two list handlers update vSch_ID or vMo and call ShowSchoolCockpit again.
' The two buttons copy the labels back into Session before transferring.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class Strategy1
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The setup runs only on the first request. Postbacks rely on view state to keep vSch_ID, vMo and
    ''' the list items, and fill lblProvider again from Session, since ShowSchoolCockpit reads the
    ''' connection string from lblProvider.Text.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then

            Dim wProvider As String
            Dim vSchCode, vAOECode As String
            Dim wProvinceName As String
            wProvider = ""
            vSchCode = ""
            vAOECode = ""
            wProvinceName = ""

            ' The connection string and province name come from the user's Session. Both codes
            ' come from Application, which every user shares. A value missing from its store is
            ' assigned as Nothing.
            wProvider = Session("PVProvider")
            vSchCode = Application("PVCode4")
            vAOECode = Application("PVCode")
            wProvinceName = Session("PVName")
            VSchoolCode.Text = vSchCode
            VSchoolName.Text = "สารสนเทศผลการเรียนเฉลี่ยกลุ่มสาระการเรียนรู้นักเรียนจังหวัด" & wProvinceName

            ' The connection string is kept in a label so that ShowSchoolCockpit can read it on
            ' this request and on later postbacks without a parameter.
            lblProvider.Text = wProvider

            LblProvinceName.Text = wProvinceName

            'Create School_ID
            vSch_ID.Text = vSchCode & "XXXXXX"

            'Combo โรงเรียน
            Dim myConnection1 As System.Data.OleDb.OleDbConnection
            Dim wSQLCmd As String
            Dim myDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
            Dim myDataSet1 As System.Data.DataSet
            ' The connection is never opened here, because DataAdapter.Fill opens a closed
            ' connection itself and closes it again when done.
            myConnection1 = New System.Data.OleDb.OleDbConnection(wProvider)
            ' Rows come back in sch_id order, so the schools appear in the list in that order
            ' after the province entry.
            wSQLCmd = "SELECT [sch_name],[sch_id] FROM [A_SchoolInformation] ORDER BY [sch_id]"
            myDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter(wSQLCmd, myConnection1)
            myDataSet1 = New System.Data.DataSet()
            myDataAdapter1.Fill(myDataSet1, "school")
            myDataAdapter1.Dispose()
            ' A one-entry SortedList is bound with Key as value and Value as text. The first list
            ' item therefore shows the province name and carries vSch_ID as its value. The school
            ' rows are added after DataBind because DataBind replaces the item list, so adding
            ' them before it would wipe them out.
            Dim myList1 As New SortedList()
            myList1.Add(vSch_ID.Text, wProvinceName)
            'กำหนดชื่อ Combo โรงเรียน
            With Me.fSchool
                .DataSource = myList1
                .DataTextField = "Value"
                .DataValueField = "Key"
                .DataBind()
            End With

            ' With no school rows the list keeps only the province entry.
            If myDataSet1.Tables(0).Rows.Count > 0 Then
                Dim vDR As System.Data.DataRow
                Dim vSchool As String
                Dim vID As String
                For Each vDR In myDataSet1.Tables(0).Rows
                    vSchool = vDR("sch_name").ToString
                    vID = vDR("sch_id").ToString
                    Dim myItem2 As New ListItem(vSchool, vID)
                    'เพิ่มรายการ Item ใน Combo โรงเรียน
                    Me.fSchool.Items.Add(myItem2)
                Next vDR
            End If

            'กำหนดค่าเริ่มต้น Combo โรงเรียน
            Me.fSchool.SelectedIndex = fSchool.Items.IndexOf(fSchool.Items.FindByValue(vSch_ID.Text))

            ' The grade list starts on "S". FindByValue returns Nothing when no item has that
            ' value, and IndexOf then gives -1, which clears the selection and leaves no default.
            ' The school list above uses the same pattern with vSch_ID, which matches the province
            ' entry at index 0 unless a school shares that value.
            vMo.Text = "S"

            'Combo ชั้น
            Me.fMO.SelectedIndex = fMO.Items.IndexOf(fMO.Items.FindByValue(vMo.Text))

            ' The adapter already closed the connection after Fill, so Close here has no open
            ' connection to close.
            myDataSet1 = Nothing
            myConnection1.Close()
            myConnection1 = Nothing

            ' The first view always shows the province entry at grade code "S".
            ShowSchoolCockpit(vSch_ID.Text, vMo.Text)
        Else
            lblProvider.Text = Session("PVProvider")
        End If
    End Sub

    ''' <summary>
    ''' On a postback Page_Load runs before this change event, so lblProvider has already been
    ''' refilled from Session when ShowSchoolCockpit reads it. vMo still holds the grade from view
    ''' state, so only the school part of the selection changes.
    ''' </summary>
    Protected Sub fSchool_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fSchool.SelectedIndexChanged
        vSch_ID.Text = fSchool.SelectedItem.Value.ToString
        ' The heading is rebuilt from the visible texts of both lists and the Session province
        ' name, which replaces the province-only heading set on first load.
        VSchoolName.Text = "สารสนเทศผลการเรียนเฉลี่ยชั้น " & Me.fMO.SelectedItem.Text.ToString & " โรงเรียน" & Me.fSchool.SelectedItem.Text.ToString & " " & CStr(Session("PVName"))
        ShowSchoolCockpit(vSch_ID.Text, vMo.Text)
    End Sub

    Protected Sub fMO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fMO.SelectedIndexChanged
        ' Storing the new grade in vMo lets a later school change reuse it, and this call reuses
        ' the school already held in vSch_ID.
        vMo.Text = fMO.SelectedItem.Value.ToString
        VSchoolName.Text = "สารสนเทศผลการเรียนเฉลี่ยชั้น " & Me.fMO.SelectedItem.Text.ToString & " โรงเรียน" & Me.fSchool.SelectedItem.Text.ToString & " " & CStr(Session("PVName"))
        ShowSchoolCockpit(vSch_ID.Text, vMo.Text)
    End Sub

    ''' <summary>
    ''' Runs two identical queries on A_Statistic, one keyed by the province code and one by ScCode,
    ''' with sGroup fixed at '320'. It copies DC1 to DC8 of each first row into arrays and then
    ''' drives gauges 1 to 8 and labels MStr1 to MStr8 from slots 1 to 8.
    ''' </summary>
    Public Sub ShowSchoolCockpit(ByVal ScCode As String, ByVal ScMO As String)
        ' A bare four-character code is widened to the same ten-character form the page builds in
        ' Page_Load, so "1234" becomes "1234XXXXXX".
        If ScCode.Length = 4 Then
            ScCode = ScCode.ToString & "XXXXXX"
        End If

        Dim myConnection1, myConnection2 As System.Data.OleDb.OleDbConnection
        Dim wSQLCmd1, wSQLCmd2 As String
        Dim myDataAdapter1, myDataAdapter2 As System.Data.OleDb.OleDbDataAdapter
        Dim myDataSet1, myDataSet2 As System.Data.DataSet
        Dim myDataTable1, myDataTable2 As System.Data.DataTable
        Dim vDR1, vDR2 As System.Data.DataRow
        Dim vRow As Integer
        Dim vOBEC() As Double
        Dim vPV() As Double
        Dim vSC() As Double
        Dim wConnectStr As String
        Dim vOBECCode As String
        Dim vGradeLevel As String
        vOBECCode = ""

        ' The province key is the first four characters plus "XXXXXX", so ScCode "1234567890"
        ' gives "1234XXXXXX". Substring throws when ScCode has fewer than four characters.
        Dim vPVCode As String = ScCode.ToString.Substring(0, 4) & "XXXXXX"
        'ของโรงเรียน
        vGradeLevel = ""
        ' Both codes get the same text for every case. A ScMO value outside the eight cases leaves
        ' both empty, so the queries then run with an empty sCode.
        Select Case ScMO
            Case "1"
                vGradeLevel = "ม.1"
                vOBECCode = "ม.1"
            Case "2"
                vGradeLevel = "ม.2"
                vOBECCode = "ม.2"
            Case "3"
                vGradeLevel = "ม.3"
                vOBECCode = "ม.3"
            Case "J"
                vGradeLevel = "ม.ต้น"
                vOBECCode = "ม.ต้น"
            Case "4"
                vGradeLevel = "ม.4"
                vOBECCode = "ม.4"
            Case "5"
                vGradeLevel = "ม.5"
                vOBECCode = "ม.5"
            Case "6"
                vGradeLevel = "ม.6"
                vOBECCode = "ม.6"
            Case "S"
                vGradeLevel = "ม.ปลาย"
                vOBECCode = "ม.ปลาย"
        End Select

        'ของจังหวัด
        vOBEC = New Double() {0, 0, 0, 0, 0, 0, 0, 0, 0}

        ' Each array has nine slots. Slot 0 is never read, and slots 1 to 8 line up with DC1 to
        ' DC8, Gauge1 to Gauge8 and MStr1 to MStr8. Any slot that no row fills stays at 0.
        vPV = New Double() {0, 0, 0, 0, 0, 0, 0, 0, 0}

        vSC = New Double() {0, 0, 0, 0, 0, 0, 0, 0, 0}

        wConnectStr = Me.lblProvider.Text
        myConnection1 = New System.Data.OleDb.OleDbConnection(wConnectStr)
        'ของจังหวัด
        wSQLCmd1 = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where sch_id = ? and sGroup = '320' and sCode = ?"
        ' OleDb binds the "?" markers by position, not by name, so the first parameter added must
        ' be sch_id and the second sCode.
        myDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter(wSQLCmd1, myConnection1)
        myDataAdapter1.SelectCommand.Parameters.AddWithValue("@sch_id", vPVCode.ToString)
        myDataAdapter1.SelectCommand.Parameters.AddWithValue("@sCode", vOBECCode)
        myDataSet1 = New System.Data.DataSet()
        myDataAdapter1.Fill(myDataSet1, "MyPV")
        myDataTable1 = myDataSet1.Tables("MyPV")
        ' Only the first matching row is used. Each DC value is converted implicitly to Double, so
        ' a null column throws instead of giving zero.
        If myDataTable1.Rows.Count > 0 Then
            vDR1 = myDataTable1.Rows(0)
            vOBEC(1) = vDR1("DC1")
            vOBEC(2) = vDR1("DC2")
            vOBEC(3) = vDR1("DC3")
            vOBEC(4) = vDR1("DC4")
            vOBEC(5) = vDR1("DC5")
            vOBEC(6) = vDR1("DC6")
            vOBEC(7) = vDR1("DC7")
            vOBEC(8) = vDR1("DC8")
        End If

        ' vPV is filled only from the province row, and it feeds only the hidden "Region" pointer.
        vPV(1) = vOBEC(1)
        vPV(2) = vOBEC(2)
        vPV(3) = vOBEC(3)
        vPV(4) = vOBEC(4)
        vPV(5) = vOBEC(5)
        vPV(6) = vOBEC(6)
        vPV(7) = vOBEC(7)
        vPV(8) = vOBEC(8)

        'ของโรงเรียน
        myConnection2 = New System.Data.OleDb.OleDbConnection(wConnectStr)
        wSQLCmd2 = "SELECT DC1,DC2,DC3,DC4,DC5,DC6,DC7,DC8 from A_Statistic where sch_id = ? and sGroup = '320' and sCode = ?"
        myDataAdapter2 = New System.Data.OleDb.OleDbDataAdapter(wSQLCmd2, myConnection2)
        ' When ScCode is the province entry's value, both queries use the same key. For
        ' "1234XXXXXX" both arrays then match and every gauge shows green.
        myDataAdapter2.SelectCommand.Parameters.AddWithValue("@sch_id", ScCode.ToString)
        myDataAdapter2.SelectCommand.Parameters.AddWithValue("@sCode", vGradeLevel)
        myDataSet2 = New System.Data.DataSet()
        myDataAdapter2.Fill(myDataSet2, "MySC")
        myDataTable2 = myDataSet2.Tables("MySC")
        ' With no school row, vSC stays all zeros. Each gauge then turns pink wherever the
        ' province value is above zero.
        If myDataTable2.Rows.Count > 0 Then
            vDR2 = myDataTable2.Rows(0)
            vSC(1) = vDR2("DC1")
            vSC(2) = vDR2("DC2")
            vSC(3) = vDR2("DC3")
            vSC(4) = vDR2("DC4")
            vSC(5) = vDR2("DC5")
            vSC(6) = vDR2("DC6")
            vSC(7) = vDR2("DC7")
            vSC(8) = vDR2("DC8")
        End If

        ' The eight blocks that follow are identical apart from vRow and the control names. A
        ' change to one block has to be repeated in all eight.
        vRow = 1
        ' "0.00" rounds to two decimals. A school value of 2.756 and a province value of 3 show as
        ' 2.76 and 3.00.
        MStr1.Text = "เฉลี่ยโรงเรียน=" & String.Format("{0:0.00}", vSC(vRow)) & " จังหวัด=" & String.Format("{0:0.00}", vOBEC(vRow))

        ' A tie counts as green. When neither query finds a row, both values are 0, so the gauge
        ' is green with 0.00 and 0.00.
        If vSC(vRow) >= vOBEC(vRow) Then
            Gauge1.BackColor = Drawing.Color.PaleGreen 'Green
        Else
            Gauge1.BackColor = Drawing.Color.LightPink 'Red
        End If

        ' The scale runs from 0 to 4 in steps of 0.5, and the province value splits it into two
        ' colour bands. For a province value of 2.75, Range1 covers 0 to 2.75 and Range2 covers
        ' 2.75 to 4. A value above 4 or below 0 would place the split outside the scale.
        With Gauge1.CircularGauges("Default")

            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Drawing.Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Drawing.Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = vOBEC(vRow)

            .Ranges("Range2").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Drawing.Color.Lime
            .Ranges("Range2").FillGradientEndColor = Drawing.Color.Lime
            .Ranges("Range2").StartValue = vOBEC(vRow)
            .Ranges("Range2").EndValue = 4

            ' All three pointers get the same style and width. Only "Obec", which shows the
            ' province value, and "School" are made visible below.
            .Pointers("Obec").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = vOBEC(vRow)

            .Pointers("Region").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = vPV(vRow)

            .Pointers("School").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = vSC(vRow)

            ' "Region" is hidden, so its copy of the province value is never shown even though it
            ' gets a value above.
            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = False
            .Pointers("School").Visible = True

        End With

        ' This is the same gauge setup for DC2, which drives Gauge2 and MStr2.
        vRow = 2
        MStr2.Text = "เฉลี่ยโรงเรียน=" & String.Format("{0:0.00}", vSC(vRow)) & " จังหวัด=" & String.Format("{0:0.00}", vOBEC(vRow))

        If vSC(vRow) >= vOBEC(vRow) Then
            Gauge2.BackColor = Drawing.Color.PaleGreen 'Green
        Else
            Gauge2.BackColor = Drawing.Color.LightPink 'Red
        End If
        With Gauge2.CircularGauges("Default")

            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Drawing.Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Drawing.Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = vOBEC(vRow)

            .Ranges("Range2").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Drawing.Color.Lime
            .Ranges("Range2").FillGradientEndColor = Drawing.Color.Lime
            .Ranges("Range2").StartValue = vOBEC(vRow)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = vOBEC(vRow)

            .Pointers("Region").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = vPV(vRow)

            .Pointers("School").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = vSC(vRow)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = False
            .Pointers("School").Visible = True

        End With

        ' This is the same gauge setup for DC3, which drives Gauge3 and MStr3.
        vRow = 3
        MStr3.Text = "เฉลี่ยโรงเรียน=" & String.Format("{0:0.00}", vSC(vRow)) & " จังหวัด=" & String.Format("{0:0.00}", vOBEC(vRow))

        If vSC(vRow) >= vOBEC(vRow) Then
            Gauge3.BackColor = Drawing.Color.PaleGreen 'Green
        Else
            Gauge3.BackColor = Drawing.Color.LightPink 'Red
        End If
        With Gauge3.CircularGauges("Default")

            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Drawing.Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Drawing.Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = vOBEC(vRow)

            .Ranges("Range2").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Drawing.Color.Lime
            .Ranges("Range2").FillGradientEndColor = Drawing.Color.Lime
            .Ranges("Range2").StartValue = vOBEC(vRow)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = vOBEC(vRow)

            .Pointers("Region").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = vPV(vRow)

            .Pointers("School").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = vSC(vRow)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = False
            .Pointers("School").Visible = True

        End With

        ' This is the same gauge setup for DC4, which drives Gauge4 and MStr4.
        vRow = 4
        MStr4.Text = "เฉลี่ยโรงเรียน=" & String.Format("{0:0.00}", vSC(vRow)) & " จังหวัด=" & String.Format("{0:0.00}", vOBEC(vRow))

        If vSC(vRow) >= vOBEC(vRow) Then
            Gauge4.BackColor = Drawing.Color.PaleGreen 'Green
        Else
            Gauge4.BackColor = Drawing.Color.LightPink 'Red
        End If
        With Gauge4.CircularGauges("Default")

            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Drawing.Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Drawing.Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = vOBEC(vRow)

            .Ranges("Range2").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Drawing.Color.Lime
            .Ranges("Range2").FillGradientEndColor = Drawing.Color.Lime
            .Ranges("Range2").StartValue = vOBEC(vRow)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = vOBEC(vRow)

            .Pointers("Region").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = vPV(vRow)

            .Pointers("School").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = vSC(vRow)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = False
            .Pointers("School").Visible = True

        End With

        ' This is the same gauge setup for DC5, which drives Gauge5 and MStr5.
        vRow = 5
        MStr5.Text = "เฉลี่ยโรงเรียน=" & String.Format("{0:0.00}", vSC(vRow)) & " จังหวัด=" & String.Format("{0:0.00}", vOBEC(vRow))

        If vSC(vRow) >= vOBEC(vRow) Then
            Gauge5.BackColor = Drawing.Color.PaleGreen 'Green
        Else
            Gauge5.BackColor = Drawing.Color.LightPink 'Red
        End If
        With Gauge5.CircularGauges("Default")

            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Drawing.Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Drawing.Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = vOBEC(vRow)

            .Ranges("Range2").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Drawing.Color.Lime
            .Ranges("Range2").FillGradientEndColor = Drawing.Color.Lime
            .Ranges("Range2").StartValue = vOBEC(vRow)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = vOBEC(vRow)

            .Pointers("Region").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = vPV(vRow)

            .Pointers("School").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = vSC(vRow)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = False
            .Pointers("School").Visible = True

        End With

        ' This is the same gauge setup for DC6, which drives Gauge6 and MStr6.
        vRow = 6
        MStr6.Text = "เฉลี่ยโรงเรียน=" & String.Format("{0:0.00}", vSC(vRow)) & " จังหวัด=" & String.Format("{0:0.00}", vOBEC(vRow))

        If vSC(vRow) >= vOBEC(vRow) Then
            Gauge6.BackColor = Drawing.Color.PaleGreen 'Green
        Else
            Gauge6.BackColor = Drawing.Color.LightPink 'Red
        End If
        With Gauge6.CircularGauges("Default")

            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Drawing.Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Drawing.Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = vOBEC(vRow)

            .Ranges("Range2").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Drawing.Color.Lime
            .Ranges("Range2").FillGradientEndColor = Drawing.Color.Lime
            .Ranges("Range2").StartValue = vOBEC(vRow)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = vOBEC(vRow)

            .Pointers("Region").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = vPV(vRow)

            .Pointers("School").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = vSC(vRow)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = False
            .Pointers("School").Visible = True

        End With

        ' This is the same gauge setup for DC7, which drives Gauge7 and MStr7.
        vRow = 7
        MStr7.Text = "เฉลี่ยโรงเรียน=" & String.Format("{0:0.00}", vSC(vRow)) & " จังหวัด=" & String.Format("{0:0.00}", vOBEC(vRow))

        If vSC(vRow) >= vOBEC(vRow) Then
            Gauge7.BackColor = Drawing.Color.PaleGreen 'Green
        Else
            Gauge7.BackColor = Drawing.Color.LightPink 'Red
        End If
        With Gauge7.CircularGauges("Default")

            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Drawing.Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Drawing.Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = vOBEC(vRow)

            .Ranges("Range2").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Drawing.Color.Lime
            .Ranges("Range2").FillGradientEndColor = Drawing.Color.Lime
            .Ranges("Range2").StartValue = vOBEC(vRow)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = vOBEC(vRow)

            .Pointers("Region").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = vPV(vRow)

            .Pointers("School").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = vSC(vRow)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = False
            .Pointers("School").Visible = True

        End With

        ' This is the same gauge setup for DC8, which drives Gauge8 and MStr8. It is the last slot
        ' filled by the queries.
        vRow = 8
        MStr8.Text = "เฉลี่ยโรงเรียน=" & String.Format("{0:0.00}", vSC(vRow)) & " จังหวัด=" & String.Format("{0:0.00}", vOBEC(vRow))

        If vSC(vRow) >= vOBEC(vRow) Then
            Gauge8.BackColor = Drawing.Color.PaleGreen 'Green
        Else
            Gauge8.BackColor = Drawing.Color.LightPink 'Red
        End If
        With Gauge8.CircularGauges("Default")

            .Scales("Default").Minimum = 0
            .Scales("Default").Maximum = 4
            .Scales("Default").Interval = 0.5

            .Ranges("Range1").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range1").FillColor = Drawing.Color.OrangeRed
            .Ranges("Range1").FillGradientEndColor = Drawing.Color.OrangeRed
            .Ranges("Range1").StartValue = 0
            .Ranges("Range1").EndValue = vOBEC(vRow)

            .Ranges("Range2").FillGradientType = Dundas.Gauges.WebControl.RangeGradientType.LeftRight
            .Ranges("Range2").FillColor = Drawing.Color.Lime
            .Ranges("Range2").FillGradientEndColor = Drawing.Color.Lime
            .Ranges("Range2").StartValue = vOBEC(vRow)
            .Ranges("Range2").EndValue = 4

            .Pointers("Obec").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Obec").Width = 9
            .Pointers("Obec").Value = vOBEC(vRow)

            .Pointers("Region").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("Region").Width = 9
            .Pointers("Region").Value = vPV(vRow)

            .Pointers("School").NeedleStyle = Dundas.Gauges.WebControl.NeedleStyle.Style2
            .Pointers("School").Width = 9
            .Pointers("School").Value = vSC(vRow)

            .Pointers("Obec").Visible = True
            .Pointers("Region").Visible = False
            .Pointers("School").Visible = True

        End With

        ' Both adapters opened and closed their own connections during Fill, so these Close calls
        ' come after the connections are already closed.
        myDataSet1 = Nothing
        myConnection1.Close()
        myConnection1 = Nothing
        myDataSet2 = Nothing
        myConnection2.Close()
        myConnection2 = Nothing

    End Sub

    ''' <summary>
    ''' Session is refilled from the page's labels before the transfer. Server.Transfer
    ''' runs Strategy3.aspx in this same request, and the browser address stays on this page.
    ''' </summary>
    Protected Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' LblProvinceName and lblProvider are set only on the first request and then kept in view
        ' state. The values written back to Session are therefore the ones from this page's first
        ' load.
        Session("PVName") = LblProvinceName.Text
        Session("PVProvider") = lblProvider.Text
        Server.Transfer("Strategy3.aspx")
    End Sub

    ''' <summary>
    ''' This does the same as Button2_Click, but transfers to the learning-area charts page,
    ''' profile_InfoContent.aspx.
    ''' </summary>
    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Session("PVName") = LblProvinceName.Text
        Session("PVProvider") = lblProvider.Text
        ' Server.Transfer ends the current request's processing here, so no code placed after it
        ' in this handler would run.
        Server.Transfer("profile_InfoContent.aspx")
    End Sub

End Class
