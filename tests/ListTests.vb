''' <summary>The people behind a figure: ListTeacher, ListStudent and ListGPA.</summary>
Public Class ListTests

    ''' <summary>
    ''' The data string goes into the query as given. Callers that need reserved characters kept as
    ''' text escape it themselves, as the header theory does.
    ''' </summary>
    Private Shared Function List(ByVal page As String, ByVal data As String) As Browser
        Dim Visitor As New Browser()
        Visitor.Open(page & "?data=" & data)
        Return Visitor
    End Function

    ''' <summary>The code (second column) of each listed person.</summary>
    Private Shared Function Codes(ByVal visitor As Browser) As String()
        ' Every list page names its grid TeacView.
        Return visitor.Rows("TeacView").Select(Function(r) r.Split("|"c)(1)).ToArray()
    End Function

    <Fact>
    Public Sub TeacherListShowsHeaderDecodedNamesAndAreas()
        ' The comma-separated fields are: a school code (6501XXXXXX for the whole province), a
        ' report number, a branch code, the label and the count. The header shows the last two
        ' fields as "รวม [17]".
        Dim Visitor = List("ListTeacher.aspx", "6501XXXXXX,101,T,รวม,17")
        Assert.Equal("รายชื่อบุคลากรครูจังหวัดพิษณุโลก  จำแนกตามกลุ่มสาระ รวม [17]", Visitor.Text("HeaderTxt"))
        Assert.Equal(17, Visitor.Rows("TeacView").Length)
        Assert.Equal("1|T0001|นายKittisak|Boonmee|พิษณุโลกพิทยาคม|พิษณุโลก|ผู้บริหาร|0", Visitor.Rows("TeacView")(0))
        ' The name must appear only in its decoded form; the stored form must not reach the page.
        Assert.DoesNotContain("itstaikK", Visitor.Html)
    End Sub

    <Theory>
    <InlineData("6501XXXXXX,101,X,ไม่ระบุ,1", "T0011")>
    <InlineData("6501XXXXXX,101,1,ภาษาไทย,3", "T0002 T0006 T0012")>
    <InlineData("6501010002,101,1,ภาษาไทย,1", "T0012")>
    <InlineData("6501010002,102,T,รวม,5", "T0008 T0009 T0010 T0011 T0012")>
    Public Sub TeacherListBranchesReturnTheRightPeople(ByVal data As String, ByVal expected As String)
        Assert.Equal(expected.Split(" "c), Codes(List("ListTeacher.aspx", data)))
    End Sub

    <Fact>
    Public Sub StudentListMasksThePin()
        ' The PIN column keeps only its first six digits and shows the rest as XXXX.
        Dim Visitor = List("ListStudent.aspx", "6501010001,201,1,ม.1,2")
        Assert.Equal("รายชื่อนักเรียนโรงเรียนพิษณุโลกพิทยาคม  จำแนกตามชั้น ม.1 [2]", Visitor.Text("HeaderTxt"))
        Assert.Equal("จำนวน 2 ระเบียน", Visitor.Text("MessageLabel"))
        Assert.Equal({"1|10001|ด.ช.Thanawat|Chantarat|165000XXXX|พิษณุโลกพิทยาคม|พิษณุโลก|1/1|1",
                      "2|10002|ด.ญ.Pattaraporn|Rungruang|165000XXXX|พิษณุโลกพิทยาคม|พิษณุโลก|1/2|1"}, Visitor.Rows("TeacView"))
    End Sub

    <Theory>
    <InlineData("6501010001,203,X,ไม่ระบุ,2", "10005 10011")>
    <InlineData("6501XXXXXX,203,A,หมู่ A,4", "10006 10012 10018 10024")>
    <InlineData("6501020003,203,T,รวม,6", "10021 10022 10024 10025 10026 10027")>
    <InlineData("6501010001,202,101,ม.1/1,1", "10001")>
    <InlineData("6501010001,202,2X,ม.2 ไม่ระบุห้อง,1", "10003")>
    <InlineData("6501010001,202,2T,รวม,1", "10004")>
    <InlineData("6501XXXXXX,221,01,เกษตรกรรม,8", "10004 10006 10010 10014 10016 10020 10024 10026")>
    <InlineData("6501010001,221,XX,ไม่ระบุ,2", "10005 10009")>
    <InlineData("6501010001,222,T,รวม,10", "10001 10003 10004 10005 10006 10007 10008 10009 10010 10011")>
    Public Sub StudentListBranchesReturnTheRightPeople(ByVal data As String, ByVal expected As String)
        Dim Visitor = List("ListStudent.aspx", data)
        Assert.Equal(expected.Split(" "c), Codes(Visitor))
        Assert.Equal("จำนวน " & expected.Split(" "c).Length & " ระเบียน", Visitor.Text("MessageLabel"))
    End Sub

    <Theory>
    <InlineData("ListStudent.aspx", "6501010001,201,1,ม.1 &amp; ม.2,2", "รายชื่อนักเรียนโรงเรียนพิษณุโลกพิทยาคม  จำแนกตามชั้น ม.1 &amp; ม.2 [2]")>
    <InlineData("ListGPA.aspx", "6501010002,310,3.00,3.00-3.49,&lt;3", "รายชื่อนักเรียนโรงเรียนเฉลิมขวัญสตรี  เกรดเฉลี่ยสะสม 3.00-3.49 [&lt;3]")>
    Public Sub ListHeadersShowTheLinkTextAsItIs(ByVal page As String, ByVal data As String, ByVal header As String)
        ' The data is escaped so that & and ; arrive as text. Text decodes once, so seeing &amp;
        ' means the page encoded the label's own "&amp;" rather than decoding it.
        Assert.Equal(header, List(page, Uri.EscapeDataString(data)).Text("HeaderTxt"))
    End Sub

    <Fact>
    Public Sub StudentListRefusesMoreThanFiveThousandRows()
        Dim Visitor = List("ListStudent.aspx", "6501XXXXXX,201,1,ม.1,5006")
        ' A count of 5006 against the limit of 5000 yields only the message, and the grid has no
        ' data rows.
        Assert.StartsWith("ขออภัยในความไม่สะดวก...พบข้อมูลจำนวน 5006 ระเบียน...มากกว่าที่โปรแกรมกำหนด 5000 ระเบียน", Visitor.Text("MessageLabel"))
        Assert.Empty(Visitor.Rows("TeacView"))
    End Sub

    <Fact>
    Public Sub GradeListMasksIdNamesAndPin()
        Dim Visitor = List("ListGPA.aspx", "6501010002,310,3.00,3.00-3.49,3")
        Assert.Equal("รายชื่อนักเรียนโรงเรียนเฉลิมขวัญสตรี  เกรดเฉลี่ยสะสม 3.00-3.49 [3]", Visitor.Text("HeaderTxt"))
        Assert.Equal("[3]", Visitor.Text("MessageLabel"))
        ' This list masks more than the student list does: the last two digits of the code, both
        ' names, and the PIN.
        Assert.Equal("1|100XX|ด.ญ.XXX|XXXXX|165000XXXX|เฉลิมขวัญสตรี|พิษณุโลก|1/1|3.07", Visitor.Rows("TeacView")(0))
    End Sub

    <Fact>
    Public Sub GradeListShowsEverythingWhenTheUserStatusIsY()
        Dim Visitor = List("unmasked/ListGPA.aspx", "6501010002,310,3.00,3.00-3.49,3")
        ' The same query under unmasked shows the full code (10013 where the masked list shows
        ' 100XX), the names and the whole PIN.
        Assert.Equal({"1|10013|ด.ญ.Fah|Suwan|1650000102947|เฉลิมขวัญสตรี|พิษณุโลก|1/1|3.07",
                      "2|10014|ด.ญ.Supansa|Srisawat|1650000110866|เฉลิมขวัญสตรี|พิษณุโลก|2/1|3.05",
                      "3|10015|ด.ญ.Chanida|Chantarat|1650000118785|เฉลิมขวัญสตรี|พิษณุโลก|3/1|3.05"}, Visitor.Rows("TeacView"))
    End Sub

    ''' <summary>The other province's pupil (GPA 2.56) stays out of the province's list.</summary>
    <Fact>
    Public Sub GradeListOfTheProvinceKeepsItsSchoolsOnly()
        Assert.DoesNotContain("10028", Codes(List("unmasked/ListGPA.aspx", "6501XXXXXX,310,2.50,2.50-2.99,12")))
        ' The masked list must still hold exactly the twelve rows named in the data.
        Assert.Equal(12, Codes(List("ListGPA.aspx", "6501XXXXXX,310,2.50,2.50-2.99,12")).Length)
    End Sub
End Class
