Imports System.Text.RegularExpressions

''' <summary>The cockpit gauges (Strategy1, Strategy3) and the learning-area charts.</summary>
Public Class CockpitTests

    ''' <summary>
    ''' Reads the background colour from the style attribute of each of Gauge1 to Gauge8, always
    ''' giving eight entries. A gauge that is not found gives "".
    ''' </summary>
    Private Shared Function Colours(ByVal visitor As Browser) As String()
        Return Enumerable.Range(1, 8).Select(Function(n) Regex.Match(visitor.Html, "id=""Gauge" & n & """ style=""background-color:(\w+);").Groups(1).Value).ToArray()
    End Function

    ''' <summary>The visible pointers of a gauge, as "Name: value".</summary>
    Private Shared Function Pointers(ByVal visitor As Browser, ByVal gauge As Integer) As String()
        ' Takes the markup from Gauge n up to the next id starting with MStr, so each gauge must
        ' be followed by its MStr label.
        Dim Markup As String = Regex.Match(visitor.Html, "id=""Gauge" & gauge & """.*?id=""MStr", RegexOptions.Singleline).Value
        Return Regex.Matches(Markup, "<div class=""pointer"">(.*?)</div>").Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    <Fact>
    Public Sub CockpitStartsWithTheProvinceAgainstItself()
        Dim Visitor As New Browser()
        Visitor.Open("Strategy1.aspx")
        ' With no school chosen, the school is the province, so every pair of values is equal
        ' (2.57 and 2.57) and every gauge is PaleGreen.
        Assert.Equal("สารสนเทศผลการเรียนเฉลี่ยกลุ่มสาระการเรียนรู้นักเรียนจังหวัดพิษณุโลก", Visitor.Text("VSchoolName"))
        Assert.All(Colours(Visitor), Sub(c) Assert.Equal("PaleGreen", c))
        Assert.Equal("เฉลี่ยโรงเรียน=2.57 จังหวัด=2.57", Visitor.Text("MStr1"))
        Assert.Equal({"Obec: 2.57", "School: 2.57"}, Pointers(Visitor, 1))
    End Sub

    <Fact>
    Public Sub CockpitColoursEachAreaAgainstTheProvince()
        Dim Visitor As New Browser()
        Visitor.Open("Strategy1.aspx")
        Visitor.Choose("fSchool", "6501010002")
        Assert.Equal("สารสนเทศผลการเรียนเฉลี่ยชั้น ม.ปลาย โรงเรียนเฉลิมขวัญสตรี พิษณุโลก", Visitor.Text("VSchoolName"))
        ' Gauge 2 shows 2.48 against 2.46 and is PaleGreen, while gauge 3 shows 2.31 against 2.54
        ' and is LightPink. A school at or above the province turns green, one below turns pink.
        Assert.Equal({"PaleGreen", "PaleGreen", "LightPink", "LightPink", "PaleGreen", "LightPink", "LightPink", "LightPink"}, Colours(Visitor))
        Assert.Equal("เฉลี่ยโรงเรียน=2.48 จังหวัด=2.46", Visitor.Text("MStr2"))
        Assert.Equal("เฉลี่ยโรงเรียน=2.31 จังหวัด=2.54", Visitor.Text("MStr3"))
        ' The red range of gauge 3 ends at the province figure of 2.54 that is shown in MStr3.
        Assert.Contains("Range1: 0.00 - 2.54 OrangeRed", Visitor.Text("Gauge3"))

        ' Changing the level keeps the chosen school: the heading switches from ม.ปลาย to ม.ต้น
        ' for the same school.
        Visitor.Choose("fMO", "J")
        Assert.Equal("สารสนเทศผลการเรียนเฉลี่ยชั้น ม.ต้น โรงเรียนเฉลิมขวัญสตรี พิษณุโลก", Visitor.Text("VSchoolName"))
        Assert.Equal("เฉลี่ยโรงเรียน=2.47 จังหวัด=2.38", Visitor.Text("MStr1"))
    End Sub

    ''' <summary>
    ''' With no school chosen, each level compares the province with itself. S gives 2.57, the same
    ''' as on first load, and J gives 2.38, the province figure in the J check of the test above.
    ''' </summary>
    <Theory>
    <InlineData("1", "2.27")>
    <InlineData("2", "2.40")>
    <InlineData("3", "2.52")>
    <InlineData("J", "2.38")>
    <InlineData("4", "2.54")>
    <InlineData("5", "2.50")>
    <InlineData("6", "2.66")>
    <InlineData("S", "2.57")>
    Public Sub EachGradeCodeReadsItsLevel(ByVal code As String, ByVal thai As String)
        Dim Visitor As New Browser()
        Visitor.Open("Strategy1.aspx")
        Visitor.Choose("fMO", code)
        Assert.Equal("เฉลี่ยโรงเรียน=" & thai & " จังหวัด=" & thai, Visitor.Text("MStr1"))
    End Sub

    <Fact>
    Public Sub CockpitButtonsOpenTheComparisonAndTheCharts()
        Dim Visitor As New Browser()
        Visitor.Open("Strategy1.aspx")
        ' On the comparison page both lists start on the province (6501XXXXXX). Equal values there
        ' give Pink, not the PaleGreen that Strategy1 shows for equal values.
        Visitor.Click("Button2")
        Assert.Matches("<select name=""fSchool2""[^>]*>\s*<option selected=""selected"" value=""6501XXXXXX"">พิษณุโลก</option>", Visitor.Html)
        Assert.Equal("เฉลี่ยโรงเรียน1=2.57 โรงเรียน2=2.57", Visitor.Text("MStr1"))
        Assert.All(Colours(Visitor), Sub(c) Assert.Equal("Pink", c))

        Visitor.Open("Strategy1.aspx")
        Visitor.Click("Button1")
        Assert.Equal("สารสนเทศผลการเรียนเฉลี่ยกลุ่มสาระการเรียนรู้นักเรียนจังหวัดพิษณุโลก", Visitor.Text("VSchoolName"))
        ' With no school chosen, the school series and the province series of ChartS hold the same
        ' points.
        Assert.Equal(Visitor.Points("ChartS", "Series2"), Visitor.Points("ChartS"))
        Assert.Equal("ไทย=2.57", Visitor.Points("ChartS")(0))
    End Sub

    <Fact>
    Public Sub ComparisonColoursSchoolOneAgainstSchoolTwo()
        Dim Visitor As New Browser()
        Visitor.Open("Strategy3.aspx")
        Visitor.Choose("fSchool", "6501010002")
        Visitor.Choose("fSchool2", "6501010001")
        ' School one at 2.74 against school two at 2.90 makes the first gauge Turquoise, while
        ' equal values (above) give Pink.
        Assert.Equal({"Turquoise", "Pink", "Turquoise", "Turquoise", "Turquoise", "Turquoise", "Turquoise", "Turquoise"}, Colours(Visitor))
        Assert.Equal("เฉลี่ยโรงเรียน1=2.74 โรงเรียน2=2.90", Visitor.Text("MStr1"))
        ' Pointers are listed in declared order, counting only the visible ones. Here a Region
        ' pointer shows school two's 2.90, and Obec keeps the province's 2.57.
        Assert.Equal({"Obec: 2.57", "Region: 2.90", "School: 2.74"}, Pointers(Visitor, 1))
    End Sub

    <Fact>
    Public Sub LearningAreaChartsCompareTheSchoolWithTheProvince()
        Dim Visitor As New Browser()
        Visitor.Open("profile_InfoContent.aspx")
        Visitor.Choose("fSchool", "6501020003")
        Assert.Equal("สารสนเทศผลการเรียนเฉลี่ยกลุ่มสาระการเรียนรู้โรงเรียนวังทองพิทยาคม พิษณุโลก", Visitor.Text("VSchoolName"))
        ' Values appear in the chart's default Double format, so 2.2 and 2.7 have no trailing
        ' zero.
        Assert.Equal({"ไทย=2.2", "คณิต=2.37", "วิทย์=2.26", "สังคม=3.18", "พละ=2.7", "ศิลป=3.05", "การงาน=3.18", "ภาษา=1.82"}, Visitor.Points("Chart1"))
        Assert.Equal("ไทย=2.27", Visitor.Points("Chart1", "Series2")(0))
        Assert.Equal("ไทย=1.89", Visitor.Points("ChartS")(0))
        Assert.Equal("ไทย=2.57", Visitor.Points("ChartS", "Series2")(0))
    End Sub
End Class
