''' <summary>
''' The page script: the served page must name every script it needs, and the site must
''' serve each one. How the script behaves is checked in a browser.
''' </summary>
Public Class PageScriptTests

    <Fact>
    Public Sub ThePageNamesEachScriptItNeedsAndTheSiteServesIt()
        Dim page As New SiteClient
        page.Open(Fixture.NewBooking())
        Dim sources As List(Of String) = Regex.Matches(page.Html, "<script src=""([^""]+)""").Cast(Of Match)().Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToList()

        For Each library As String In {"jquery.min.js", "jquery-ui.min.js", "php-date-formatter.min.js", "jquery.mousewheel.min.js", "jquery.datetimepicker.min.js", "ScriptResource.axd"}
            Assert.Contains(sources, Function(s) s.Contains(library))
        Next
        Using http As New HttpClient
            For Each source As String In sources
                Dim response As HttpResponseMessage = http.GetAsync(New Uri(New Uri(page.Url), source)).Result
                Assert.True(response.IsSuccessStatusCode, source)
                Assert.NotEmpty(response.Content.ReadAsStringAsync().Result)
            Next
        End Using
        For Each called As String In {"ShowError(kind, text)", "loadTabs()", "insurecheck()", "DrawPicker()", "pageLoad()"}
            Assert.Contains("function " & called, page.Html)
        Next
    End Sub

End Class
