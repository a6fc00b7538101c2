Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' One visitor of the running site (SITE_URL): keeps the session cookie and posts a page's form back
''' the way its links, lists and buttons do in a browser.
''' </summary>
Public Class Browser
    Private Shared ReadOnly Root As New Uri(If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8081/"))
    ''' <summary>
    ''' The cookie container carries the session cookie from one request to the next, so one Browser
    ''' is one session. Each test makes a new Browser to start a fresh session.
    ''' </summary>
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    ''' <summary>
    ''' This holds the last URL requested. Follow and PostBack resolve relative hrefs and form
    ''' actions against it, so Open must run before either of them.
    ''' </summary>
    Private Address As Uri
    ''' <summary>
    ''' This is the body of the last response. Every lookup method (Text, Rows, Points, and the
    ''' link, list and button searches) reads this field.
    ''' </summary>
    Public Property Html As String

    Public Function Open(ByVal path As String) As String
        Return Receive(New Uri(Root, path), Nothing)
    End Function

    ''' <summary>Follows the link whose text is given: a plain link, or a tree node's postback.</summary>
    Public Function Follow(ByVal text As String) As String
        ' The given text is HTML-encoded before matching, because the page writes its link text
        ' encoded. Apart from surrounding whitespace, the text must be the anchor's entire
        ' content.
        Dim Link As Match = Regex.Match(Html, "<a[^>]*href=""([^""]*)""[^>]*>\s*" & Regex.Escape(WebUtility.HtmlEncode(text)) & "\s*</a>")
        Assert.True(Link.Success, "no link " & text)
        ' The href is decoded so that entities such as &#39; become quotes. Only then can the
        ' __doPostBack call be recognised.
        Dim Href As String = WebUtility.HtmlDecode(Link.Groups(1).Value)
        Dim Script As Match = Regex.Match(Href, "__doPostBack\('([^']*)','([^']*)'\)")
        If Script.Success Then Return PostBack(Script.Groups(1).Value, Script.Groups(2).Value)
        Return Receive(New Uri(Address, Href), Nothing)
    End Function

    ''' <summary>Picks a value in an auto-posting list.</summary>
    Public Function Choose(ByVal list As String, ByVal value As String) As String
        ' The list is sent as the event target with an empty argument, and its own field carries
        ' the new value, as the auto-postback script sends it.
        Return PostBack(list, "", list, value)
    End Function

    Public Function Click(ByVal button As String) As String
        ' A button has no event target: the server learns which one was pressed from its
        ' name=value pair. The value is read only from a tag whose name comes before its value.
        Return PostBack("", "", button, Regex.Match(Html, "name=""" & button & """[^>]*value=""([^""]*)""").Groups(1).Value)
    End Function

    Private Function PostBack(ByVal target As String, ByVal argument As String, ParamArray changes() As String) As String
        Dim Fields As New Dictionary(Of String, String)
        ' Only hidden fields, text boxes and checked radio buttons are collected. A later input
        ' with the same name overwrites an earlier one in the dictionary.
        For Each Input As Match In Regex.Matches(Html, "<input[^>]*>")
            Dim Kind As String = Attribute(Input.Value, "type")
            If Kind = "hidden" OrElse Kind = "text" OrElse (Kind = "radio" AndAlso Input.Value.Contains("checked")) Then
                Fields(Attribute(Input.Value, "name")) = Attribute(Input.Value, "value")
            End If
        Next
        ' Each list posts the value of its first option marked selected. A list with no option
        ' marked selected posts an empty value.
        For Each List As Match In Regex.Matches(Html, "<select[^>]*name=""([^""]*)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Fields(List.Groups(1).Value) = Attribute(Regex.Match(List.Groups(2).Value, "<option[^>]*selected[^>]*>").Value, "value")
        Next
        ' These two fields are written after the collected inputs, so they replace the hidden
        ' fields of the same name that the page rendered.
        Fields("__EVENTTARGET") = target
        Fields("__EVENTARGUMENT") = argument
        ' The changes come in name/value pairs and are applied last, so they override any
        ' collected field.
        For i As Integer = 0 To changes.Length - 1 Step 2
            Fields(changes(i)) = changes(i + 1)
        Next
        ' The action comes from the first form tag in the page and is resolved against the current
        ' address.
        Dim Action As String = WebUtility.HtmlDecode(Attribute(Regex.Match(Html, "<form[^>]*>").Value, "action"))
        Return Receive(New Uri(Address, Action), New FormUrlEncodedContent(Fields))
    End Function

    Private Function Receive(ByVal url As Uri, ByVal form As HttpContent) As String
        Address = url
        Dim Response As HttpResponseMessage = If(form Is Nothing, Client.GetAsync(url).Result, Client.PostAsync(url, form).Result)
        Html = Response.Content.ReadAsStringAsync().Result
        ' The status is checked only after the body has been read, so a failing request shows the
        ' server's error page in the assertion message.
        Assert.True(Response.IsSuccessStatusCode, url.ToString() & " answered " & CInt(Response.StatusCode) & ": " & Html)
        Return Html
    End Function

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        ' The first match wins, and a missing attribute yields "".
        Return WebUtility.HtmlDecode(Regex.Match(tag, "\b" & name & "=""([^""]*)""").Groups(1).Value)
    End Function

    ''' <summary>The text of the element with this id, tags stripped.</summary>
    Public Function Text(ByVal id As String) As String
        ' The backreference closes on the same tag name, and the lazy match stops at the first
        ' closing tag of that name. Inner tags become spaces before the text is trimmed.
        Dim Element As Match = Regex.Match(Html, "<(\w+)[^>]*id=""" & id & """[^>]*>(.*?)</\1>", RegexOptions.Singleline)
        Assert.True(Element.Success, "no element " & id)
        Return WebUtility.HtmlDecode(Regex.Replace(Element.Groups(2).Value, "<[^>]*>", " ")).Trim()
    End Function

    ''' <summary>The data rows of a grid, each as its cells' texts joined by "|".</summary>
    Public Function Rows(ByVal grid As String) As String()
        ' Only rows written as a bare "<tr>" are matched, and rows without a td cell (header rows)
        ' are dropped. Cell tags are removed without leaving spaces.
        Dim Table As String = Regex.Match(Html, "<table[^>]*id=""" & grid & """.*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(Table, "<tr>(.*?)</tr>", RegexOptions.Singleline).Where(Function(r) r.Value.Contains("<td")).Select(
            Function(r) String.Join("|", Regex.Matches(r.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Select(
                Function(c) WebUtility.HtmlDecode(Regex.Replace(c.Groups(1).Value, "<[^>]*>", "")).Trim()))).ToArray()
    End Function

    ''' <summary>The points of a chart's series as "X=Y" in order.</summary>
    Public Function Points(ByVal chart As String, Optional ByVal series As String = "Series1") As String()
        ' The id is built as chart_series, just as Chart.RenderContents writes it. The Y value is
        ' compared as the chart wrote it: a Double in its default format, such as 2.2 rather than
        ' 2.20.
        Dim Table As String = Regex.Match(Html, "<table class=""series"" id=""" & chart & "_" & series & """>.*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(Table, "<tr><td>(.*?)</td><td>(.*?)</td></tr>").Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value) & "=" & m.Groups(2).Value).ToArray()
    End Function
End Class
