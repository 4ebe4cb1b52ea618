''' <summary>
''' The browser's side of the served page: a session of its own, the last page it received, and that
''' page's form posted back as a browser posts it, with a button, an image button or a list as the
''' source of the postback. The site's address is 127.0.0.1 at the PORT setting (8080).
''' </summary>
Public Class SiteClient

    Public Shared ReadOnly BaseUrl As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080")
    Private ReadOnly http As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    Private lastUrl As String

    ''' <summary>The last page received.</summary>
    Public Property Html As String

    Public Sub [Get](ByVal path As String)
        Dim response As HttpResponseMessage = http.GetAsync(BaseUrl & path).Result
        lastUrl = response.RequestMessage.RequestUri.ToString()
        Html = response.Content.ReadAsStringAsync().Result
    End Sub

    ''' <summary>Signs in through the sign-in stand-in and opens the booking.</summary>
    Public Sub Open(ByVal tbSlno As String, Optional ByVal hoCode As String = Fixture.Hospital)
        [Get]("/SignIn.axd?UserCode=TU1&HoCode=" & hoCode & "&ReturnUrl=" & Uri.EscapeDataString("/Theatre/PostSurgery.aspx?TbSlno=" & Uri.EscapeDataString(tbSlno) & "&Pt_No=P1"))
    End Sub

    ''' <summary>The address of the last page.</summary>
    Public ReadOnly Property Url As String
        Get
            Return lastUrl
        End Get
    End Property

    ''' <summary>The fields a browser posts: enabled inputs, checked boxes and the selected options.</summary>
    Public Function Fields() As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input ([^>]*)>")
            Dim attributes As Dictionary(Of String, String) = Regex.Matches(input.Groups(1).Value, "(\w+)=""([^""]*)""").Cast(Of Match)().GroupBy(Function(m) m.Groups(1).Value.ToLower()).ToDictionary(Function(g) g.Key, Function(g) WebUtility.HtmlDecode(g.First().Groups(2).Value))
            Dim type As String = If(attributes.ContainsKey("type"), attributes("type").ToLower(), "text")
            If Not attributes.ContainsKey("name") OrElse attributes.ContainsKey("disabled") OrElse {"button", "submit", "image"}.Contains(type) Then Continue For
            If type = "checkbox" AndAlso Not attributes.ContainsKey("checked") Then Continue For
            result(attributes("name")) = If(attributes.ContainsKey("value"), attributes("value"), If(type = "checkbox", "on", ""))
        Next
        For Each selectList As Match In Regex.Matches(Html, "<select name=""([^""]*)""([^>]*)>(.*?)</select>", RegexOptions.Singleline)
            If selectList.Groups(2).Value.Contains("disabled") Then Continue For
            Dim options As MatchCollection = Regex.Matches(selectList.Groups(3).Value, "<option ([^>]*)value=""([^""]*)""")
            Dim chosen As Match = options.Cast(Of Match)().FirstOrDefault(Function(o) o.Groups(1).Value.Contains("selected"))
            result(selectList.Groups(1).Value) = WebUtility.HtmlDecode(If(chosen, options(0)).Groups(2).Value)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Posts the form back. The source is a button or list (__EVENTTARGET) or, for a name ending
    ''' in an image button's ID, that image button; changes are field names (or their endings, such
    ''' as "$hdnSurCode") with the values typed or picked.
    ''' </summary>
    Public Sub Post(ByVal source As String, ByVal ParamArray changes() As String)
        Dim form As Dictionary(Of String, String) = Fields()
        form("__EVENTTARGET") = ""
        form("__EVENTARGUMENT") = ""
        If source.Contains("$") Then
            source = Name(source)
            form(source & ".x") = "5"
            form(source & ".y") = "5"
        Else
            form("__EVENTTARGET") = source
        End If
        For i As Integer = 0 To changes.Length - 1 Step 2
            form(Name(changes(i))) = changes(i + 1)
        Next
        Dim action As String = WebUtility.HtmlDecode(Regex.Match(Html, "<form [^>]*action=""([^""]*)""").Groups(1).Value)
        Dim response As HttpResponseMessage = http.PostAsync(New Uri(New Uri(lastUrl), action), New FormUrlEncodedContent(form)).Result
        lastUrl = response.RequestMessage.RequestUri.ToString()
        Html = response.Content.ReadAsStringAsync().Result
    End Sub

    ''' <summary>The one field name that is, or ends with, the given name.</summary>
    Public Function Name(ByVal nameOrEnding As String) As String
        Dim names As String() = Regex.Matches(Html, "name=""([^""]*)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).Distinct().ToArray()
        If names.Contains(nameOrEnding) Then Return nameOrEnding
        Return names.Single(Function(n) n.EndsWith(nameOrEnding))
    End Function

    ''' <summary>The value the page holds in the field with this name or ending.</summary>
    Public Function Value(ByVal nameOrEnding As String) As String
        Return Fields()(Name(nameOrEnding))
    End Function

    ''' <summary>
    ''' Calls a page method as the page script does (POST, JSON) in this session, and gives each row
    ''' of its answer as the values of the columns named, joined by spaces.
    ''' </summary>
    Public Function PageMethod(ByVal name As String, ByVal json As String, ByVal ParamArray columns() As String) As List(Of String)
        Dim response As HttpResponseMessage = http.PostAsync(BaseUrl & "/Theatre/PostSurgery.aspx/" & name, New StringContent(json, Text.Encoding.UTF8, "application/json")).Result
        Dim answer As Dictionary(Of String, Object) = New Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of Dictionary(Of String, Object))(response.Content.ReadAsStringAsync().Result)
        Return CType(answer("d"), ArrayList).Cast(Of Dictionary(Of String, Object))().Select(Function(row) String.Join(" ", columns.Select(Function(c) row(c)))).ToList()
    End Function

    ''' <summary>The messages the page shows through ShowError, as "kind: text".</summary>
    Public Function Messages() As List(Of String)
        Return Regex.Matches(Html, "ShowError\('(\w+)','([^']*)'\)").Cast(Of Match)().Select(Function(m) m.Groups(1).Value & ": " & m.Groups(2).Value).ToList()
    End Function

    ''' <summary>The visible text of the labels whose ID contains the given ID, in page order.</summary>
    Public Function Labels(ByVal id As String) As List(Of String)
        Return Regex.Matches(Html, "<span id=""[^""]*" & id & "[^""]*"">([^<]*)</span>").Cast(Of Match)().Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToList()
    End Function

End Class
