' Builds a grade-distribution page for one subject at one school, driven by a comma-separated
' "data" query-string value and an OLE DB connection string held in session. Page_Load first looks
' up the school name and province for the header. It then reads one grade-count row matching
' school, xMO, subject code and tCounter, and writes each count and its share of the total into
' labels. Twelve of the counts are paired with the grade labels in myArr and bound to the chart,
' so myArr and myNum must stay index-aligned.
Imports System.Data.OleDb

Partial Class ListOneSubj
    Inherits System.Web.UI.Page
    Public MaxDisplay As Integer = 5000
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Field order in "data" is school id, xMO, subject code, two header texts, then tCounter.
        ' A missing parameter throws on Split, and fewer than six fields throws when ArrData(5) is
        ' read.
        Dim strData As String = Request.QueryString("data")
        Dim ArrData As Array = strData.Split(",")
        Dim strHead As String = "" 'ข้อมูลตาราง
        Dim strSQL As String = "" 'ข้อมูลตาราง
        Dim strTmp As String = "" '? ระหว่างทางช่วยพิมพ์
        Dim strProvider As String

        ' This must hold a full OLE DB connection string, because both connections below are built
        ' from it.
        strProvider = Session("PVProvider")

        '-----------------------------------
        Dim MyCon = New OleDbConnection(strProvider)
        strSQL = "SELECT top 1 [sch_name] as [OfficeName],[sch_PROVINCE] FROM [A_SchoolInformation] WHERE [sch_id] = ? order by [sch_id]"

        Dim MyDA = New OleDbDataAdapter(strSQL, MyCon)
        ' OLE DB binds "?" placeholders by position, so the parameter name here is only a label.
        MyDA.SelectCommand.Parameters.AddWithValue("@sch_id", ArrData(0).ToString)
        Dim MyDataset = New DataSet()
        MyDA.Fill(MyDataset, "myBuff")
        ' Rows(0) throws if no school row matches. Both values are HTML-encoded because the Label
        ' writes its text as raw markup.
        strHead = "โรงเรียน" + Server.HtmlEncode(MyDataset.Tables("myBuff").Rows(0).Item("OfficeName").ToString()) + "  " + Server.HtmlEncode(MyDataset.Tables("myBuff").Rows(0).Item("sch_PROVINCE").ToString())
        MyDataset = Nothing
        MyCon.Close()
        MyCon = Nothing
        '---------------------
        HeaderTxt.Text = strHead + "<br />ผลการเรียนรหัสวิชา " + Server.HtmlEncode(ArrData(2).ToString()) + "  " + Server.HtmlEncode(ArrData(3).ToString()) + "  " + Server.HtmlEncode(ArrData(4).ToString()) + " หน่วยกิต"

        strSQL = "SELECT A_TRANSCOUNT.Code, A_SUBJECTS.Titles, A_SUBJECTS.Types, A_SUBJECTS.Credits, A_TRANSCOUNT.Grade0, A_TRANSCOUNT.Grade1, A_TRANSCOUNT.Grade15, A_TRANSCOUNT.Grade2, A_TRANSCOUNT.Grade25, A_TRANSCOUNT.Grade3, A_TRANSCOUNT.Grade35, A_TRANSCOUNT.Grade4, A_TRANSCOUNT.Grade5, A_TRANSCOUNT.Grade6, A_TRANSCOUNT.Grade7, A_TRANSCOUNT.Grade8, A_TRANSCOUNT.Grade9, A_TRANSCOUNT.GradeX,A_TRANSCOUNT.Grade0+ A_TRANSCOUNT.Grade1+ A_TRANSCOUNT.Grade15+ A_TRANSCOUNT.Grade2+ A_TRANSCOUNT.Grade25+ A_TRANSCOUNT.Grade3+A_TRANSCOUNT.Grade35+A_TRANSCOUNT.Grade4+ A_TRANSCOUNT.Grade5+ A_TRANSCOUNT.Grade6+ A_TRANSCOUNT.Grade7+ A_TRANSCOUNT.Grade8+A_TRANSCOUNT.Grade9+ A_TRANSCOUNT.GradeX as GradeT,A_TRANSCOUNT.SCH_ID,A_TRANSCOUNT.xMO,A_TRANSCOUNT.tCounter FROM A_TRANSCOUNT LEFT JOIN A_SUBJECTS ON (A_TRANSCOUNT.Code = A_SUBJECTS.Code) AND (A_TRANSCOUNT.SCH_ID = A_SUBJECTS.SCH_ID) WHERE(((A_TRANSCOUNT.SCH_ID) = '"
        strSQL += ArrData(0).ToString + "') And ((A_TRANSCOUNT.xMO) = '" + ArrData(1).ToString + "')  And ((A_TRANSCOUNT.Code) = '" + ArrData(2).ToString + "') and () ) ORDER BY A_TRANSCOUNT.SCH_ID, A_SUBJECTS.SubjCode"

        ' Each index pairs a chart label in myArr with a count in myNum. Indexes 8 to 11 take
        ' Grade5 to Grade8. Grade9 and GradeX appear only in the labels, not on the chart.
        Dim myArr(11) As String
        myArr(0) = "0"
        myArr(1) = "1"
        myArr(2) = "1.5"
        myArr(3) = "2"
        myArr(4) = "2.5"
        myArr(5) = "3"
        myArr(6) = "3.5"
        myArr(7) = "4"
        myArr(8) = "ร"
        myArr(9) = "ผ"
        myArr(10) = "มผ"
        myArr(11) = "มส"
        Dim myNum(11) As Double
        MyCon = New OleDbConnection(strProvider)

        ' GradeT is computed in SQL as the sum of all fourteen count columns, so the total and the
        ' percentages below share one denominator.
        strSQL = "SELECT A_TRANSCOUNT.Code, A_SUBJECTS.Titles, A_SUBJECTS.Types, A_SUBJECTS.Credits, A_TRANSCOUNT.Grade0, A_TRANSCOUNT.Grade1, A_TRANSCOUNT.Grade15, A_TRANSCOUNT.Grade2, A_TRANSCOUNT.Grade25, A_TRANSCOUNT.Grade3, A_TRANSCOUNT.Grade35, A_TRANSCOUNT.Grade4, A_TRANSCOUNT.Grade5, A_TRANSCOUNT.Grade6, A_TRANSCOUNT.Grade7, A_TRANSCOUNT.Grade8, A_TRANSCOUNT.Grade9, A_TRANSCOUNT.GradeX,A_TRANSCOUNT.Grade0+ A_TRANSCOUNT.Grade1+ A_TRANSCOUNT.Grade15+ A_TRANSCOUNT.Grade2+ A_TRANSCOUNT.Grade25+ A_TRANSCOUNT.Grade3+A_TRANSCOUNT.Grade35+A_TRANSCOUNT.Grade4+ A_TRANSCOUNT.Grade5+ A_TRANSCOUNT.Grade6+ A_TRANSCOUNT.Grade7+ A_TRANSCOUNT.Grade8+A_TRANSCOUNT.Grade9+ A_TRANSCOUNT.GradeX as GradeT,A_TRANSCOUNT.SCH_ID,A_TRANSCOUNT.xMO,A_TRANSCOUNT.tCounter FROM A_TRANSCOUNT LEFT JOIN A_SUBJECTS ON (A_TRANSCOUNT.Code = A_SUBJECTS.Code) AND (A_TRANSCOUNT.SCH_ID = A_SUBJECTS.SCH_ID) WHERE(((A_TRANSCOUNT.SCH_ID) = ?"
        strSQL += ") And ((A_TRANSCOUNT.xMO) = ?)  And ((A_TRANSCOUNT.Code) = ?) and ((A_TRANSCOUNT.tCounter) = ? ) ) ORDER BY A_TRANSCOUNT.SCH_ID, A_SUBJECTS.SubjCode"

        ' Parameters must be added in the same order as the placeholders: SCH_ID, xMO, Code,
        ' tCounter.
        MyDA = New OleDbDataAdapter(strSQL, MyCon)
        MyDA.SelectCommand.Parameters.AddWithValue("@sch_id", ArrData(0).ToString)
        MyDA.SelectCommand.Parameters.AddWithValue("@xmo", ArrData(1).ToString)
        MyDA.SelectCommand.Parameters.AddWithValue("@code", ArrData(2).ToString)
        ' CDbl throws on a non-numeric sixth field.
        MyDA.SelectCommand.Parameters.AddWithValue("@tcounter", CDbl(ArrData(5).ToString))

        MyDataset = New DataSet()
        MyDA.Fill(MyDataset, "MyTable11")
        Dim MyTable As DataTable = MyDataset.Tables("MyTable11")
        ' With no matching row, the labels keep their markup defaults and the chart gets twelve
        ' zero points, since Double array elements start at 0.
        If MyTable.Rows.Count > 0 Then
            ' Only the first row is used, even if the filter matches several.
            Dim dr As DataRow = MyTable.Rows(0)

            myNum(0) = CDbl(dr("Grade0"))
            myNum(1) = CDbl(dr("Grade1"))
            myNum(2) = CDbl(dr("Grade15"))
            myNum(3) = CDbl(dr("Grade2"))
            myNum(4) = CDbl(dr("Grade25"))
            myNum(5) = CDbl(dr("Grade3"))
            myNum(6) = CDbl(dr("Grade35"))
            myNum(7) = CDbl(dr("Grade4"))
            myNum(8) = CDbl(dr("Grade5"))
            myNum(9) = CDbl(dr("Grade6"))
            myNum(10) = CDbl(dr("Grade7"))
            myNum(11) = CDbl(dr("Grade8"))
            MessageLabel.Text = ""
            G0.Text = dr("Grade0").ToString
            G1.Text = dr("Grade1").ToString
            G15.Text = dr("Grade15").ToString
            G2.Text = dr("Grade2").ToString
            G25.Text = dr("Grade25").ToString
            G3.Text = dr("Grade3").ToString
            G35.Text = dr("Grade35").ToString
            G4.Text = dr("Grade4").ToString
            G5.Text = dr("Grade5").ToString
            G6.Text = dr("Grade6").ToString
            G7.Text = dr("Grade7").ToString
            G8.Text = dr("Grade8").ToString
            G9.Text = dr("Grade9").ToString
            GX.Text = dr("GradeX").ToString
            GT.Text = dr("GradeT").ToString
            ' This guard stops a division by zero when every count is 0. In that case the
            ' percentage labels are left unset.
            If dr("GradeT") > 0 Then
                ' Each percentage is count times (100 / total). For example, a total of 40 gives
                ' mytmp 2.5, so a Grade3 count of 10 shows as 25.00, and PT always comes out near
                ' 100.00.
                Dim mytmp As Single = 100 / dr("GradeT")
                P0.Text = String.Format("{0:0.00}", dr("Grade0") * mytmp)
                P1.Text = String.Format("{0:0.00}", dr("Grade1") * mytmp)
                P15.Text = String.Format("{0:0.00}", dr("Grade15") * mytmp)
                P2.Text = String.Format("{0:0.00}", dr("Grade2") * mytmp)
                P25.Text = String.Format("{0:0.00}", dr("Grade25") * mytmp)
                P3.Text = String.Format("{0:0.00}", dr("Grade3") * mytmp)
                P35.Text = String.Format("{0:0.00}", dr("Grade35") * mytmp)
                P4.Text = String.Format("{0:0.00}", dr("Grade4") * mytmp)
                P5.Text = String.Format("{0:0.00}", dr("Grade5") * mytmp)
                P6.Text = String.Format("{0:0.00}", dr("Grade6") * mytmp)
                P7.Text = String.Format("{0:0.00}", dr("Grade7") * mytmp)
                P8.Text = String.Format("{0:0.00}", dr("Grade8") * mytmp)
                P9.Text = String.Format("{0:0.00}", dr("Grade9") * mytmp)
                PX.Text = String.Format("{0:0.00}", dr("GradeX") * mytmp)
                PT.Text = String.Format("{0:0.00}", dr("GradeT") * mytmp)

            End If
        End If
        ' Binds the twelve labels as X values and the counts as Y values, one point per index.
        Chart1.Series("Series1").Points.DataBindXY(myArr, myNum)
        Chart1.ImageType = Dundas.Charting.WebControl.ChartImageType.Png
        ' Converts the integer to the chart's AnimationTheme enum.
        Chart1.AnimationTheme = CType(1, Dundas.Charting.WebControl.AnimationTheme)
        '-----------------------------------
        MyDataset = Nothing
        ' Fill opens and closes the connection itself, so this Close only confirms it is shut.
        MyCon.Close()
        MyCon = Nothing
    End Sub 'page_load
End Class
