Imports System.Text.RegularExpressions

''' <summary>The statistics pages: category list and school tree redraw the grid and the chart.</summary>
Public Class StatisticsTests

    <Fact>
    Public Sub TeacherStatisticsFollowTheCategoryAndTheSchool()
        Dim Visitor As New Browser()
        Visitor.Open("information_teacher.aspx")
        Assert.Equal("สารสนเทศบุคลากรครูจังหวัดพิษณุโลก [6501]", Visitor.Text("VSchoolName"))
        Assert.Contains("ผู้บริหาร|3|1|4", Visitor.Rows("GridView1"))
        ' Province-level links use 6501XXXXXX in place of a school code, followed by the category,
        ' T, the row label and the count, which is also the link text.
        Assert.Contains("<a href=""ListTeacher.aspx?data=6501XXXXXX,101,T,รวม,17"">17</a>", Visitor.Html)
        Assert.Equal("ชาย", Visitor.Text("Chart1").Split(" "c)(0))
        Assert.Equal(10, Visitor.Points("Chart1").Length)

        Visitor.Choose("finformation", "103")
        ' Category 103 draws 16 points on the second series, enough to make the chart taller, as
        ' the next test checks.
        Assert.Equal(16, Visitor.Points("Chart1", "Series2").Length)

        Visitor.Follow("เฉลิมขวัญสตรี")
        Assert.Equal("สารสนเทศบุคลากรครูโรงเรียนเฉลิมขวัญสตรี", Visitor.Text("VSchoolName"))
        ' Year bars run newest first and include years with a zero count.
        Assert.Equal({"พ.ศ. 2527=1", "พ.ศ. 2525=0", "พ.ศ. 2523=1", "พ.ศ. 2521=0", "พ.ศ. 2520=1"}, Visitor.Points("Chart1"))
        Assert.Contains("<a href=""ListTeacher.aspx?data=6501010002,103,T,รวม,5"">5</a>", Visitor.Html)
    End Sub

    <Theory>
    <InlineData("information_teacher.aspx", "finformation", "103", 16)>
    <InlineData("InfoStudent.aspx", "finformation", "202", 13)>
    Public Sub ChartGrowsFortyPixelsABarAboveTwelveBars(ByVal page As String, ByVal list As String, ByVal code As String, ByVal bars As Integer)
        Dim Visitor As New Browser()
        Visitor.Open(page)
        Assert.Contains("id=""Chart1"" style=""height:500px;", Visitor.Html)
        Visitor.Choose(list, code)
        Assert.Equal(bars, Visitor.Points("Chart1").Length)
        Assert.Contains("id=""Chart1"" style=""height:" & bars * 40 & "px;", Visitor.Html)
    End Sub

    <Fact>
    Public Sub StudentStatisticsFollowTheCategoryAndTheSchool()
        Dim Visitor As New Browser()
        Visitor.Open("InfoStudent.aspx")
        Assert.Equal("สารสนเทศนักเรียนจังหวัดพิษณุโลก [6501]", Visitor.Text("VSchoolName"))
        ' The six grade bars add up to 5011, the first count of the total row. Adding 17 more
        ' gives the total of 5028.
        Assert.Equal({"ม.1=5003", "ม.2=1", "ม.3=2", "ม.4=2", "ม.5=2", "ม.6=1"}, Visitor.Points("Chart1"))
        Assert.Contains("รวม|5011|17|5028", Visitor.Rows("GridView1"))

        Visitor.Choose("finformation", "203")
        ' The category chosen before the school pick stays in force after it, so the four-bar
        ' second series is drawn for the picked school.
        Visitor.Follow("วังทองพิทยาคม")
        Assert.Equal("สารสนเทศนักเรียนโรงเรียนวังทองพิทยาคม", Visitor.Text("VSchoolName"))
        Assert.Equal({"หมู่ A=1", "หมู่ B=0", "หมู่ O=2", "หมู่ AB=0"}, Visitor.Points("Chart1", "Series2"))
        Assert.Contains("<a href=""ListStudent.aspx?data=6501020003,203,T,รวม,6"">6</a>", Visitor.Html)
    End Sub

    <Fact>
    Public Sub GradeStatisticsLeaveTheUngradedRowOut()
        Dim Visitor As New Browser()
        Visitor.Open("RDInfo.aspx")
        Assert.Equal("สารสนเทศผลการเรียนนักเรียนจังหวัดพิษณุโลก [6501]", Visitor.Text("VSchoolName"))
        ' Only the option values of the category list are collected, so no code beyond 301, 302
        ' and 310 is offered.
        Assert.Equal({"301", "302", "310"}, Regex.Matches(Visitor.Html, "<option[^>]*value=""(\d+)""").Select(Function(m) m.Groups(1).Value))
        Assert.Equal(7, Visitor.Rows("GridView1").Length)
        Assert.DoesNotContain("ไม่มีผลการเรียน", Visitor.Html)
        ' The GPA link holds the area code, category, lower bound, range label and count, and the
        ' count is repeated as the link text.
        Assert.Contains("<a href=""ListGPA.aspx?data=6501XXXXXX,310,3.00,3.00-3.49,7"">7</a>", Visitor.Html)
        Assert.Contains("id=""Chart1"" style=""height:450px;", Visitor.Html)

        Visitor.Follow("พิษณุโลกพิทยาคม")
        Visitor.Choose("finformation", "302")
        Assert.Equal("สารสนเทศผลการเรียนนักเรียนโรงเรียนพิษณุโลกพิทยาคม", Visitor.Text("VSchoolName"))
        ' Index 5 is the sixth bar, the 3.00-3.49 range, drawn after category 302 is chosen for
        ' the picked school.
        Assert.Equal("3.00-3.49=3", Visitor.Points("Chart1")(5))
        Assert.Contains("<a href=""ListGPA.aspx?data=6501010001,302,3.00,3.00-3.49,4"">4</a>", Visitor.Html)
    End Sub
End Class
