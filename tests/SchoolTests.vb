Imports System.Net

''' <summary>School profile and route map, subject results.</summary>
Public Class SchoolTests

    ''' <summary>
    ''' Opens the profile page with no school chosen and checks the province-level view. It then
    ''' follows a school link and checks that each profile field and grid switches to that school.
    ''' </summary>
    <Fact>
    Public Sub SchoolProfileShowsTheProvinceThenThePickedSchool()
        Dim Visitor As New Browser()
        Visitor.Open("InfoSchool.aspx")
        Assert.Equal("จังหวัดพิษณุโลก [6501]", Visitor.Text("VSchoolName"))
        Assert.Equal("16.8211", Visitor.Text("GPS_N"))
        ' Rows are compared as cell texts joined with "|". In the province total row 9 and 8 add
        ' up to 17, the same teacher total that the overview chart and the teacher statistics page
        ' show.
        Assert.Contains("รวม|9|8|17", Visitor.Rows("GridView1"))
        Assert.Contains("ม.6|3|1|4|5", Visitor.Rows("GridView2"))
        ' Only the first cell of each GridView3 row is kept, so this checks row order: three grade
        ' rows, then their subtotal row.
        Assert.Equal({"ม.1", "ม.2", "ม.3", "ม.ต้น"}, Visitor.Rows("GridView3").Select(Function(r) r.Split("|"c)(0)))
        Assert.Equal(4, Visitor.Rows("GridView4").Length)

        Visitor.Follow("พิษณุโลกพิทยาคม")
        Assert.Equal("โรงเรียนพิษณุโลกพิทยาคม  พิษณุโลก [6501010001]", Visitor.Text("VSchoolName"))
        ' Address parts are joined with three non-breaking spaces, with a line break before the
        ' province part. The markup is therefore matched literally instead of through a control's
        ' text.
        Assert.Contains(">บ.99&nbsp;&nbsp;&nbsp;ม.5&nbsp;&nbsp;&nbsp;ถ.สิงหวัฒน์&nbsp;&nbsp;&nbsp;ต.ในเมือง&nbsp;&nbsp;&nbsp;อ.เมืองพิษณุโลก&nbsp;&nbsp;&nbsp;<br>จ.พิษณุโลก&nbsp;&nbsp;&nbsp;ปณ.65000&nbsp;&nbsp;&nbsp;<", Visitor.Html)
        Assert.Contains(">นายสมชาย ใจดี<br>ผู้อำนวยการโรงเรียน<", Visitor.Html)
        Assert.Equal("รองผู้อำนวยการโรงเรียน 4", Visitor.Text("ddpos4"))
        Assert.Equal("นายวิชัย ชัยมงคล", Visitor.Text("director4"))
        Assert.Equal("055-258-011", Visitor.Text("schooltel"))
        Assert.Equal("055-258-012", Visitor.Text("schoolfax"))
        Assert.Contains("href=""http://www.pittayakom.example"">http://www.pittayakom.example</a>", Visitor.Html)
        Assert.Contains("<a href='mailto:info@pittayakom.example?Subject=GPA Center'>info@pittayakom.example</a>", Visitor.Html)
        Assert.Equal("16.8245", Visitor.Text("GPS_N"))
        Assert.Equal("100.2611", Visitor.Text("GPS_E"))
        Assert.Contains(">45&nbsp;ไร่&nbsp;&nbsp;2&nbsp;งาน&nbsp;&nbsp;80&nbsp;ตารางวา&nbsp;&nbsp;<", Visitor.Html)
        Assert.Equal("1 มิถุนายน 2442", Visitor.Text("SchoolDate"))
        ' After the pick, the last row of GridView1 is the school's own total, where 3 and 4 make
        ' 7, not the province's.
        Assert.Equal("รวม|3|4|7", Visitor.Rows("GridView1").Last())
        Assert.Equal(4, Visitor.Rows("GridView3").Length)
    End Sub

    <Fact>
    Public Sub ProfileMarksMissingPartsAndKeepsOnlyWebLinks()
        Dim Visitor As New Browser()
        Visitor.Open("InfoSchool.aspx")
        Visitor.Follow("เฉลิมขวัญสตรี")
        ' This school has no land size, so each of the three size fields shows "-".
        Assert.Contains(">-&nbsp;ไร่&nbsp;&nbsp;-&nbsp;งาน&nbsp;&nbsp;-&nbsp;ตารางวา&nbsp;&nbsp;<", Visitor.Html)
        ' A missing address part is left out entirely, so the house number is followed directly by
        ' the road.
        Assert.Contains(">บ.6&nbsp;&nbsp;&nbsp;ถ.พุทธบูชา&nbsp;&nbsp;&nbsp;ต.ในเมือง", Visitor.Html)
        Assert.Contains("href=""http://www.chalermkwan.example""", Visitor.Html)
        Visitor.Follow("วังทองพิทยาคม")
        ' An ftp address is shown as plain text in an anchor with no href, while the http address
        ' of the previous school became a link.
        Assert.Matches("<a id=""SchoolWeb"">ftp://wangthong.example/</a>", Visitor.Html)
    End Sub

    ''' <summary>
    ''' Each button gives the same school route a different starting point. The second one starts at
    ''' 16.8211,100.2659, whose latitude is the province GPS_N shown on the unpicked profile.
    ''' </summary>
    <Theory>
    <InlineData("Button1", "แผนที่จาก สพฐ. ไป โรงเรียนวังทองพิทยาคม  พิษณุโลก [6501020003]", "13.765402,100.509187")>
    <InlineData("Button2", "แผนที่จากศูนย์กลางจังหวัด ไป โรงเรียนวังทองพิทยาคม  พิษณุโลก [6501020003]", "16.8211,100.2659")>
    Public Sub MapButtonsOpenTheRouteToTheSchool(ByVal button As String, ByVal header As String, ByVal start As String)
        Dim Visitor As New Browser()
        Visitor.Open("InfoSchool.aspx")
        Visitor.Follow("วังทองพิทยาคม")
        Visitor.Click(button)
        Assert.Equal(header, Visitor.Text("MapHeader"))
        Assert.Equal(start, Visitor.Text("FromGPS"))
        Assert.Equal("16.8267,100.4356", Visitor.Text("ToGPS"))
        ' The route parameter is "from;to" URL-encoded. Both sides are lowercased because the case
        ' of the percent-escape hex digits can differ between encoders.
        Assert.Contains("href=""https://www.openstreetmap.org/directions?route=" & WebUtility.UrlEncode(start & ";16.8267,100.4356").ToLower() & """", Visitor.Html.ToLower())
    End Sub

    <Fact>
    Public Sub SubjectResultsFollowGradeAndSchool()
        Dim Visitor As New Browser()
        Visitor.Open("ListSubject.aspx")
        Dim Heading As String = Visitor.Text("VSchoolName")
        ' Choosing a grade before any school is picked keeps the generic heading and leaves the
        ' grid empty.
        Visitor.Choose("BtnSelectMO", "1")
        Assert.Equal(Heading, Visitor.Text("VSchoolName"))
        Assert.Empty(Visitor.Rows("GridView1"))

        ' Picking a school afterwards fills the grid for the grade already chosen, grade 1, and
        ' the heading names that grade and the school.
        Visitor.Follow("พิษณุโลกพิทยาคม")
        Assert.Equal("ผลการเรียนรายวิชานักเรียนชั้นมัธยมศึกษาปีที่ 1  โรงเรียนพิษณุโลกพิทยาคม พิษณุโลก", Visitor.Text("VSchoolName"))
        Assert.Equal({"ท21101", "ค21101"}, Visitor.Rows("GridView1").Select(Function(r) r.Split("|"c)(1)))

        ' Switching to grade 6 keeps the picked school, and the first row starts with a chart
        ' cell.
        Visitor.Choose("BtnSelectMO", "6")
        Assert.Equal("แผนภูมิ|ท33101|ภาษาไทย 6|พื้นฐาน|1|1|2|3|4|5|6|7|8|1|0|1|1|1|0|40", Visitor.Rows("GridView1")(0))
        Assert.Equal(3, Visitor.Rows("GridView1").Length)
        ' The per-subject link carries comma-separated values: school code, grade, subject code,
        ' subject name and two more values. The next test opens exactly this address.
        Assert.Contains("href=""listonesubj.aspx?data=6501010001,6,ค33101,คณิตศาสตร์ 6,1,2""", Visitor.Html)
    End Sub

    <Fact>
    Public Sub OneSubjectShowsCountsPercentagesAndChart()
        Dim Visitor As New Browser()
        Visitor.Open("listonesubj.aspx?data=6501010001,6,ค33101,คณิตศาสตร์ 6,1,2")
        Assert.Contains(">โรงเรียนพิษณุโลกพิทยาคม  พิษณุโลก<br />ผลการเรียนรหัสวิชา ค33101  คณิตศาสตร์ 6  1 หน่วยกิต<", Visitor.Html)
        Assert.Equal("", Visitor.Text("MessageLabel"))
        Assert.Equal({"7", "40"}, {Visitor.Text("G4"), Visitor.Text("GT")})
        ' Each percentage is count divided by total times 100, with two decimals: 7 of 40 gives
        ' 17.50, 1 of 40 gives 2.50, and the total 40 gives 100.00.
        Assert.Equal({"17.50", "2.50", "100.00"}, {Visitor.Text("P4"), Visitor.Text("P9"), Visitor.Text("PT")})
        ' The chart has one point per grade category in a fixed order, and the point for grade 4
        ' equals G4.
        Assert.Equal({"0=0", "1=1", "1.5=2", "2=5", "2.5=6", "3=8", "3.5=9", "4=7", "ร=0", "ผ=1", "มผ=0", "มส=0"}, Visitor.Points("Chart1"))
    End Sub

    <Fact>
    Public Sub OneSubjectWithoutACountRowKeepsTheMarkupTexts()
        Dim Visitor As New Browser()
        ' With 99 in the last field no count row is found. The message appears, the labels keep
        ' their markup text "-", and all twelve chart points are zero.
        Visitor.Open("listonesubj.aspx?data=6501010001,6,ค33101,คณิตศาสตร์ 6,1,99")
        Assert.Equal("ไม่พบผลการเรียนของรายวิชานี้", Visitor.Text("MessageLabel"))
        Assert.Equal({"-", "-"}, {Visitor.Text("G4"), Visitor.Text("PT")})
        Assert.Equal(12, Visitor.Points("Chart1").Count(Function(p) p.EndsWith("=0")))
    End Sub
End Class
