Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

' Asks the pages served by ./start, as a browser would.
Public Class PageTests
    ''' <summary>
    ''' Every test shares this one client, and each page path below is resolved against its base
    ''' address, so the pages must already be served there before any test runs.
    ''' </summary>
    Private Shared ReadOnly Client As New HttpClient With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}
    ''' <summary>
    ''' Expected company drop-down in the "value=text" form Options returns, beginning with the
    ''' blank entry; Assert.Equal compares the arrays element by element, so this order is part of
    ''' what is checked.
    ''' </summary>
    Private Shared ReadOnly CompanyOptions As String() = {"=", "46196=Jordan Sample Holder", "46201=Mill Supply", "46202=O'Neil Freight", "46203=Admiral Foods", "46204=Smithson Tools"}

    ''' <summary>
    ''' Blocks on .Result; EnsureSuccessStatusCode throws on any non-2xx status, so a failing page
    ''' ends the test before its HTML is parsed.
    ''' </summary>
    Private Shared Function GetPage(page As String) As String
        Dim response = Client.GetAsync(page).Result
        response.EnsureSuccessStatusCode()
        Return response.Content.ReadAsStringAsync().Result
    End Function

    ' Posts the page's own hidden fields back, with the given ones changed, as the drop-down's request.
    Private Shared Function PostBack(page As String, target As String, argument As String, ParamArray changed() As (Name As String, Value As String)) As String
        ' A fresh GET supplies the hidden fields, so each post carries the state the page just
        ' rendered. A hidden input without a value attribute gets "", because a failed regex group
        ' yields an empty Value.
        Dim fields As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(GetPage(page), "<input[^>]*type=""hidden""[^>]*>")
            fields(Regex.Match(input.Value, "name=""([^""]*)""").Groups(1).Value) = WebUtility.HtmlDecode(Regex.Match(input.Value, "value=""([^""]*)""").Groups(1).Value)
        Next
        ' Changed fields overwrite the page's own ones; the two event fields are written after
        ' them, so changed cannot override the target or argument.
        For Each field In changed
            fields(field.Name) = field.Value
        Next
        fields("__EVENTTARGET") = target
        fields("__EVENTARGUMENT") = argument
        ' With __EVENTTARGET set to the drop-down's name, the page hands the argument to that
        ' control's ItemsRequested handler as the Value.
        Dim response = Client.PostAsync(page, New FormUrlEncodedContent(fields)).Result
        response.EnsureSuccessStatusCode()
        Return response.Content.ReadAsStringAsync().Result
    End Function

    ' The options of the select with that name, as "value=text", the selected one marked with "*".
    Private Shared Function Options(html As String, name As String) As String()
        ' Singleline lets the match span lines and the lazy .*? stops at the first </select>.
        ' Escape is needed because names such as "DropDownProvider1$ctl00" contain "$". A missing
        ' select gives an empty array.
        Dim list = Regex.Match(html, "<select name=""" & Regex.Escape(name) & """>(.*?)</select>", RegexOptions.Singleline).Groups(1).Value
        ' The optional group 2 marks the selected option with "*"; the text is trimmed and
        ' decoded, so "&#39;" compares as an apostrophe.
        Return Regex.Matches(list, "<option value=""([^""]*)""( selected=""selected"")?>\s*(.*?)\s*</option>", RegexOptions.Singleline).
            Select(Function(m) If(m.Groups(2).Success, "*", "") & m.Groups(1).Value & "=" & WebUtility.HtmlDecode(m.Groups(3).Value)).ToArray()
    End Function

    Private Shared Function Hidden(html As String, name As String) As String
        ' Expects name, id and type in that order; when the value attribute is absent the result
        ' is "".
        Return WebUtility.HtmlDecode(Regex.Match(html, "name=""" & name & """ id=""" & name & """ type=""hidden""(?: value=""([^""]*)"")?").Groups(1).Value)
    End Function

    Private Shared Function GridNames(html As String) As String()
        ' Only data rows match, since the header uses th cells; the third cell follows two numeric
        ' cells.
        Return Regex.Matches(html, "<td>\d+</td><td>\d+</td><td>([^<]*)</td>").Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    <Fact>
    Public Sub DdlProviderPageOpens()
        Dim html = GetPage("DdlProvider_LoadOnDemand.aspx")
        Assert.Equal({"Smith", "Baker", "Carter"}, GridNames(html))
        Assert.Equal({"=", "1=Vendor", "2=Customer", "5=Employee"}, Options(html, "DDL_Ledger_Type_Lkup_ID_DropDownProvider$ctl00"))
        Assert.Equal("1,2,5", Hidden(html, "HD_LedgerType"))
        Assert.Equal(CompanyOptions, Options(html, "DDL_LAST_NAME_DropDownProvider$ctl00"))
    End Sub

    <Fact>
    Public Sub MultiColumnHeadersPageOpens()
        Dim html = GetPage("MultiColumnHeaders.aspx")
        Assert.Equal({"Smith", "Baker", "Carter"}, GridNames(html))
        Assert.Equal({"=", "1=Vendor", "2=Customer", "5=Employee"}, Options(html, "DropDownProvider1$ctl00"))
        Assert.Equal(CompanyOptions, Options(html, "DropDownProvider2$ctl00"))
    End Sub

    <Fact>
    Public Sub WebDdlPageOpensWithTheEntitySelectedOnce()
        Dim html = GetPage("WebDDL_LoadOnDemand.aspx")
        Assert.Equal("46196", Hidden(html, "HD_Entity_ID"))
        Assert.Equal("Jordan Sample Holder", Hidden(html, "HD_Entity_Name"))
        ' Exactly one option carries "*", and the list opens with a "0=" entry, unlike
        ' CompanyOptions.
        Assert.Equal({"0=", "*46196=Jordan Sample Holder", "46203=Admiral Foods", "46201=Mill Supply", "46202=O'Neil Freight", "46204=Smithson Tools"}, Options(html, "wcType"))
    End Sub

    <Fact>
    Public Sub WebDdlSearchesOnDemand()
        Dim html = PostBack("WebDDL_LoadOnDemand.aspx", "wcType", "mi", ("HD_SearchType", "mi"))
        ' Only entries whose text contains "mi" in any case remain, after the "0=" entry.
        Assert.Equal({"0=", "46203=Admiral Foods", "46201=Mill Supply", "46204=Smithson Tools"}, Options(html, "wcType"))
    End Sub

    <Fact>
    Public Sub WebDdlSearchTextWithAQuoteFindsThatCompany()
        Dim html = PostBack("WebDDL_LoadOnDemand.aspx", "wcType", "O'Neil", ("HD_SearchType", "O'Neil"))
        Assert.Equal({"0=", "46202=O'Neil Freight"}, Options(html, "wcType"))
    End Sub

    <Fact>
    Public Sub WebDdlEntityIdThatIsNoNumberCountsAsNoEntity()
        Dim html = PostBack("WebDDL_LoadOnDemand.aspx", "wcType", "", ("HD_Entity_ID", "abc"))
        ' A non-numeric entity ID gives the full list with nothing selected.
        Assert.Equal({"0=", "46203=Admiral Foods", "46196=Jordan Sample Holder", "46201=Mill Supply", "46202=O'Neil Freight", "46204=Smithson Tools"}, Options(html, "wcType"))
    End Sub

    <Fact>
    Public Sub DdlProviderLoadsCompaniesOnDemand()
        ' The argument splits on "$$#$$" into a marker, a ledger type and a search name; the last
        ' two land in the hidden fields while the company options stay unchanged.
        Dim html = PostBack("DdlProvider_LoadOnDemand.aspx", "DDL_LAST_NAME_DropDownProvider$ctl00", "INIT$$#$$2$$#$$Smi")
        Assert.Equal("2", Hidden(html, "HD_LedgerType"))
        Assert.Equal("Smi", Hidden(html, "HD_SearchName"))
        Assert.Equal(CompanyOptions, Options(html, "DDL_LAST_NAME_DropDownProvider$ctl00"))
    End Sub

    <Theory>
    <InlineData("init$$#$$2$$#$$Smi", "2", "Smi")>
    <InlineData("X$$#$$2$$#$$Smi", "1,2,5", "")>
    <InlineData("INIT$$#$$$$#$$", "", "")>
    Public Sub DdlProviderMarkerIgnoresCaseAndNoOtherSetsTheFields(value As String, ledgerType As String, searchName As String)
        ' HD_LedgerType is posted empty, so "1,2,5" in the second case shows the page restoring
        ' its default rather than keeping the posted value.
        Dim html = PostBack("DdlProvider_LoadOnDemand.aspx", "DDL_LAST_NAME_DropDownProvider$ctl00", value, ("HD_LedgerType", ""))
        Assert.Equal(ledgerType, Hidden(html, "HD_LedgerType"))
        Assert.Equal(searchName, Hidden(html, "HD_SearchName"))
        Assert.Equal(CompanyOptions, Options(html, "DDL_LAST_NAME_DropDownProvider$ctl00"))
    End Sub
End Class
