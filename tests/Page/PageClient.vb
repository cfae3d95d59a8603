Imports System.Collections.Generic
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Browser-like HTTP client for page tests: keeps cookies and the form fields of the last page
''' (or partial update), and posts them back. Base address from BILLING_URL, default
''' http://127.0.0.1:8080/.
''' </summary>
Public Class PageClient
    Implements IDisposable

    ''' <summary>
    ''' One client serves every request, so its cookie container carries the signed-in session to
    ''' later pages; a test posting through Http directly bypasses Load, leaving Html, Fields and
    ''' FormUrl unchanged.
    ''' </summary>
    Public ReadOnly Http As HttpClient
    ''' <summary>Text of the last response: a page, a partial-update delta or JSON.</summary>
    Public Property Html As String = ""
    ''' <summary>
    ''' Set by Load, AsyncPostBack and PageMethod, so it reflects only the most recent of those
    ''' calls.
    ''' </summary>
    Public Property Status As HttpStatusCode
    ''' <summary>Address the last page's form posts to.</summary>
    Public Property FormUrl As Uri
    ''' <summary>Fields a browser would post from the last page (submit buttons excluded).</summary>
    Public ReadOnly Fields As New Dictionary(Of String, String)

    ''' <summary>
    ''' An explicit address wins over BILLING_URL, which wins over the local default.
    ''' </summary>
    Public Sub New(Optional baseUrl As String = Nothing)
        baseUrl = If(baseUrl, If(Environment.GetEnvironmentVariable("BILLING_URL"), "http://127.0.0.1:8080/"))
        If Not baseUrl.EndsWith("/") Then baseUrl &= "/"
        Http = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {
            .BaseAddress = New Uri(baseUrl), .Timeout = TimeSpan.FromMinutes(2)}
    End Sub

    ''' <summary>Signs in through the stand-in; returns the page it goes on to (billing.aspx).</summary>
    Public Function SignIn(user As String, hospital As String, outlet As String, counter As String) As String
        Dim f As New Dictionary(Of String, String) From {
            {"user", user}, {"hospital", hospital}, {"outlet", outlet}, {"counter", counter}}
        ' Empty outlet or counter values are still posted, as empty fields.
        Return Load(Send(HttpMethod.Post, New Uri(Http.BaseAddress, "signin.aspx"), New FormUrlEncodedContent(f)))
    End Function

    Public Function GetPage(pathAndQuery As String) As String
        ' The path and query resolve against the base address, and loading the reply resets Fields
        ' to that page's fields.
        Return Load(Send(HttpMethod.Get, New Uri(Http.BaseAddress, pathAndQuery), Nothing))
    End Function

    ''' <summary>Full postback with __EVENTTARGET; extra fields are added or override.</summary>
    Public Function PostBack(eventTarget As String, Optional extra As IDictionary(Of String, String) = Nothing,
                             Optional eventArgument As String = "") As String
        ' Posts to FormUrl, the form action of the last page loaded, so a page must have been
        ' loaded first, for example by SignIn.
        Return Load(Send(HttpMethod.Post, FormUrl, Form(Merge(eventTarget, eventArgument, extra))))
    End Function

    ''' <summary>UpdatePanel postback (as the page's script manager sends it); Html is the delta.</summary>
    Public Function AsyncPostBack(panelId As String, eventTarget As String, Optional extra As IDictionary(Of String, String) = Nothing,
                                  Optional eventArgument As String = "", Optional scriptManagerId As String = "ScriptManager1") As String
        ' Starts from the same merged fields as a full postback, then adds the two fields the
        ' script manager reads to treat the request as a partial update.
        Dim f = Merge(eventTarget, eventArgument, extra)
        ' The value is panel|target, e.g. UpdatePanel1|btSearch, or UpdatePanel1| for a plain
        ' panel refresh with an empty target.
        f(scriptManagerId) = panelId & "|" & eventTarget
        f("__ASYNCPOST") = "true"
        Dim req As New HttpRequestMessage(HttpMethod.Post, FormUrl) With {.Content = Form(f)}
        req.Headers.Add("X-MicrosoftAjax", "Delta=true")
        ' Sent without Load, so Fields is not cleared and FormUrl stays the full page's; the delta
        ' only updates the fields it carries.
        Dim resp = Http.SendAsync(req).GetAwaiter().GetResult()
        Status = resp.StatusCode
        Html = resp.Content.ReadAsStringAsync().GetAwaiter().GetResult()
        ' Delta format: length|type|id|content| ...
        Dim i = 0
        ' Each record is length|type|id|content|, with length counting the content's characters:
        ' for 5|hiddenField|__VIEWSTATE|abcde| the bars sit at 1, 13 and 25, the content is abcde,
        ' and i moves to 25+1+5+1 = 32.
        While i < Html.Length
            ' Bars are looked for only in the header parts; content may itself hold bars, which is
            ' why it is cut by length.
            Dim a = Html.IndexOf("|"c, i), b = Html.IndexOf("|"c, a + 1), c = Html.IndexOf("|"c, b + 1)
            ' A missing bar or a non-numeric length ends the loop, so trailing or malformed text
            ' is ignored rather than thrown on.
            If a < 0 OrElse b < 0 OrElse c < 0 Then Exit While
            Dim len As Integer
            If Not Integer.TryParse(Html.Substring(i, a - i), len) Then Exit While
            Dim type = Html.Substring(a + 1, b - a - 1), id = Html.Substring(b + 1, c - b - 1)
            ' Math.Min keeps Substring in range when a record claims more characters than remain.
            Dim content = Html.Substring(c + 1, Math.Min(len, Html.Length - c - 1))
            ' A hiddenField record replaces one entry, and an updatePanel record rereads that
            ' panel's markup; fields outside updated panels keep their earlier values.
            If type = "hiddenField" Then Fields(id) = content
            If type = "updatePanel" Then ReadFields(content)
            i = c + 1 + len + 1
        End While
        Return Html
    End Function

    ''' <summary>Calls a [WebMethod] page method; returns the JSON text, e.g. {"d":...}.</summary>
    Public Function PageMethod(name As String, json As String, Optional page As String = "billing.aspx") As String
        ' A null json becomes an empty object, for methods without parameters.
        Dim content As New StringContent(If(json, "{}"), Encoding.UTF8, "application/json")
        ' Addressed as page/method, e.g. billing.aspx/CheckCashlimit; the reply is not loaded, so
        ' Html, Fields and FormUrl are untouched.
        Dim resp = Http.PostAsync(New Uri(Http.BaseAddress, page & "/" & name), content).GetAwaiter().GetResult()
        Status = resp.StatusCode
        Return resp.Content.ReadAsStringAsync().GetAwaiter().GetResult()
    End Function

    ''' <summary>A form body; FormUrlEncodedContent of Mono refuses a value over 65519 characters (a large view state).</summary>
    Private Shared Function Form(f As Dictionary(Of String, String)) As HttpContent
        ' Each key and value is encoded separately with WebUtility.UrlEncode (spaces as +) and
        ' joined with & and =, so a view state of any length fits in the body.
        Return New StringContent(String.Join("&", f.Select(Function(kv) WebUtility.UrlEncode(kv.Key) & "=" & WebUtility.UrlEncode(kv.Value))), Encoding.UTF8, "application/x-www-form-urlencoded")
    End Function

    Private Function Send(method As HttpMethod, url As Uri, content As HttpContent) As HttpResponseMessage
        ' The default handler follows redirects, so the response's RequestMessage can name a later
        ' address than url, which Load relies on.
        Return Http.SendAsync(New HttpRequestMessage(method, url) With {.Content = content}).GetAwaiter().GetResult()
    End Function

    Private Function Merge(target As String, argument As String, extra As IDictionary(Of String, String)) As Dictionary(Of String, String)
        ' A copy, so the event fields and extra values go into this request only, and Fields keeps
        ' the page's values until the reply is loaded.
        Dim f As New Dictionary(Of String, String)(Fields)
        ' Set before extra, so a caller can still override the event target or argument.
        f("__EVENTTARGET") = target
        f("__EVENTARGUMENT") = argument
        If extra IsNot Nothing Then
            For Each kv In extra : f(kv.Key) = kv.Value : Next
        End If
        Return f
    End Function

    Private Function Load(resp As HttpResponseMessage) As String
        Status = resp.StatusCode
        Html = resp.Content.ReadAsStringAsync().GetAwaiter().GetResult()
        ' The final address after any redirects is the base that a relative form action resolves
        ' against.
        Dim page = resp.RequestMessage.RequestUri
        ' A full reply replaces the whole page, so a field missing from it is no longer posted.
        Fields.Clear()
        ReadFields(Html)
        ' Only the first form's action is used; HtmlDecode turns &amp; in its query back into &.
        Dim m = Regex.Match(Html, "<form\b[^>]*\baction=""([^""]*)""", RegexOptions.IgnoreCase)
        ' Without a form, the page's own address becomes the postback target.
        FormUrl = If(m.Success, New Uri(page, WebUtility.HtmlDecode(m.Groups(1).Value)), page)
        Return Html
    End Function

    Private Shared Function Attr(tag As String, name As String) As String
        ' Double- or single-quoted values are accepted; only one group matches, so joining the two
        ' gives the value. Requiring whitespace before the name keeps data-name from matching
        ' name.
        Dim m = Regex.Match(tag, "\s" & name & "\s*=\s*(?:""([^""]*)""|'([^']*)')", RegexOptions.IgnoreCase)
        If Not m.Success Then Return Nothing
        Return WebUtility.HtmlDecode(m.Groups(1).Value & m.Groups(2).Value)
    End Function

    Private Shared Function Has(tag As String, name As String) As Boolean
        ' Matches a bare attribute such as disabled as well as disabled="disabled": the name must
        ' be followed by =, whitespace, / or >.
        Return Regex.IsMatch(tag, "\s" & name & "(\s*=|[\s/>])", RegexOptions.IgnoreCase)
    End Function

    ''' <summary>Reads input, select and textarea values as a browser would post them.</summary>
    Private Sub ReadFields(html As String)
        Const opts = RegexOptions.IgnoreCase Or RegexOptions.Singleline
        ' Inputs are read in page order, and a later input overwrites an earlier one with the same
        ' name.
        For Each m As Match In Regex.Matches(html, "<input\b[^>]*>", opts)
            Dim tag = m.Value, name = Attr(tag, "name")
            If name Is Nothing Then Continue For
            ' An input with no type counts as text.
            Dim type = If(Attr(tag, "type"), "text").ToLowerInvariant()
            ' Buttons are skipped; a postback names the clicked control through __EVENTTARGET.
            If type = "submit" OrElse type = "button" OrElse type = "image" OrElse type = "reset" OrElse type = "file" Then Continue For
            ' Disabled fields are removed rather than skipped, since an earlier read or a panel
            ' update may have stored them.
            If Has(tag, "disabled") Then
                Fields.Remove(name)
            ElseIf type = "checkbox" OrElse type = "radio" Then
                If Has(tag, "checked") Then
                    ' A checked box or radio without a value posts on.
                    Fields(name) = If(Attr(tag, "value"), "on")
                ElseIf type = "checkbox" Then
                    ' An unchecked checkbox is removed. Unchecked radios are left alone so they
                    ' don't erase the value their group's checked radio stored.
                    Fields.Remove(name)
                End If
            Else
                Fields(name) = If(Attr(tag, "value"), "")
            End If
        Next
        For Each m As Match In Regex.Matches(html, "<select\b([^>]*)>(.*?)</select>", opts)
            Dim name = Attr(m.Groups(1).Value, "name")
            If name Is Nothing Then Continue For
            ' Removed first, so a disabled select or one without options posts nothing.
            Fields.Remove(name)
            If Has(m.Groups(1).Value, "disabled") Then Continue For
            Dim options = Regex.Matches(m.Groups(2).Value, "<option\b([^>]*)>(.*?)</option>", opts)
            Dim chosen As Match = Nothing
            For Each o As Match In options
                ' The first option is the fallback, and the first selected option replaces it and
                ' stops the loop: with A, B (selected), C the value is B; with none selected it is
                ' A.
                If chosen Is Nothing OrElse Has(o.Groups(1).Value, "selected") Then chosen = o
                If Has(o.Groups(1).Value, "selected") Then Exit For
            Next
            ' An option without a value attribute posts its trimmed, decoded text.
            If chosen IsNot Nothing Then Fields(name) = If(Attr(chosen.Groups(1).Value, "value"), WebUtility.HtmlDecode(chosen.Groups(2).Value.Trim()))
        Next
        For Each m As Match In Regex.Matches(html, "<textarea\b([^>]*)>(.*?)</textarea>", opts)
            Dim name = Attr(m.Groups(1).Value, "name")
            If name Is Nothing Then Continue For
            If Has(m.Groups(1).Value, "disabled") Then Fields.Remove(name) : Continue For
            ' One leading line break is dropped, as browsers drop it after the opening tag; the
            ' rest is decoded.
            Fields(name) = WebUtility.HtmlDecode(Regex.Replace(m.Groups(2).Value, "^\r?\n", ""))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Http.Dispose()
    End Sub
End Class
