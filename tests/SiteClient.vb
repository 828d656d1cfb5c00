Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' A browser for the tests: signs in, keeps the session cookie and posts the page's form the way
''' the browser does, with a server control's UniqueID in __EVENTTARGET, the view state, the event
''' validation and the form's fields.
''' </summary>
Public Class SiteClient

    Private ReadOnly Cookies As New CookieContainer
    Private ReadOnly BaseUrl As New Uri(ConfigurationManager.AppSettings("SiteUrl"))

    ''' <summary>The last page received and where it came from.</summary>
    Public Property Page As String
    Public Property Url As Uri

    Public Function Open(ByVal path As String) As String
        Page = Send(New Uri(BaseUrl, path), Nothing, Nothing, Url)
        Return Page
    End Function

    ''' <summary>Signs in through the sign-in page and lands on the print home.</summary>
    Public Function SignIn(ByVal userCode As String, Optional ByVal hospital As String = "MH01") As String
        Open("Login.aspx")
        Return Post(New Dictionary(Of String, String) From {{"txtUserCode", userCode}, {"cmbHospital", hospital}, {"btnSignIn", "Sign in"}})
    End Function

    ''' <summary>
    ''' Posts the form of the last page with the given fields changed (Nothing leaves a field out,
    ''' as an unticked box), as a click on the control whose id ends with the given id.
    ''' </summary>
    Public Function Click(ByVal controlId As String, Optional ByVal changes As Dictionary(Of String, String) = Nothing) As String
        Dim target As String = FieldName(controlId)
        If IsNothing(target) Then
            target = Regex.Match(Page, "__doPostBack\('([^']*\$" & Regex.Escape(controlId) & ")'").Groups(1).Value
        End If
        Dim fields As New Dictionary(Of String, String) From {{"__EVENTTARGET", target}}
        If Not IsNothing(changes) Then
            For Each change In changes
                fields(If(FieldName(change.Key), change.Key)) = change.Value
            Next
        End If
        Return Post(fields)
    End Function

    ''' <summary>Ticks the bills with these numbers in the bill list (and no others), as the browser posts btndummy.</summary>
    Public Function TickBills(ParamArray billNos() As String) As String
        Dim changes As New Dictionary(Of String, String)
        For Each bill As Match In Regex.Matches(Page, "name=""([^""]*)\$hidBillNo""[^>]*value=""([^""]*)""")
            changes(bill.Groups(1).Value & "$chkItems") = If(billNos.Contains(bill.Groups(2).Value), "on", Nothing)
        Next
        Return Click("btndummy", changes)
    End Function

    ''' <summary>
    ''' Opens the report window that the last answer asks for (PrintPreview or SentEmail) in this
    ''' session, as the browser does, and gives its page; the print home stays the last page.
    ''' </summary>
    Public Function OpenPreview() As String
        Dim preview As Match = Regex.Match(Page, "PrintPreview\('([^']*)'")
        Dim address As String = If(preview.Success, preview.Groups(1).Value,
                                   "ResultPrintPreview.aspx?Page=ResultMail&PtNo=" & Regex.Match(Page, "SentEmail\('([^']*)'").Groups(1).Value)
        Return Send(New Uri(Url, address), Nothing, Nothing)
    End Function

    ''' <summary>Calls a page method (page path/method name) as the page's script does, and gives its answer.</summary>
    Public Function CallPageMethod(ByVal path As String, ByVal json As String) As String
        Dim answer As String = Send(New Uri(BaseUrl, path), json, "application/json; charset=utf-8")
        Return Regex.Match(answer, """d"":""([^""]*)""").Groups(1).Value
    End Function

    ''' <summary>Whether the page holds the control whose id ends with the given id.</summary>
    Public Function Has(ByVal controlId As String) As Boolean
        Return Regex.IsMatch(Page, "\bid=""[^""]*_" & Regex.Escape(controlId) & """")
    End Function

    ''' <summary>The form field name of the control whose id ends with the given id.</summary>
    Public Function FieldName(ByVal controlId As String) As String
        Dim m As Match = Regex.Match(Page, "name=""([^""]*\$" & Regex.Escape(controlId) & ")""")
        Return If(m.Success, m.Groups(1).Value, Nothing)
    End Function

    ''' <summary>The values of the inputs whose name ends with the given id, in page order.</summary>
    Public Function ValuesOf(ByVal controlId As String) As String()
        Return Regex.Matches(Page, "<input\b[^>]*name=""[^""]*\$" & Regex.Escape(controlId) & """[^>]*>").Cast(Of Match)().
            Select(Function(input) WebUtility.HtmlDecode(Regex.Match(input.Value, "value=""([^""]*)""").Groups(1).Value)).ToArray()
    End Function

    ''' <summary>The text inside the element whose id ends with the given id, without tags.</summary>
    Public Function TextOf(ByVal elementId As String) As String
        Dim m As Match = Regex.Match(Page, "<(\w+)[^>]*\bid=""[^""]*" & Regex.Escape(elementId) & """[^>]*>(.*?)</\1>", RegexOptions.Singleline)
        Return WebUtility.HtmlDecode(Regex.Replace(m.Groups(2).Value, "<[^>]*>", "")).Trim()
    End Function

    Private Function Post(ByVal changes As Dictionary(Of String, String)) As String
        Dim fields As Dictionary(Of String, String) = FormFields()
        For Each change In changes
            fields(change.Key) = change.Value
        Next
        Dim body As String = String.Join("&", fields.Where(Function(f) Not IsNothing(f.Value)).Select(Function(f) Uri.EscapeDataString(f.Key) & "=" & Uri.EscapeDataString(f.Value)))
        Page = Send(New Uri(Url, WebUtility.HtmlDecode(Regex.Match(Page, "<form[^>]*action=""([^""]*)""").Groups(1).Value)), body, "application/x-www-form-urlencoded", Url)
        Return Page
    End Function

    ''' <summary>The fields the browser would send: inputs (ticked boxes only) and selects.</summary>
    Private Function FormFields() As Dictionary(Of String, String)
        Dim fields As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Page, "<input\b([^>]*)>")
            Dim attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each attribute As Match In Regex.Matches(input.Groups(1).Value, "([\w-]+)=(?:""([^""]*)""|'([^']*)')")
                attributes(attribute.Groups(1).Value) = WebUtility.HtmlDecode(attribute.Groups(2).Value & attribute.Groups(3).Value)
            Next
            Dim type As String = If(attributes.ContainsKey("type"), attributes("type").ToLowerInvariant(), "text")
            If Not attributes.ContainsKey("name") OrElse {"submit", "button", "image"}.Contains(type) Then Continue For
            If {"checkbox", "radio"}.Contains(type) AndAlso Not Regex.IsMatch(input.Groups(1).Value, "\bchecked\b") Then Continue For
            fields(attributes("name")) = If(attributes.ContainsKey("value"), attributes("value"), If(type = "checkbox", "on", ""))
        Next
        For Each selectList As Match In Regex.Matches(Page, "<select\b[^>]*name=""([^""]*)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim chosen As Match = Regex.Match(selectList.Groups(2).Value, "<option[^>]*selected=""selected""[^>]*value=""([^""]*)""")
            If Not chosen.Success Then chosen = Regex.Match(selectList.Groups(2).Value, "<option[^>]*value=""([^""]*)""")
            If chosen.Success Then fields(selectList.Groups(1).Value) = WebUtility.HtmlDecode(chosen.Groups(1).Value)
        Next
        Return fields
    End Function

    ''' <summary>GETs the address, or POSTs the body to it; landedOn is where redirects ended.</summary>
    Private Function Send(ByVal address As Uri, ByVal body As String, ByVal contentType As String, Optional ByRef landedOn As Uri = Nothing) As String
        Dim request As HttpWebRequest = CType(WebRequest.Create(address), HttpWebRequest)
        request.CookieContainer = Cookies
        If Not IsNothing(body) Then
            request.Method = "POST"
            request.ContentType = contentType
            Dim data As Byte() = Encoding.UTF8.GetBytes(body)
            Using stream As Stream = request.GetRequestStream()
                stream.Write(data, 0, data.Length)
            End Using
        End If
        Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            landedOn = response.ResponseUri
            Using reader As New StreamReader(response.GetResponseStream(), Encoding.UTF8)
                Return reader.ReadToEnd()
            End Using
        End Using
    End Function

End Class
