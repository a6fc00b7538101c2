' Builds a grid of teachers for one school, or for every school whose sch_id starts with the same
' four characters, filtered on one category column and one value, all taken from the
' comma-separated "data" query string. Page_Load runs three queries in order on the session's
' connection string: the office name for the heading, the category description for the heading,
' and then the teacher rows. Each teacher row is copied into a seven-column string table bound to
' TeacView. First and last names pass through MyDecrypt, and the XContent code becomes a label
' through IsContent. MyDecrypt uses xDeCrypt and SumAscii to reverse a character interleave and
' then a columnar transposition.
Imports System.Data.OleDb
Imports System.Web.UI.WebControls

Public Class ListTeacher
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim SqlTxt As String
        Dim MyTbl1 As DataTable
        Dim MyRow1 As DataRow
        '---Server
        Dim TeacDT As OleDbDataAdapter
        Dim TeacACB As OleDbConnection
        Dim TeacDS As DataSet
        Dim TeacRow As DataRow
        Dim HeadTxt, colTxt, whereTxt As String
        Dim SchoolDT As OleDbDataAdapter
        Dim SchoolACB As OleDbConnection
        Dim SchoolDS As DataSet
        Dim SchParam As String
        Dim ValueParam As String = Nothing

        ' The query string must hold at least five comma-separated parts: office code, category
        ' code, value, value label and a bracketed suffix. Fewer parts make the later index
        ' lookups throw, and a missing "data" key makes Split fail on Nothing.
        Dim UserQstr As String = Request.QueryString("data")
        Dim myQS As Array = UserQstr.Split(","c)

        HeadTxt = ""
        SqlTxt = "" : whereTxt = ""
        ' Every connection below is built from this session value, so it must be set before the
        ' page loads.
        Dim mainConnection As String = Session("PVProvider")

        '---------------------------  Header
        SchoolACB = New OleDbConnection(mainConnection)
        ' The office code must have at least ten characters. When characters five to ten are all
        ' X, the first four plus a % wildcard match every school starting with them, and the
        ' heading comes from sch_PROVINCE; for example, "1234XXXXXX" gives "1234%".
        If myQS(0).ToString.Substring(4, 6) = "XXXXXX" Then
            SchParam = myQS(0).ToString.Substring(0, 4) & "%"
            SqlTxt = "SELECT top 1 [sch_PROVINCE] as [OfficeName] FROM [A_SchoolInformation] " _
                & "WHERE [sch_id] like ? order by [sch_id]"
            HeadTxt = "รายชื่อบุคลากรครูจังหวัด"
            ' whereTxt uses the same comparison as the heading query, so the same SchParam can be
            ' passed again to the teacher query.
            whereTxt = "((A_TEACHERS.sch_id) like ?)"
        Else
            SchParam = myQS(0).ToString
            SqlTxt = "SELECT top 1 [sch_name] as [OfficeName] FROM [A_SchoolInformation] " _
                & "WHERE [sch_id] = ? order by [sch_id]"
            HeadTxt = "รายชื่อบุคลากรครูโรงเรียน"
            whereTxt = "((A_TEACHERS.sch_id) = ?)"
        End If

        SchoolDT = New OleDbDataAdapter(SqlTxt, SchoolACB)
        SchoolDT.SelectCommand.Parameters.AddWithValue("?", SchParam)
        SchoolDS = New DataSet
        SchoolDT.Fill(SchoolDS, "myBuff")
        ' Rows(0) throws when no school matches, so the office code must exist in
        ' A_SchoolInformation.
        HeadTxt = HeadTxt & SchoolDS.Tables("myBuff").Rows(0)("OfficeName").ToString
        SchoolDS = Nothing
        SchoolACB.Close() : SchoolACB = Nothing
        '----------check
        Dim CodeACB = New OleDbConnection(mainConnection)
        SqlTxt = "SELECT top 1 [description]  FROM [A_Code] WHERE [DataCode] = ?"
        Dim CodeDT = New OleDbDataAdapter(SqlTxt, CodeACB)
        CodeDT.SelectCommand.Parameters.AddWithValue("?", myQS(1).ToString)
        Dim CodeDS = New DataSet
        CodeDT.Fill(CodeDS, "myBuff2")
        ' Substring(15) drops the first fifteen characters of the description, so a shorter
        ' description throws. The rest, followed by the value label myQS(3), forms the second part
        ' of the heading.
        HeadTxt = HeadTxt + "  " + CodeDS.Tables("myBuff2").Rows(0)("description").ToString.Substring(15) _
                    + myQS(3).ToString
        CodeDS = Nothing
        CodeACB.Close() : CodeACB = Nothing

        ' The whole heading is HTML-encoded because it mixes database text with raw query-string
        ' parts.
        HeaderTxt.Text = Server.HtmlEncode(HeadTxt & " [" & myQS(4).ToString & "]")

        '------------ Column of the category
        Select Case myQS(1)
            Case "101"
                colTxt = "A_TEACHERS.XContent"
            Case "102"
                colTxt = "A_TEACHERS.Blood_Group"
            Case "103"
                colTxt = "A_TEACHERS.BirthYear"
            Case "104"
                colTxt = "A_TEACHERS.ExpireYear"
            Case "105"
                colTxt = "A_TEACHERS.AgeYear"

            Case "106"
                colTxt = "A_TEACHERS.T_TAMBOL"
            Case "107"
                colTxt = "A_TEACHERS.T_AMPHUR"
            Case "108"
                colTxt = "A_TEACHERS.T_PROVINCE"

            Case "109"
                colTxt = "A_TEACHERS.EdGraduate"
            Case "110"
                colTxt = "A_TEACHERS.Major"
            Case "111"
                colTxt = "A_TEACHERS.Certification"
            Case Else
                colTxt = ""

        End Select
        '------------
        If myQS(2).ToString = "X" Or myQS(2) = "XXXX" Then
            SqlTxt = "SELECT A_TEACHERS.TeacCode, A_TEACHERS.PREFIX, A_TEACHERS.FIRSTNAME, " _
                & "A_TEACHERS.LASTNAME, A_TEACHERS.sch_id, A_TEACHERS.XContent,A_SchoolInformation.sch_name, " _
                & "A_SchoolInformation.sch_PROVINCE," & colTxt & " as DataCode " _
                & "FROM A_TEACHERS INNER JOIN A_SchoolInformation ON A_TEACHERS.sch_id = A_SchoolInformation.sch_id" _
                & " WHERE(" & whereTxt & " And ( ((" & colTxt & ") = '')" _
                & " Or ((" & colTxt & ") is Null )) )" _
                & " ORDER BY A_TEACHERS.sch_id,A_TEACHERS.TeacCode "

        ElseIf myQS(2).ToString = "T" Or myQS(3) = "รวม" Then
            ' This branch is reached for "T", or when myQS(3) equals the fixed Thai label. It
            ' lists every teacher with a non-empty value in the column.
            SqlTxt = "SELECT A_TEACHERS.TeacCode, A_TEACHERS.PREFIX, A_TEACHERS.FIRSTNAME, " _
                & "A_TEACHERS.LASTNAME, A_TEACHERS.sch_id, A_TEACHERS.XContent,A_SchoolInformation.sch_name, " _
                & "A_SchoolInformation.sch_PROVINCE," & colTxt & " as DataCode " _
                & "FROM A_TEACHERS INNER JOIN A_SchoolInformation ON A_TEACHERS.sch_id = A_SchoolInformation.sch_id" _
                & " WHERE(" & whereTxt & " And ((" & colTxt & ") <> ''))" _
                & "ORDER BY A_TEACHERS.sch_id,A_TEACHERS.TeacCode "

        Else
            ' Any other value is matched exactly and becomes the second ? in the statement, after
            ' the school placeholder inside whereTxt.
            ValueParam = myQS(2).ToString
            SqlTxt = "SELECT A_TEACHERS.TeacCode, A_TEACHERS.PREFIX, A_TEACHERS.FIRSTNAME, " _
               & "A_TEACHERS.LASTNAME, A_TEACHERS.sch_id, A_TEACHERS.XContent,A_SchoolInformation.sch_name, " _
               & "A_SchoolInformation.sch_PROVINCE," & colTxt & " as DataCode " _
               & "FROM A_TEACHERS INNER JOIN A_SchoolInformation ON A_TEACHERS.sch_id = A_SchoolInformation.sch_id" _
               & " WHERE(" & whereTxt & " And ((" & colTxt & ") = ?))" _
               & "ORDER BY A_TEACHERS.sch_id,A_TEACHERS.TeacCode "
        End If
        '----------------DT
        MyTbl1 = New DataTable
        ' The seven string columns hold, in order: teacher code, prefix with first name, last
        ' name, school name, province, subject label and the category value.
        MyTbl1.Columns.Add(New Data.DataColumn("cData1", GetType(String)))
        MyTbl1.Columns.Add(New Data.DataColumn("cData2", GetType(String)))
        MyTbl1.Columns.Add(New Data.DataColumn("cData3", GetType(String)))
        MyTbl1.Columns.Add(New Data.DataColumn("cData4", GetType(String)))
        '-----------------2013/05/20
        MyTbl1.Columns.Add(New Data.DataColumn("cData5", GetType(String)))
        MyTbl1.Columns.Add(New Data.DataColumn("cData6", GetType(String)))
        '-----------------2013/07/25
        MyTbl1.Columns.Add(New Data.DataColumn("cData7", GetType(String)))

        '----------------Server
        TeacACB = New OleDbConnection(mainConnection)
        TeacDT = New OleDbDataAdapter(SqlTxt, TeacACB)
        ' OleDb binds ? placeholders by position, not by name, so SchParam must be added before
        ' ValueParam to follow their order in the WHERE clause. ValueParam is non-Nothing only in
        ' the exact-value branch, the only statement with a second placeholder.
        TeacDT.SelectCommand.Parameters.AddWithValue("?", SchParam)
        If ValueParam IsNot Nothing Then TeacDT.SelectCommand.Parameters.AddWithValue("?", ValueParam)
        TeacDS = New DataSet
        TeacDT.Fill(TeacDS, "dBuff")
        ' An empty result leaves MyTbl1 with its columns but no rows, so the grid binds to an
        ' empty table.
        If TeacDS.Tables(0).Rows.Count > 0 Then
            For Each TeacRow In TeacDS.Tables(0).Rows
                MyRow1 = MyTbl1.NewRow
                MyRow1("cData1") = TeacRow("TeacCode").ToString
                '---Tch01
                MyRow1("cData2") = TeacRow("PREFIX").ToString & MyDecrypt(TeacRow("FIRSTNAME").ToString)
                '---TchStu02
                MyRow1("cData3") = MyDecrypt(TeacRow("LASTNAME").ToString)
                '---TchYear01
                MyRow1("cData4") = TeacRow("sch_name").ToString
                MyRow1("cData5") = TeacRow("sch_PROVINCE").ToString
                ' XContent is always the subject code, whatever category was chosen; the chosen
                ' column arrives under the alias DataCode.
                MyRow1("cData6") = IsContent(TeacRow("XContent").ToString)
                MyRow1("cData7") = TeacRow("DataCode").ToString
                MyTbl1.Rows.Add(MyRow1)
            Next
        End If
        TeacDS = Nothing
        TeacACB.Close() : TeacACB = Nothing
        TeacView.DataSource = MyTbl1
        TeacView.DataBind()

        ' Alignment is set by index on TeacView's declared columns after binding. Indexes 2, 3, 4
        ' and 6 are left-aligned, and the others keep the grid's setting.
        TeacView.Columns(2).ItemStyle.HorizontalAlign = HorizontalAlign.Left
        TeacView.Columns(3).ItemStyle.HorizontalAlign = HorizontalAlign.Left
        TeacView.Columns(4).ItemStyle.HorizontalAlign = HorizontalAlign.Left
        TeacView.Columns(6).ItemStyle.HorizontalAlign = HorizontalAlign.Left

    End Sub

    ''' <summary>
    ''' After trimming, text of seven characters or fewer is returned as it is. Longer text is
    ''' unscrambled by xDeCrypt and then taken back through a columnar transposition whose width
    ''' comes from SumAscii.
    ''' </summary>
    Function MyDecrypt(ByVal cTxt As String) As String
        Dim Ix, Jx As Integer
        Dim xDn, yDn As String
        Dim MyKeyNumber As Integer, Xlength As Integer, CountRec As Integer, ColCount As Integer, ReadCount As Integer, SeekChr As Integer

        Dim xStr As String = ""
        MyKeyNumber = 7
        xDn = ""
        yDn = ""
        CountRec = 0
        xStr = cTxt.Trim
        If xStr.Length > MyKeyNumber Then
            yDn = xDeCrypt(xStr)
            CountRec = xStr.Length
            ' SumAscii adds character codes, and reordering characters does not change that total,
            ' so the scrambled text gives the same width as the plain text. The width always lies
            ' between 7 and 13.
            ColCount = SumAscii(xStr) Mod MyKeyNumber + MyKeyNumber
            ' Xlength is the row count rounded up. For example, ten characters with width 7 give
            ' Int(10/7) = 1, plus one for the remainder of 3, so 2 rows.
            Xlength = CInt(Int(CountRec / ColCount))
            If CountRec Mod ColCount > 0 Then Xlength += 1
            ' VB array bounds are upper indexes, so one spare row and one spare column exist
            ' beyond those used. Every used cell is prefilled with # to mark places the text does
            ' not reach.
            Dim MyArray(Xlength, ColCount) As Char
            For Ix = 1 To Xlength
                For Jx = 1 To ColCount
                    MyArray(Ix - 1, Jx - 1) = "#"c
                Next
            Next
            ReadCount = 0
            ' Characters of yDn are dealt out column by column into the cells whose row-major
            ' position SeekChr lies within the text. With 10 characters and width 7, columns 1 to
            ' 3 take two characters each (positions 1 and 8, 2 and 9, 3 and 10), and columns 4 to
            ' 7 take one each.
            For Jx = 1 To ColCount
                For Ix = 1 To Xlength
                    SeekChr = (Ix - 1) * ColCount + 1 + (Jx - 1)

                    If SeekChr <= CountRec Then
                        ReadCount += 1
                        MyArray(Ix - 1, Jx - 1) = yDn.Substring(ReadCount - 1, 1)
                    End If
                Next
            Next
            xDn = ""
            ' Reading row by row restores the row-major order. Exit For leaves only the inner
            ' loop, so a # ends the current row and reading carries on with the next row.
            ' Character code 251 is output as a space.
            For Ix = 1 To Xlength
                For Jx = 1 To ColCount
                    '---if Mychr = # is end group 
                    If MyArray(Ix - 1, Jx - 1) = "#" Then Exit For
                    '---then space or any Char
                    If Asc(MyArray(Ix - 1, Jx - 1)) = 251 Then
                        xDn &= " "
                    Else
                        xDn &= MyArray(Ix - 1, Jx - 1)
                    End If
                Next
            Next
            xStr = xDn
        End If
        MyDecrypt = xStr

        Return MyDecrypt
    End Function

    ''' <summary>
    ''' Takes every second character counting back from the last, in reverse order, then appends the
    ''' remaining characters in their original order. For example, "abcdef" becomes "fdbace" and
    ''' "abcde" becomes "ecabd".
    ''' </summary>
    Function xDeCrypt(ByVal encx As String) As String
        Dim Ix As Integer, cEn As String, cDn As String, sEn As String, tEn As String
        Dim xLen As Integer
        sEn = encx.Trim
        cDn = "" : xLen = sEn.Length
        For Ix = xLen To 1 Step -2
            cEn = sEn.Substring(Ix - 1, 1)
            cDn = cDn & cEn
        Next
        tEn = ""
        For Ix = xLen - 1 To 1 Step -2
            cEn = sEn.Substring(Ix - 1, 1)
            tEn = cEn & tEn
        Next
        cDn = cDn & tEn
        Return cDn
    End Function
    ''' <summary>
    ''' Adds the Asc codes of the trimmed text; empty text gives 0.
    ''' </summary>
    Function SumAscii(ByVal cTxt As String) As Integer
        Dim ix As Integer
        Dim MyTxt As String
        Dim MySUM As Integer = 0
        MyTxt = ""
        MyTxt = cTxt.Trim
        For ix = 1 To MyTxt.Length
            MySUM = MySUM + Asc(MyTxt.Substring(ix - 1, 1))
        Next
        Return MySUM
    End Function

    ''' <summary>
    ''' Turns a single-digit code from "0" to "9" into a fixed Thai label. Any other value,
    ''' including an empty string, gives "-".
    ''' </summary>
    Function IsContent(ByVal xStr As String) As String
        '----Disp แปลงชื่อย่อ เป็นชื่อเต็ม
        Dim ResultData As String = "-"
        Select Case xStr
            Case "0"
                ResultData = "ผู้บริหาร"
            Case "1"
                ResultData = "ภาษาไทย"
            Case "2"
                ResultData = "คณิตศาสตร์"
            Case "3"
                ResultData = "วิทยาศาสตร์"
            Case "4"
                ResultData = "สังคมศึกษา"
            Case "5"
                ResultData = "พลศึกษา"
            Case "6"
                ResultData = "ศิลปะ"
            Case "7"
                ResultData = "การงานอาชีพ"
            Case "8"
                ResultData = "ภาษาต่างประเทศ"
            Case "9"
                ResultData = "กิจกรรม"
        End Select
        Return ResultData
    End Function

End Class
