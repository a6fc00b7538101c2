Imports System.Data.OleDb
Imports System.Web.UI.WebControls

Partial Public Class Liststudent
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Upper limit on matching students. Page_Load counts the matches first, and if the count is
    ''' above this limit it shows only a message and never binds the grid.
    ''' </summary>
    Public MaxDisplay As Integer = 5000

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' ตัวแปรที่รับค่าจากหน้า Query


        Dim Pid As String = Request.QueryString("data")
        Dim ArrayPiece As Array
        ' The "data" query value is comma-separated. Piece 0 is a school id or province pattern,
        ' piece 1 a code that picks the student column, and piece 2 the value to match. Piece 3 is
        ' text appended to the header and piece 4 is text shown in brackets after it.
        ArrayPiece = Pid.Split(",")

        Dim TextStr As String = ""
        Dim Sqlstr As String = ""
        Dim CNStr As String = Session("PVProvider")
        ' Holds the values for the positional ? placeholders. OleDb binds them by order, so they
        ' are added in the order their ? marks appear: the school filter first, then the xMO
        ' filter for code 202, then the matched value.
        Dim ParamValues As New List(Of String)

        '----- Part Office Name ----------
        Dim xConn As New OleDbConnection(CNStr)
        Dim xClause As String = ""
        ' An id whose characters 5 to 10 are "XXXXXX" means a whole province. Its first four
        ' characters become a LIKE prefix, so "1234XXXXXX" gives "1234%". Any other id must match
        ' one school exactly. Substring(4, 6) needs piece 0 to have at least ten characters.
        If (ArrayPiece(0).ToString.Substring(4, 6) = "XXXXXX") Then
            Sqlstr = "SELECT top 1 [sch_PROVINCE] as [OfficeName]" &
                " FROM [A_SchoolInformation] WHERE [sch_id] like ? order by [sch_id]"
            TextStr = "รายชื่อนักเรียนจังหวัด"
            ' xClause becomes the start of the WHERE clause of both the count query and the list
            ' query, so both select the same students.
            xClause = "((A_STUDENTS.sch_id) like ?)"
            ParamValues.Add(ArrayPiece(0).ToString.Substring(0, 4) & "%")
        Else
            Sqlstr = "SELECT top 1 [sch_name] as [OfficeName]" &
                " FROM [A_SchoolInformation] WHERE [sch_id] = ? order by [sch_id]"
            TextStr = "รายชื่อนักเรียนโรงเรียน"
            xClause = "((A_STUDENTS.sch_id) = ?)"
            ParamValues.Add(ArrayPiece(0).ToString)
        End If
        Dim xCmm As New OleDbDataAdapter(Sqlstr, xConn)
        xCmm.SelectCommand.Parameters.AddWithValue("?", ParamValues(0))
        Dim xDs As New DataSet
        xCmm.Fill(xDs, "myBuff")
        ' The name comes from the first returned row and is appended to the Thai header text,
        ' which reads "student list of province" or "student list of school".
        TextStr = TextStr & xDs.Tables("myBuff").Rows(0)("OfficeName").ToString
        xDs = Nothing
        xConn.Close()
        xConn = Nothing

        '----- Part Year Name ----------
        Dim xConn2 As New OleDbConnection(CNStr)
        ' Looks up the description of the code in piece 1 so it can be shown in the header.
        Sqlstr = "SELECT top 1 [description]  FROM [A_Code] WHERE [DataCode] = ?"
        Dim xCmm2 As New OleDbDataAdapter(Sqlstr, xConn2)
        xCmm2.SelectCommand.Parameters.AddWithValue("?", ArrayPiece(1).ToString)
        Dim xDs2 As New DataSet
        xCmm2.Fill(xDs2, "myBuff2")
        ' The first 15 characters of the description are dropped, so the description must be at
        ' least 15 characters long. Piece 3 is appended right after it.
        TextStr = TextStr & "  " & xDs2.Tables("myBuff2").Rows(0)("description").ToString.Substring(15) & ArrayPiece(3).ToString
        xDs2 = Nothing
        xConn2.Close()
        xConn2 = Nothing

        ' HtmlEncode makes the label show query text and names as plain text rather than markup.
        HeaderTxt.Text = Server.HtmlEncode(TextStr & " [" & ArrayPiece(4).ToString & "]")

        Dim SqlTxt2 As String = ""
        Dim SqlTxt3 As String = "Select count(*) as RecCount From A_Students "

        ' Maps the code in piece 1 to the student column to list and match on. Code 202 (ROOM)
        ' also restricts the list to the xMO given by the first character of piece 2.
        If (ArrayPiece(1) = "201") Then
            SqlTxt2 = "A_STUDENTS.xMO"
        ElseIf (ArrayPiece(1) = "202") Then
            SqlTxt2 = "A_STUDENTS.ROOM"
            xClause = xClause & " AND ((A_STUDENTS.xMO) = ?)"
            ParamValues.Add(ArrayPiece(2).ToString.Substring(0, 1))
        ElseIf (ArrayPiece(1) = "203") Then
            SqlTxt2 = "A_STUDENTS.Blood_Group"
        ElseIf (ArrayPiece(1) = "204") Then
            SqlTxt2 = "A_STUDENTS.BirthYear"
        ElseIf (ArrayPiece(1) = "205") Then
            SqlTxt2 = "A_STUDENTS.Program"
        ElseIf (ArrayPiece(1) = "206") Then
            SqlTxt2 = "A_STUDENTS.AgeYear"
        ElseIf (ArrayPiece(1) = "207") Then
            SqlTxt2 = "A_STUDENTS.P_TUMBOL"
        ElseIf (ArrayPiece(1) = "208") Then
            SqlTxt2 = "A_STUDENTS.P_AMPHUR"

        ElseIf (ArrayPiece(1) = "209") Then
            SqlTxt2 = "A_STUDENTS.P_PROVINCE"
        ElseIf (ArrayPiece(1) = "210") Then
            SqlTxt2 = "A_STUDENTS.SCH_NAME"
        ElseIf (ArrayPiece(1) = "211") Then
            SqlTxt2 = "A_STUDENTS.SCH_PROVINCE"
        ElseIf (ArrayPiece(1) = "212") Then
            SqlTxt2 = "A_STUDENTS.BAMPHUR"
        ElseIf (ArrayPiece(1) = "213") Then
            SqlTxt2 = "A_STUDENTS.BPROVINCE"
        ElseIf (ArrayPiece(1) = "214") Then
            SqlTxt2 = "A_STUDENTS.SUBJECT_LIKE"
        ElseIf (ArrayPiece(1) = "215") Then
            SqlTxt2 = "A_STUDENTS.SUBJECT_HATE"
        ElseIf (ArrayPiece(1) = "221") Then
            SqlTxt2 = "A_STUDENTS.F_OCCUPATION"
        ElseIf (ArrayPiece(1) = "222") Then
            SqlTxt2 = "A_STUDENTS.M_OCCUPATION"
        End If


        ' ROOM and the two occupation columns are compared as numbers, so "no value" means 0 or
        ' Null. Every other column is compared as text, where "no value" means '' or Null.
        If (SqlTxt2 = "A_STUDENTS.ROOM") Or (SqlTxt2 = "A_STUDENTS.F_OCCUPATION") Or (SqlTxt2 = "A_STUDENTS.M_OCCUPATION") Then
            ' A piece 2 of "X", or one whose second character is "X" (for example "1X" for ROOM),
            ' lists the students with no value.
            If (ArrayPiece(2).ToString = "X") OrElse (ArrayPiece(2).ToString.Length > 1 AndAlso ArrayPiece(2).ToString.Substring(1, 1) = "X") Then
                Sqlstr = "SELECT A_STUDENTS.ID, A_STUDENTS.PREFIX, A_STUDENTS.FIRSTNAME, A_STUDENTS.LASTNAME,A_STUDENTS.PIN, A_STUDENTS.sch_id, A_STUDENTS.xMo,A_STUDENTS.Room,A_SchoolInformation.sch_name, A_SchoolInformation.sch_PROVINCE," & SqlTxt2 & " as DataCode" &
            " FROM A_STUDENTS INNER JOIN A_SchoolInformation ON A_STUDENTS.sch_id = A_SchoolInformation.sch_id" &
            " WHERE(" & xClause & " And ( ((" & SqlTxt2 & ") = 0) Or ((" & SqlTxt2 & ") is Null )) ) ORDER BY A_STUDENTS.sch_id,A_STUDENTS.ID "
                SqlTxt3 &= "WHERE(" & xClause & " And ( ((" & SqlTxt2 & ") = 0) Or ((" & SqlTxt2 & ") is Null )) ) "
            ElseIf (ArrayPiece(2).ToString = "T") Or (ArrayPiece(3) = "รวม") Then
                Sqlstr = "SELECT A_STUDENTS.ID, A_STUDENTS.PREFIX, A_STUDENTS.FIRSTNAME, A_STUDENTS.LASTNAME,A_STUDENTS.PIN, A_STUDENTS.sch_id, A_STUDENTS.xMo,A_STUDENTS.Room,A_SchoolInformation.sch_name, A_SchoolInformation.sch_PROVINCE," & SqlTxt2 & " as DataCode" &
                " FROM A_STUDENTS INNER JOIN A_SchoolInformation ON A_STUDENTS.sch_id = A_SchoolInformation.sch_id" &
                " WHERE(" & xClause & " And ((" & SqlTxt2 & ") <> 0))ORDER BY A_STUDENTS.sch_id,A_STUDENTS.ID "
                SqlTxt3 &= "WHERE(" & xClause & " And ((" & SqlTxt2 & ") <> 0))"
            ElseIf (SqlTxt2 = "A_STUDENTS.F_OCCUPATION") Or (SqlTxt2 = "A_STUDENTS.M_OCCUPATION") Then
                ' Occupation value n matches either n itself or the range n*10 to n*10+9, so "3"
                ' matches 3 or 30 to 39. These numbers are written into the SQL text, so
                ' ParamValues gets no entry here.
                Dim xxm As Integer = CInt(ArrayPiece(2).ToString)
                Dim xxm1 As Integer = xxm * 10
                Dim xxm2 As Integer = xxm1 + 9
                Sqlstr = "SELECT A_STUDENTS.ID, A_STUDENTS.PREFIX, A_STUDENTS.FIRSTNAME, A_STUDENTS.LASTNAME,A_STUDENTS.PIN, A_STUDENTS.sch_id, A_STUDENTS.xMo,A_STUDENTS.Room,A_SchoolInformation.sch_name, A_SchoolInformation.sch_PROVINCE," & SqlTxt2 & " as DataCode" &
                " FROM A_STUDENTS INNER JOIN A_SchoolInformation ON A_STUDENTS.sch_id = A_SchoolInformation.sch_id" &
                " WHERE(" & xClause & " And ((" & SqlTxt2 & " = " & xxm.ToString & ") or ((" & SqlTxt2 & " >= " & xxm1.ToString & ") and (" & SqlTxt2 & " <= " & xxm2.ToString & "))))ORDER BY A_STUDENTS.sch_id,A_STUDENTS.ID "
                SqlTxt3 &= "WHERE(" & xClause & " And ((" & SqlTxt2 & " = " & xxm.ToString & ") or ((" & SqlTxt2 & " >= " & xxm1.ToString & ") and (" & SqlTxt2 & " <= " & xxm2.ToString & "))))"
            Else
                ' Only ROOM reaches this branch. Characters 2 and 3 of piece 2 give the room
                ' number: "105" means xMO 1 (already bound above) and room 5.
                Sqlstr = "SELECT A_STUDENTS.ID, A_STUDENTS.PREFIX, A_STUDENTS.FIRSTNAME, A_STUDENTS.LASTNAME,A_STUDENTS.PIN, A_STUDENTS.sch_id, A_STUDENTS.xMo,A_STUDENTS.Room,A_SchoolInformation.sch_name, A_SchoolInformation.sch_PROVINCE," & SqlTxt2 & " as DataCode" &
                " FROM A_STUDENTS INNER JOIN A_SchoolInformation ON A_STUDENTS.sch_id = A_SchoolInformation.sch_id" &
                " WHERE(" & xClause & " And ((" & SqlTxt2 & ") = " & CInt(ArrayPiece(2).ToString.Substring(1, 2)).ToString & "))ORDER BY A_STUDENTS.sch_id,A_STUDENTS.ID "
                SqlTxt3 &= "WHERE(" & xClause & " And ((" & SqlTxt2 & ") = " & CInt(ArrayPiece(2).ToString.Substring(1, 2)).ToString & "))"
            End If
        Else
            ' For text columns, "X", "XX" or "XXXX" lists the students whose value is empty or
            ' Null.
            If (ArrayPiece(2).ToString = "X") Or (ArrayPiece(2) = "XX") Or (ArrayPiece(2) = "XXXX") Then
                Sqlstr = "SELECT A_STUDENTS.ID, A_STUDENTS.PREFIX, A_STUDENTS.FIRSTNAME, A_STUDENTS.LASTNAME,A_STUDENTS.PIN, A_STUDENTS.sch_id, A_STUDENTS.xMo,A_STUDENTS.Room,A_SchoolInformation.sch_name, A_SchoolInformation.sch_PROVINCE," & SqlTxt2 & " as DataCode" &
            " FROM A_STUDENTS INNER JOIN A_SchoolInformation ON A_STUDENTS.sch_id = A_SchoolInformation.sch_id" &
            " WHERE(" & xClause & " And ( ((" & SqlTxt2 & ") = '') Or ((" & SqlTxt2 & ") is Null )) ) ORDER BY A_STUDENTS.sch_id,A_STUDENTS.ID "
                SqlTxt3 &= "WHERE(" & xClause & " And ( ((" & SqlTxt2 & ") = '') Or ((" & SqlTxt2 & ") is Null )) ) "
            ElseIf (ArrayPiece(2).ToString = "T") Or (ArrayPiece(3) = "รวม") Then
                Sqlstr = "SELECT A_STUDENTS.ID, A_STUDENTS.PREFIX, A_STUDENTS.FIRSTNAME, A_STUDENTS.LASTNAME,A_STUDENTS.PIN, A_STUDENTS.sch_id, A_STUDENTS.xMo,A_STUDENTS.Room,A_SchoolInformation.sch_name, A_SchoolInformation.sch_PROVINCE," & SqlTxt2 & " as DataCode" &
            " FROM A_STUDENTS INNER JOIN A_SchoolInformation ON A_STUDENTS.sch_id = A_SchoolInformation.sch_id" &
            " WHERE(" & xClause & " And ((" & SqlTxt2 & ") <> ''))ORDER BY A_STUDENTS.sch_id,A_STUDENTS.ID "
                SqlTxt3 &= "WHERE(" & xClause & " And ((" & SqlTxt2 & ") <> ''))"
            Else
                ' This is the only branch that binds the matched value itself, and it goes in as
                ' the last parameter.
                Sqlstr = "SELECT A_STUDENTS.ID, A_STUDENTS.PREFIX, A_STUDENTS.FIRSTNAME, A_STUDENTS.LASTNAME,A_STUDENTS.PIN, A_STUDENTS.sch_id, A_STUDENTS.xMo,A_STUDENTS.Room,A_SchoolInformation.sch_name, A_SchoolInformation.sch_PROVINCE," & SqlTxt2 & " as DataCode" &
            " FROM A_STUDENTS INNER JOIN A_SchoolInformation ON A_STUDENTS.sch_id = A_SchoolInformation.sch_id" &
            " WHERE(" & xClause & " And ((" & SqlTxt2 & ") = ?))ORDER BY A_STUDENTS.sch_id,A_STUDENTS.ID "
                SqlTxt3 &= "WHERE(" & xClause & " And ((" & SqlTxt2 & ") = ?))"
                ParamValues.Add(ArrayPiece(2).ToString)
            End If

        End If
        Dim xConn3 As New OleDbConnection(CNStr)
        ' Runs the count query first, with the same WHERE clause and parameters as the list query.
        ' An oversized result is therefore refused before any student rows are loaded.
        Dim xCmm3 As New OleDbDataAdapter(SqlTxt3, xConn3)
        For Each pValue As String In ParamValues
            xCmm3.SelectCommand.Parameters.AddWithValue("?", pValue)
        Next
        Dim xDs3 As New DataSet
        xCmm3.Fill(xDs3, "cBuff")
        ' count(*) without GROUP BY returns exactly one row, so row 0 is present.
        Dim RecSelect As Integer = xDs3.Tables("cBuff").Rows(0)("RecCount")
        xDs3 = Nothing
        xConn3.Close()
        xConn3 = Nothing

        'Fill Data
        If (RecSelect > MaxDisplay) Then
            ' The Thai message reports the count found and the limit, and asks the user to check
            ' again from another sub-list. Exit Sub then leaves the grid unbound.
            MessageLabel.Text = "ขออภัยในความไม่สะดวก...พบข้อมูลจำนวน " & RecSelect.ToString & " ระเบียน...มากกว่าที่โปรแกรมกำหนด " & MaxDisplay.ToString & " ระเบียน...ตรวจสอบข้อมูลใหม่จากรายการย่อยอื่น !"
            Exit Sub
        Else
            MessageLabel.Text = "จำนวน " & RecSelect.ToString & " ระเบียน"
        End If
        Dim dt As New DataTable
        Dim dr As DataRow

        ' All eight columns are strings, because each one is filled with display text assembled in
        ' the loop below.
        dt.Columns.Add(New DataColumn("cData1", GetType(String)))
        dt.Columns.Add(New DataColumn("cData2", GetType(String)))
        dt.Columns.Add(New DataColumn("cData3", GetType(String)))
        dt.Columns.Add(New DataColumn("cData4", GetType(String)))
        dt.Columns.Add(New DataColumn("cData5", GetType(String)))
        dt.Columns.Add(New DataColumn("cData6", GetType(String)))
        dt.Columns.Add(New DataColumn("cData7", GetType(String)))
        dt.Columns.Add(New DataColumn("cData8", GetType(String)))

        Dim yConn As New OleDb.OleDbConnection(CNStr)

        Dim yCmd As New OleDb.OleDbDataAdapter(Sqlstr, yConn)
        ' This second adapter has its own parameter collection, so the same values are added again
        ' in the same order to line up with the same ? marks.
        For Each pValue As String In ParamValues
            yCmd.SelectCommand.Parameters.AddWithValue("?", pValue)
        Next
        Dim yDs As New DataSet
        yCmd.Fill(yDs, "dBuff")
        If (yDs.Tables(0).Rows.Count > 0) Then
            For Each iRow As DataRow In yDs.Tables(0).Rows
                dr = dt.NewRow
                dr("cData1") = iRow("ID").ToString
                ' First and last names are stored encoded and are decoded through MyDecrypt. The
                ' prefix is shown as stored.
                dr("cData2") = iRow("PREFIX").ToString & MyDecrypt(iRow("FIRSTNAME").ToString)
                dr("cData3") = MyDecrypt(iRow("LASTNAME").ToString)
                ' Only the first six characters of PIN are shown, followed by "XXXX".
                dr("cData4") = Left(iRow("PIN").ToString, 6) & "XXXX"
                dr("cData5") = iRow("sch_name").ToString
                dr("cData6") = iRow("sch_PROVINCE").ToString
                ' Shown as xMo/Room, for example "1/5".
                dr("cData7") = iRow("xMo").ToString & "/" & iRow("Room").ToString
                dr("cData8") = iRow("DataCode").ToString
                dt.Rows.Add(dr)
            Next
        End If
        yDs = Nothing
        yConn.Close()
        yConn = Nothing

        TeacView.DataSource = dt
        TeacView.DataBind()
        ' Alignment is set after DataBind. The indexes refer to the columns declared on TeacView.
        TeacView.Columns(2).ItemStyle.HorizontalAlign = HorizontalAlign.Left
        TeacView.Columns(3).ItemStyle.HorizontalAlign = HorizontalAlign.Left
        TeacView.Columns(5).ItemStyle.HorizontalAlign = HorizontalAlign.Left
        TeacView.Columns(6).ItemStyle.HorizontalAlign = HorizontalAlign.Left

    End Sub
    ''' <summary>
    ''' Reverses the encoding of a stored text. xDeCrypt first reorders the characters, then a grid
    ''' whose width comes from SumAscii rearranges them again. Texts of seven characters or fewer
    ''' after trimming come back trimmed but otherwise unchanged.
    ''' </summary>
    Public Function MyDecrypt(ByVal cTxt As String) As String
        Dim MessageTxt As String = ""       'String (Message)
        Dim nSum As Integer
        Dim nLenMessage As Integer       ' Length of Message
        Dim i As Integer
        Dim j As Integer
        Dim TmpChar As String
        Dim KeyTxt As String
        Dim RevTxt As String
        Dim nRow As Integer
        Dim nCol As Integer
        Dim PosArry As Integer
        Dim CharPos As Integer
        Dim charTable As Char(,)

        nSum = 7
        KeyTxt = ""
        RevTxt = ""
        nLenMessage = 0

        MessageTxt = cTxt.Trim

        If (MessageTxt.Length > nSum) Then
            RevTxt = xDeCrypt(MessageTxt)
            nLenMessage = MessageTxt.Length
            ' The width is 7 to 13 columns, taken from the character sum of the encoded text. nRow
            ' is the length divided by the width, rounded up. For example, a length of 10 with a
            ' sum mod 7 of 1 gives 8 columns and 2 rows.
            nCol = (SumAscii(MessageTxt) Mod nSum) + nSum
            nRow = CInt(Int(nLenMessage / nCol))
            If (nLenMessage Mod nCol > 0) Then nRow = nRow + 1

            ' ReDim takes upper bounds, so the array has one spare row and one spare column. Only
            ' indexes 0 to nRow-1 and 0 to nCol-1 are used.
            ReDim charTable(nRow, nCol)

            ' "#" marks the cells past the text length. The read loop treats it as the end of a
            ' row.
            For i = 1 To nRow
                For j = 1 To nCol
                    charTable(i - 1, j - 1) = "#"
                Next j
            Next i

            CharPos = 0
            ' Fills the grid column by column, placing the next RevTxt character only in cells
            ' whose row-major position lies within the length. With 8 columns and 2 rows for 10
            ' characters, column 1 gets RevTxt(0) and (1), column 2 gets (2) and (3), and columns
            ' 3 to 8 get (4) to (9) in row 1 only.
            For j = 1 To nCol
                For i = 1 To nRow
                    PosArry = (i - 1) * nCol + 1 + (j - 1)
                    If (PosArry <= nLenMessage) Then
                        CharPos = CharPos + 1
                        charTable(i - 1, j - 1) = RevTxt.Substring(CharPos - 1, 1)
                    End If
                Next i
            Next j

            KeyTxt = ""
            ' Reads the grid row by row, so the example yields RevTxt(0), (2), (4) to (9), then
            ' (1), (3). Exit For leaves only the inner loop at the first "#", which ends that row.
            For i = 1 To nRow
                For j = 1 To nCol
                    If (charTable(i - 1, j - 1)) = "#" Then
                        Exit For
                    Else
                        ' A character with code 251 is turned back into a space.
                        If (Asc(charTable(i - 1, j - 1))) = 251 Then
                            TmpChar = " "
                        Else
                            TmpChar = charTable(i - 1, j - 1)
                        End If
                        KeyTxt = KeyTxt + TmpChar
                    End If
                Next j
            Next i
            MessageTxt = KeyTxt
        End If

        MyDecrypt = MessageTxt
    End Function
    ''' <summary>
    ''' Reorders the characters without changing the length. It first takes every second character
    ''' going backwards from the last one, then the remaining characters in forward order. For
    ''' "abcdef", the first loop takes positions 6, 4, 2 to give "fdb", the second loop takes
    ''' positions 5, 3, 1 to give "ace", and the result is "fdbace".
    ''' </summary>
    Public Function xDeCrypt(ByVal encx As String) As String
        Dim Mtxt As String
        Dim MainChar As String
        Dim SubChar As String
        Dim MsgFal As String
        Dim Working As Integer
        Dim Mylen As Integer

        MainChar = encx.Trim
        MsgFal = ""
        Mylen = MainChar.Length
        Working = Mylen
        Do While Working >= 1
            SubChar = MainChar.Substring(Working - 1, 1)
            MsgFal = MsgFal + SubChar
            Working = Working - 2
        Loop

        Mtxt = ""
        Working = Mylen - 1
        Do While Working >= 1
            SubChar = MainChar.Substring(Working - 1, 1)
            Mtxt = SubChar + Mtxt
            Working = Working - 2
        Loop

        MsgFal = MsgFal + Mtxt

        xDeCrypt = MsgFal
    End Function

    ''' <summary>
    ''' Adds the Asc codes of every character of the trimmed text, so an empty text gives 0.
    ''' MyDecrypt uses this sum only modulo 7 to pick the grid width.
    ''' </summary>
    Public Function SumAscii(ByVal cTxt As String) As Integer
        Dim nSum As Integer       ' Initial Sum
        Dim i As Integer
        Dim MainChar As String
        nSum = 0
        MainChar = ""

        MainChar = cTxt.Trim

        For i = 1 To MainChar.Length
            nSum = nSum + Asc(MainChar.Substring(i - 1, 1))
        Next i

        SumAscii = nSum

    End Function

End Class
