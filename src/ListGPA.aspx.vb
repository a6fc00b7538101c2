Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Web.UI.WebControls

Partial Class ListGPA
    Inherits System.Web.UI.Page
    Public MaxDisplay As Integer = 5000 'จำนวนระเบียนข้อมูลที่ให้แสดงในหน้าจอ

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The "data" query value is a comma-separated list and must hold at least five items: item
        ' 0 is a school or area key, item 1 a three-digit GPA code, item 3 a range text read by
        ' fixed positions, and item 4 is shown in brackets after the header.
        Dim x As String = Request.QueryString("data")
        Dim kData As Array = x.Split(",")
        Dim HeaderString As String = ""
        Dim cSQL As String = ""
        Dim fSQL As String = ""
        Dim Provider As String = Session("PVProvider")
        Dim OleCon As OleDbConnection = New OleDbConnection(Provider)
        Dim OleDA As OleDbDataAdapter
        Dim OleDs As DataSet
        Dim CreditWhere As String = ""
        Dim SchoolKey As String = ""
        ' When characters 5 to 10 of the key are "XXXXXX", the request covers a whole province.
        ' The first four characters plus "%" become a LIKE pattern that matches every sch_id with
        ' that prefix, and the header takes the province name. Otherwise sch_id must match exactly
        ' and the header takes the school name. The key needs at least 10 characters.
        If kData(0).ToString.Substring(4, 6) = "XXXXXX" Then
            SchoolKey = kData(0).ToString.Substring(0, 4) & "%"
            cSQL = "SELECT top 1 [sch_PROVINCE] as [OfficeName] FROM [A_SchoolInformation] WHERE [sch_id] like ? order by [sch_id]"
            HeaderString = "รายชื่อนักเรียนจังหวัด"
            ' CreditWhere holds one "?" placeholder. OleDb binds parameters by position, so
            ' SchoolKey is always added first and the two GPA bounds after it, in both later
            ' queries.
            CreditWhere = "(( A_CREDITSNEW.sch_id) like ?)"
        Else
            SchoolKey = kData(0).ToString
            cSQL = "SELECT top 1 [sch_name] as [OfficeName] FROM [A_SchoolInformation] WHERE [sch_id] = ? order by [sch_id]"
            HeaderString = "รายชื่อนักเรียนโรงเรียน"
            CreditWhere = "(( A_CREDITSNEW.sch_id) = ?)"
        End If
        OleDA = New OleDbDataAdapter(cSQL, OleCon)
        OleDA.SelectCommand.Parameters.AddWithValue("?", SchoolKey)
        OleDs = New DataSet()
        OleDA.Fill(OleDs, "myBuff")
        ' Rows(0) expects the lookup to have found a row.
        HeaderString &= OleDs.Tables("myBuff").Rows(0).Item("OfficeName").ToString
        OleDs = Nothing
        OleCon.Close()
        OleCon = Nothing
        OleCon = New OleDbConnection(Provider)
        ' A new connection is built for each query. Fill opens a closed connection itself and
        ' closes it again afterwards.
        cSQL = "SELECT top 1 [description]  FROM [A_Code] WHERE [DataCode] = ?"
        OleDA = New OleDbDataAdapter(cSQL, OleCon)
        OleDA.SelectCommand.Parameters.AddWithValue("?", kData(1).ToString)
        OleDs = New DataSet()
        OleDA.Fill(OleDs, "myBuff2")
        ' The code description is used from its 16th character onward, so it must be at least 15
        ' characters long. The raw range text from item 3 is appended after it.
        HeaderString &= "  " & OleDs.Tables("myBuff2").Rows(0).Item("description").ToString.Substring(15) & kData(3).ToString
        OleDs = Nothing
        OleCon.Close()
        OleCon = Nothing
        ' The header mixes database text with query-string text, so it is HTML-encoded before
        ' display.
        HeaderTxt.Text = Server.HtmlEncode(HeaderString & " [" & kData(4).ToString & "]")
        Dim cDataCode As String = ""
        Dim cData1Fld As String = ""
        ' The range text is read by position. For "2.00-3.00", Substring(0, 4) gives "2.00" and
        ' Substring(5, 4) gives "3.00".
        Dim cParaFrom As String = kData(3).ToString.Substring(0, 4)
        Dim cParaTo As String = kData(3).ToString.Substring(5, 4)
        ' Raising a lower bound of 0.00 to 0.01 leaves rows whose GPA is exactly 0 outside the
        ' range.
        If cParaFrom = "0.00" Then
            cParaFrom = "0.01"
        End If
        ' Each code selects a pair of GPA and credit-unit columns. Codes 301 to 308 select GPA1 to
        ' GPA8, 310 selects the plain GPA, and 311 to 316 select GPA11, 12, 21, 22, 31 and 32. The
        ' column names come only from these literals before they are joined into SQL. Any other
        ' code leaves both names empty.
        Select Case kData(1)
            Case "301"
                cDataCode = "A_CREDITSNEW.GPA1"
                cData1Fld = "A_CREDITSNEW.Unit1"
            Case "302"
                cDataCode = "A_CREDITSNEW.GPA2"
                cData1Fld = "A_CREDITSNEW.Unit2"
            Case "303"
                cDataCode = "A_CREDITSNEW.GPA3"
                cData1Fld = "A_CREDITSNEW.Unit3"
            Case "304"
                cDataCode = "A_CREDITSNEW.GPA4"
                cData1Fld = "A_CREDITSNEW.Unit4"
            Case "305"
                cDataCode = "A_CREDITSNEW.GPA5"
                cData1Fld = "A_CREDITSNEW.Unit5"
            Case "306"
                cDataCode = "A_CREDITSNEW.GPA6"
                cData1Fld = "A_CREDITSNEW.Unit6"
            Case "307"
                cDataCode = "A_CREDITSNEW.GPA7"
                cData1Fld = "A_CREDITSNEW.Unit7"
            Case "308"
                cDataCode = "A_CREDITSNEW.GPA8"
                cData1Fld = "A_CREDITSNEW.Unit8"
            Case "310"
                cDataCode = "A_CREDITSNEW.GPA"
                cData1Fld = "A_CREDITSNEW.Unit"
            Case "311"
                cDataCode = "A_CREDITSNEW.GPA11"
                cData1Fld = "A_CREDITSNEW.Unit11"
            Case "312"
                cDataCode = "A_CREDITSNEW.GPA12"
                cData1Fld = "A_CREDITSNEW.Unit12"
            Case "313"
                cDataCode = "A_CREDITSNEW.GPA21"
                cData1Fld = "A_CREDITSNEW.Unit21"
            Case "314"
                cDataCode = "A_CREDITSNEW.GPA22"
                cData1Fld = "A_CREDITSNEW.Unit22"
            Case "315"
                cDataCode = "A_CREDITSNEW.GPA31"
                cData1Fld = "A_CREDITSNEW.Unit31"
            Case "316"
                cDataCode = "A_CREDITSNEW.GPA32"
                cData1Fld = "A_CREDITSNEW.Unit32"
        End Select
        ' Both queries use the same joins and filter. A student row is listed only if a credit row
        ' matches on both ID and SCH_ID, its GPA lies between the bounds inclusive, and its unit
        ' column is above zero. Rows are sorted by school, then xMO, then room, then ID.
        cSQL = "SELECT A_STUDENTS.ID, A_STUDENTS.PREFIX, A_STUDENTS.FIRSTNAME, A_STUDENTS.LASTNAME, A_STUDENTS.PIN, A_STUDENTS.SCH_ID, A_STUDENTS.xMO, A_STUDENTS.ROOM, A_SchoolInformation.sch_name, A_SchoolInformation.sch_PROVINCE," _
        & cDataCode & " as DataCode FROM (A_CREDITSNEW INNER JOIN A_STUDENTS ON (A_CREDITSNEW.ID = A_STUDENTS.ID) AND (A_CREDITSNEW.SCH_ID = A_STUDENTS.SCH_ID)) INNER JOIN A_SchoolInformation ON A_STUDENTS.SCH_ID = A_SchoolInformation.sch_id WHERE(" _
        & CreditWhere _
        & " And (((" & cDataCode & ") >= ?) And ((" & cDataCode & ") <= ?) And ((" & cData1Fld & ") > 0) )) ORDER BY  A_STUDENTS.SCH_ID,A_STUDENTS.xMO, A_STUDENTS.ROOM,A_STUDENTS.ID"
        fSQL = "SELECT count(A_CREDITSNEW.GPA) as RecCount FROM (A_CREDITSNEW INNER JOIN A_STUDENTS ON (A_CREDITSNEW.ID = A_STUDENTS.ID) AND (A_CREDITSNEW.SCH_ID = A_STUDENTS.SCH_ID)) INNER JOIN A_SchoolInformation ON A_STUDENTS.SCH_ID = A_SchoolInformation.sch_id WHERE( " _
        & CreditWhere _
        & " AND (  ((" & cDataCode & ") >= ?) And ((" & cDataCode & ") <= ?) And ((" & cData1Fld & ") > 0) ))"
        Dim RecCount As Integer
        OleCon = New OleDbConnection(Provider)
        OleDA = New OleDbDataAdapter(fSQL, OleCon)
        OleDA.SelectCommand.Parameters.AddWithValue("?", SchoolKey)
        ' Val reads the leading numeric text, so "2.00" becomes 2 and "3.00" becomes 3.
        OleDA.SelectCommand.Parameters.AddWithValue("?", Val(cParaFrom))
        OleDA.SelectCommand.Parameters.AddWithValue("?", Val(cParaTo))
        OleDs = New DataSet()
        OleDA.Fill(OleDs, "cBuff")
        RecCount = OleDs.Tables("cBuff").Rows(0).Item("RecCount")
        OleDs = Nothing
        OleCon.Close()
        OleCon = Nothing
        ' The count query runs before any rows are fetched. With MaxDisplay at 5000, a count of
        ' 5001 leaves only the message on the page, and the grid is never bound.
        If RecCount > MaxDisplay Then
            MessageLabel.Text = "ขออภัยในความไม่สะดวก...พบข้อมูลจำนวน " + RecCount.ToString + " ระเบียน...มากกว่าที่โปรแกรมกำหนด " + MaxDisplay.ToString + " ระเบียน...ตรวจสอบข้อมูลใหม่จากรายการย่อยอื่น !"
            Exit Sub
        Else
            MessageLabel.Text = "[" + RecCount.ToString + "]"
        End If
        Dim tabledata As DataTable
        Dim oRow As DataRow
        tabledata = New DataTable
        ' The grid gets eight columns. cData8 is typed Single so the GPA stays numeric, while the
        ' others hold display text.
        tabledata.Columns.Add(New DataColumn("cData1", GetType(String)))
        tabledata.Columns.Add(New DataColumn("cData2", GetType(String)))
        tabledata.Columns.Add(New DataColumn("cData3", GetType(String)))
        tabledata.Columns.Add(New DataColumn("cData4", GetType(String)))
        tabledata.Columns.Add(New DataColumn("cData5", GetType(String)))
        tabledata.Columns.Add(New DataColumn("cData6", GetType(String)))
        tabledata.Columns.Add(New DataColumn("cData7", GetType(String)))
        tabledata.Columns.Add(New DataColumn("cData8", GetType(Single)))
        OleCon = New OleDbConnection(Provider)
        OleDA = New OleDbDataAdapter(cSQL, OleCon)
        OleDA.SelectCommand.Parameters.AddWithValue("?", SchoolKey)
        OleDA.SelectCommand.Parameters.AddWithValue("?", Val(cParaFrom))
        OleDA.SelectCommand.Parameters.AddWithValue("?", Val(cParaTo))
        OleDs = New DataSet()
        OleDA.Fill(OleDs, "dBuff")
        If OleDs.Tables(0).Rows.Count > 0 Then
            For Each kRec As DataRow In OleDs.Tables(0).Rows
                oRow = tabledata.NewRow()
                ' The "UserStatus" value is read from Application state, which all sessions share.
                ' When it is "Y", the grid shows the full ID, the decoded names and the PIN.
                If CStr(Application.Item("UserStatus")) = "Y" Then
                    oRow.Item("cData1") = kRec.Item("ID").ToString
                    oRow.Item("cData2") = kRec.Item("PREFIX").ToString & MyDecrypt(kRec.Item("FIRSTNAME").ToString)
                    oRow.Item("cData3") = MyDecrypt(kRec.Item("LASTNAME").ToString)
                    oRow.Item("cData4") = kRec.Item("PIN").ToString
                Else
                    ' The masked form keeps the first three ID characters followed by "XX". Each
                    ' name becomes one X per character of the stored, undecoded text, so the mask
                    ' length follows the stored form. The PIN keeps its first six characters
                    ' followed by "XXXX".
                    oRow.Item("cData1") = Left(kRec.Item("ID").ToString, 3) & "XX"
                    oRow.Item("cData2") = kRec.Item("PREFIX").ToString & Me.Duplicate("X", kRec.Item("FIRSTNAME").ToString.Length)
                    oRow.Item("cData3") = Me.Duplicate("X", kRec.Item("LASTNAME").ToString.Length)
                    oRow.Item("cData4") = Left(kRec.Item("PIN").ToString, 6) & "XXXX"
                End If
                oRow.Item("cData5") = kRec.Item("sch_name").ToString
                oRow.Item("cData6") = kRec.Item("sch_PROVINCE").ToString
                oRow.Item("cData7") = kRec.Item("xMo").ToString & "/" & kRec.Item("Room").ToString
                oRow.Item("cData8") = kRec.Item("DataCode")
                tabledata.Rows.Add(oRow)
            Next
        End If
        OleDs = Nothing
        OleCon.Close()
        OleCon = Nothing
        TeacView.DataSource = tabledata
        TeacView.DataBind()
        TeacView.Columns(2).ItemStyle.HorizontalAlign = HorizontalAlign.Left
        TeacView.Columns(3).ItemStyle.HorizontalAlign = HorizontalAlign.Left
        TeacView.Columns(5).ItemStyle.HorizontalAlign = HorizontalAlign.Left
        TeacView.Columns(6).ItemStyle.HorizontalAlign = HorizontalAlign.Left
    End Sub
    ''' <summary>
    ''' Trimmed text of 7 characters or fewer is returned unchanged. Longer text first goes through
    ''' xDeCrypt and is then laid out in a grid. The grid width is v = (SumAscii mod 7) + 7, which
    ''' falls between 7 and 13, and the row count is the length divided by v, rounded up. xDeCrypt
    ''' only reorders characters, so the sum is the same before and after it. Example: length 20 and
    ''' a code sum of 1000 give 1000 mod 7 = 6, so v = 13, and 20 / 13 rounds up to 2 rows.
    ''' </summary>
    Function MyDecrypt(ByVal cTxt As String) As String
        MyDecrypt = ""
        Dim CutFix As Integer = 7
        Dim cResult As String = ""
        Dim [cStr] As String = ""
        Dim nDigit As Integer = 0
        Dim MyLen As Integer
        MyDecrypt = cTxt.Trim
        If MyDecrypt.Length <= CutFix Then
            Exit Function
        End If
        Dim v As Integer
        Dim idraw As Integer
        [cStr] = xDeCrypt(MyDecrypt)
        nDigit = MyDecrypt.Length
        v = SumAscii(MyDecrypt) Mod CutFix + CutFix
        idraw = Int(nDigit / v)
        If nDigit Mod v > 0 Then
            idraw += 1
        End If
        Dim inRow, inCol, Nchr As Integer
        ' The bounds given to Dim are upper indexes, so the array has one spare row and column.
        ' Only indexes 0 to idraw-1 and 0 to v-1 are used, and each of those cells starts as "#".
        Dim nData(idraw, v) As Char
        For inRow = 1 To idraw
            For inCol = 1 To v
                nData(inRow - 1, inCol - 1) = "#"
            Next
        Next
        Nchr = 0
        ' The grid is filled column by column, taking characters from cStr in order. A cell is
        ' filled only when its row-major position (row-1)*v+col is at most the length. With a
        ' length of 20 and v of 13, row 2 fills columns 1 to 7 and columns 8 to 13 stay "#".
        For inCol = 1 To v
            For inRow = 1 To idraw
                MyLen = (inRow - 1) * v + 1 + (inCol - 1)
                If MyLen <= nDigit Then
                    Nchr = Nchr + 1
                    nData(inRow - 1, inCol - 1) = [cStr].Substring(Nchr - 1, 1)
                End If
            Next
        Next
        cResult = ""
        ' Reading the grid back row by row undoes the column-wise placement. A row ends at its
        ' first "#" cell.
        For inRow = 1 To idraw
            For inCol = 1 To v
                If nData(inRow - 1, inCol - 1) = "#" Then
                    Exit For
                Else
                    ' A character with code 251 is output as a space.
                    If Asc(nData(inRow - 1, inCol - 1)) = 251 Then
                        cResult &= " "
                    Else
                        cResult &= nData(inRow - 1, inCol - 1)
                    End If
                End If
            Next
        Next
        MyDecrypt = cResult
    End Function
    ''' <summary>
    ''' Characters are taken from the last position backwards in steps of two. The remaining
    ''' positions are then appended in their original forward order. Example: "abcdef" gives "fdb"
    ''' then "ace", so the result is "fdbace", and "abcde" gives "eca" then "bd", so the result is
    ''' "ecabd".
    ''' </summary>
    Function xDeCrypt(ByVal encx As String) As String
        Dim [cStr] As String = encx.Trim
        Dim cAns As String = ""
        Dim cDig As String
        Dim i, n As Integer
        n = [cStr].Length
        For i = n To 1 Step -2
            cDig = [cStr].Substring(i - 1, 1)
            cAns &= cDig
        Next
        Dim cTrap As String = ""
        For i = n - 1 To 1 Step -2
            cDig = [cStr].Substring(i - 1, 1)
            cTrap = cDig & cTrap
        Next
        cAns &= cTrap
        xDeCrypt = cAns
    End Function
    ''' <summary>
    ''' The result is the total of the Asc codes of the trimmed text. MyDecrypt uses this total to
    ''' set the grid width.
    ''' </summary>
    Function SumAscii(ByVal cTxt As String) As Integer
        Dim SumAsc As Integer = 0
        Dim i As Integer
        Dim [cStr] As String = ""
        [cStr] = cTxt.Trim
        For i = 1 To [cStr].Length
            SumAsc = SumAsc + Asc([cStr].Substring(i - 1, 1))
        Next
        SumAscii = SumAsc
    End Function
    ''' <summary>
    ''' cTxt is repeated nLen times, so Duplicate("X", 4) gives "XXXX". An nLen of zero or less
    ''' gives an empty string, because the loop never runs.
    ''' </summary>
    Function Duplicate(ByVal cTxt As String, ByVal nLen As Integer) As String
        Dim cAns As String = ""
        Dim i As Integer
        For i = 1 To nLen
            cAns &= cTxt
        Next
        Duplicate = cAns
    End Function
End Class
