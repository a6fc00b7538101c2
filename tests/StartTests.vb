Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>The start (Global.asax), the configuration page and the overview charts.</summary>
Public Class StartTests

    <Fact>
    Public Sub StartBuildsTheConnectionStringOfTheMainDatabase()
        Dim Visitor As New Browser()
        Visitor.Open("RDGraphSH2.aspx")
        ' Label1 shows the built connection string. It must name the ACE OLEDB provider and a
        ' rooted path ending in databases/school.accdb.
        Assert.Matches("^Provider=Microsoft\.ACE\.OLEDB\.12\.0;Data Source=/.+/databases/school\.accdb;", Visitor.Text("Label1"))
    End Sub

    ''' <summary>The pages that query through lblProvider send the connection string neither in the page nor in its view state.</summary>
    <Theory>
    <InlineData("InfoStudent.aspx")>
    <InlineData("RDInfo.aspx")>
    <InlineData("InfoSchool.aspx")>
    <InlineData("Strategy1.aspx")>
    <InlineData("Strategy3.aspx")>
    <InlineData("profile_InfoContent.aspx")>
    Public Sub PagesKeepTheConnectionStringOnTheServer(ByVal page As String)
        Dim Visitor As New Browser()
        Visitor.Open(page)
        ' Reads the hidden view state field from the markup. NotEmpty makes sure the check below
        ' has state to search, so it cannot pass on an empty value.
        Dim State As String = Regex.Match(Visitor.Html, "id=""__VIEWSTATE"" value=""([^""]*)""").Groups(1).Value
        Assert.NotEmpty(State)
        ' The view state is Base64 text, so decoding it exposes any plain file name it holds.
        ' FromBase64String throws if the field is not valid Base64.
        Assert.DoesNotContain("school.accdb", Visitor.Html & Encoding.UTF8.GetString(Convert.FromBase64String(State)))
    End Sub

    <Fact>
    Public Sub ConfigurationPageShowsBothChartQueries()
        Dim Visitor As New Browser()
        Visitor.Open("RDGraphSH2.aspx")
        Assert.Contains("([sGroup] = '101')", Visitor.Text("Label2"))
        Assert.Contains("([sGroup] = '201')", Visitor.Text("Label3"))
    End Sub

    ''' <summary>
    ''' Categories with zero count are skipped. The teacher bars still total 17 and the student bars
    ''' 5006+4+4+5+4+5 = 5028, the same totals the statistics pages show.
    ''' </summary>
    <Fact>
    Public Sub OverviewChartsLeaveEmptyCategoriesOut()
        Dim Visitor As New Browser()
        Visitor.Open("RDGraphSH.aspx")
        Assert.Equal({"ผู้บริหาร=4", "ภาษาไทย=3", "คณิตศาสตร์=3", "วิทยาศาสตร์=2", "สังคมศึกษา=1", "พลศึกษา=1", "ศิลปะ=1",
                      "ภาษาต่างประเทศ=1", "กิจกรรม=1"}, Visitor.Points("Chart1"))
        Assert.Equal({"ม.1=5006", "ม.2=4", "ม.3=4", "ม.4=5", "ม.5=4", "ม.6=5"}, Visitor.Points("Chart2"))
    End Sub

    <Fact>
    Public Sub SessionChartsShowTheConfiguredQueriesWithTitles()
        Dim Visitor As New Browser()
        Visitor.Open("GraphInfo1.aspx")
        Assert.Equal("แผนภูมิจำนวนครู", Visitor.Text("Chart1").Split(" "c)(0))
        ' Unlike the overview page, this chart keeps the zero category, giving ten bars instead of
        ' nine.
        Assert.Contains("การงานอาชีพ=0", Visitor.Points("Chart1"))
        Assert.Equal(10, Visitor.Points("Chart1").Length)
        Assert.StartsWith("แผนภูมิจำนวนนักเรียน", Visitor.Text("Chart2"))
        Assert.Equal(6, Visitor.Points("Chart2").Length)
    End Sub

    <Fact>
    Public Sub StaticPageRenders()
        Dim Visitor As New Browser()
        Visitor.Open("testmasterpage.aspx")
        Assert.Contains("<h1>ระบบสารสนเทศโรงเรียน</h1>", Visitor.Html)
    End Sub
End Class
