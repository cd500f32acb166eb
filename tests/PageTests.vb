Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

' The page's jobs over HTTP against the started site, on the sample data: 18 procedure categories,
' hospital H1 with 3 of them mapped, other hospitals with none.
Public Class PageTests

    Public Sub New()
        ' The site reads the same database, so each fact starts from the sample data too.
        TestDatabase.Reset()
    End Sub

    ''' <summary>
    ''' Maps the first count pending categories by name, each with IP account 4001 only; the save's
    ''' result is not checked.
    ''' </summary>
    Private Shared Sub MapCategories(hoCode As String, count As Integer)
        Dim bll As New FAInterfaceBLL
        Dim codes As IEnumerable(Of String) = bll.GetIPMapping(hoCode, True, "", "", "", Nothing).AsEnumerable().Take(count).Select(Function(r) r("PC_CODE").ToString())
        bll.SaveIPMapping(codes.Select(Function(c) New FAAccountMapDto With {.HospitalCode = hoCode, .MainCode = c, .AccountCode1 = "4001"}).ToList())
    End Sub

    <Fact>
    Public Sub Open_ShowsCountsAllCategoriesAndVisibility()
        Dim browser As New Browser("H1")
        ' Each tab button's value is its count: 15 pending, 3 marked, 18 in all.
        Assert.Equal({"15", "3", "18"}, {browser.Value("btnMarkPending"), browser.Value("btnMarked"), browser.Value("btnTotal")})
        ' The opening grid lists all categories, 15 to a page, so mapped Appendectomy comes first.
        Assert.Equal(15, browser.Rows().Count)
        Assert.Equal("Appendectomy", browser.Rows()(0))
        ' ctl02 names the grid's first data row; its account box shows the mapped account's name.
        Assert.Equal("Surgery Income IP", browser.Value("grdMarking$ctl02$txtAccount"))
        Assert.Contains("SetVisibility('A');", browser.Html)
        Assert.DoesNotContain("trigger('click')", browser.Html)
    End Sub

    <Fact>
    Public Sub Open_WithNothingPending_OpensOnTotal()
        ' All 18 mapped leaves nothing pending, so the page opens on Total by clicking its button
        ' from script.
        MapCategories("H8", 18)
        Dim browser As New Browser("H8")
        Assert.Contains("$('#btnTotal').trigger('click');", browser.Html)
        Assert.Contains("SetVisibility('T');", browser.Html)
    End Sub

    <Fact>
    Public Sub WithoutSession_GoesToSignIn()
        ' Without a hoCode the Browser never signs in; with redirects off the 302 itself is seen.
        Dim response As HttpResponseMessage = New Browser().Send(HttpMethod.Get, Browser.PageUrl)
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("/stubs/Login.aspx?ReturnUrl=%2fFAInterface%2fIPMarking.aspx", response.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub PendingTab_ListsUnmappedCategories()
        Dim browser As New Browser("H1")
        browser.PostBack("btnMarkPending")
        Assert.Equal(15, browser.Rows().Count)
        ' Appendectomy is mapped, so the first unmapped name is Cardiac Surgery.
        Assert.Equal("Cardiac Surgery", browser.Rows()(0))
        ' hdnAttrId carries the active tab into later postbacks.
        Assert.Equal("btnMarkPending", browser.Value("hdnAttrId"))
        Assert.Contains("SetActiveButtonClass('btnMarkPending');", browser.Html)
    End Sub

    <Fact>
    Public Sub MarkedTab_ListsMappedCategories()
        Dim browser As New Browser("H1")
        browser.PostBack("btnMarked")
        Assert.Equal({"Appendectomy", "Operation Theatre Charges", "Tonsillectomy"}, browser.Rows())
        Assert.Equal("btnMarked", browser.Value("hdnAttrId"))
    End Sub

    <Fact>
    Public Sub TotalTab_ListsAllCategories()
        Dim browser As New Browser("H1")
        browser.PostBack("btnMarked")
        browser.PostBack("btnTotal")
        Assert.Equal(15, browser.Rows().Count)
        Assert.Equal("Appendectomy", browser.Rows()(0))
        Assert.Equal("btnTotal", browser.Value("hdnAttrId"))
    End Sub

    <Fact>
    Public Sub SearchAndClear_NarrowTheActiveTabAndRestoreIt()
        Dim browser As New Browser("H1")
        browser.PostBack("btnMarkPending")
        ' The keyword narrows the active pending tab: 11 of its 15 names contain surgery, case
        ' ignored.
        browser.PostBack("btnView", , New Dictionary(Of String, String) From {{"txtSearch", "SURGERY"}})
        Assert.Equal(11, browser.Rows().Count)
        Assert.All(browser.Rows(), Sub(row) Assert.EndsWith("Surgery", row))
        Assert.Equal("btnMarkPending", browser.Value("hdnAttrId"))

        ' Clear empties the box and lists the whole tab again.
        browser.PostBack("btnClear")
        Assert.Equal(15, browser.Rows().Count)
        Assert.Equal("", browser.Value("txtSearch"))
    End Sub

    <Fact>
    Public Sub Paging_KeepsTabAndKeyword()
        Dim browser As New Browser("H1")
        browser.PostBack("btnTotal")
        ' PostBack resends each input from the last answer, so txtSearch and hdnAttrId survive the
        ' paging.
        browser.PostBack("btnView", , New Dictionary(Of String, String) From {{"txtSearch", "e"}})
        browser.PostBack("grdMarking", "Page$2")
        ' 17 names contain "e"; page 2 holds the two left after the first 15.
        Assert.Equal({"Urology Surgery", "Vascular Surgery"}, browser.Rows())
        Assert.Equal("btnTotal", browser.Value("hdnAttrId"))
    End Sub

    <Fact>
    Public Sub Save_MapsRowsWithAnAccountAndShowsThemUnderMarked()
        Dim browser As New Browser("H5")
        ' The first row gets an account; the second only a typed name, without a picked code.
        browser.PostBack("btSave", , New Dictionary(Of String, String) From {
            {"grdMarking$ctl02$txtAccount", "Ward Rent"}, {"grdMarking$ctl02$hdnAccCode", "4005"},
            {"grdMarking$ctl02$txtopAccount", "Theatre Rent"}, {"grdMarking$ctl02$hdnopAccCode", "4006"},
            {"grdMarking$ctl03$txtAccount", "Ward Rent"}})
        Assert.Contains("ShowError('Info','Data Saved Successfully')", browser.Html)
        ' Only the first row has a picked code, so one category is mapped, giving 17 pending and 1
        ' marked; the typed name alone saves nothing.
        Assert.Equal({"17", "1"}, {browser.Value("btnMarkPending"), browser.Value("btnMarked")})
        ' After saving, the page shows the Marked tab, and the row reads back both its IP code and
        ' its OP account's name.
        Assert.Equal({"Appendectomy"}, browser.Rows())
        Assert.Equal({"4005", "Theatre Rent"}, {browser.Value("grdMarking$ctl02$hdnAccCode"), browser.Value("grdMarking$ctl02$txtopAccount")})
        Assert.Equal("btnMarked", browser.Value("hdnAttrId"))
    End Sub

    <Fact>
    Public Sub Save_FailingShowsAnError()
        Dim browser As New Browser("H5")
        ' Code 9999 is no account, so the save fails and nothing is marked.
        browser.PostBack("btSave", , New Dictionary(Of String, String) From {{"grdMarking$ctl02$txtAccount", "Nowhere"}, {"grdMarking$ctl02$hdnAccCode", "9999"}})
        Assert.Contains("ShowError('Error','There is an Error')", browser.Html)
        Assert.Equal("0", browser.Value("btnMarked"))
    End Sub

    <Fact>
    Public Sub LoadAjax_ListsMatchingAccounts()
        Dim browser As New Browser("H1")
        ' LoadAjax posts the JSON to the page method and unwraps its "d" answer; each match is one
        ' li whose link passes name, code and the requesting control's id to SelectAccount.
        Dim list As String = browser.LoadAjax("{""paramData"":{""Type"":""Account"",""sFilter"":""rent"",""CtrlId"":""box1""}}")
        Assert.Contains("<a href=""javascript:SelectAccount(&#39;Ward Rent&#39;,4005,&#39;box1&#39;);"">", list)
        Assert.Equal(2, list.Split({"<li>"}, StringSplitOptions.None).Length - 1)
        Assert.Contains("No Data Found", browser.LoadAjax("{""paramData"":{""Type"":""Account"",""sFilter"":""zzz"",""CtrlId"":""box1""}}"))
        Assert.Contains("Session Expired", New Browser().LoadAjax("{""paramData"":{""Type"":""Account"",""sFilter"":""rent"",""CtrlId"":""box1""}}"))
    End Sub

    <Fact>
    Public Sub SearchFindingNothing_WarnsAfterPartialPostback()
        Dim browser As New Browser("H1")
        ' hdnAttrId is set directly since no tab was clicked; the partial answer is the delta
        ' format, where a script registered without tags is a ScriptContentNoTags entry.
        browser.PostBack("btnView", , New Dictionary(Of String, String) From {{"hdnAttrId", "btnMarked"}, {"txtSearch", "zzz"}}, partialPostBack:=True)
        Assert.Matches("\|scriptStartupBlock\|ScriptContentNoTags\|ShowError\('Warning','No data Found'\)", browser.Html)
    End Sub

    <Fact>
    Public Sub SaveFromSecondPage_ShowsMarkedFromFirstPage()
        ' With 15 of 18 mapped, Total's page 2 starts at Tonsillectomy, the first unmapped name.
        MapCategories("H6", 15)
        Dim browser As New Browser("H6")
        browser.PostBack("grdMarking", "Page$2", New Dictionary(Of String, String) From {{"hdnAttrId", "btnTotal"}})
        Assert.Equal("Tonsillectomy", browser.Rows()(0))
        browser.PostBack("btSave", , New Dictionary(Of String, String) From {{"grdMarking$ctl02$txtAccount", "Ward Rent"}, {"grdMarking$ctl02$hdnAccCode", "4005"}})
        ' The save maps Tonsillectomy, making 16 marked, and the Marked tab is shown from its
        ' first page, not page 2.
        Assert.Equal("16", browser.Value("btnMarked"))
        Assert.Equal(15, browser.Rows().Count)
        Assert.Equal("Appendectomy", browser.Rows()(0))
    End Sub

    <Fact>
    Public Sub LoadAjax_KeepsTheAccountsOwnTextWhereItMarksTheMatch()
        Dim list As String = New Browser("H1").LoadAjax("{""paramData"":{""Type"":""Account"",""sFilter"":""rent"",""CtrlId"":""box1""}}")
        ' The match keeps the account's own case, "Rent", though the filter was "rent".
        Assert.Contains(">Ward <span style='color:red'>Rent</span></a>", list)
    End Sub

    <Fact>
    Public Sub LoadAjax_ErrorIsLogged()
        ' The site logs into its own base folder, which this fact takes to be the repository root.
        Dim logFile As String = Path.Combine(TestDatabase.RepositoryRoot(), "FAInterface.log")
        Dim logLength As Long = If(File.Exists(logFile), New FileInfo(logFile).Length, 0)
        ' A paramData with no Type makes LoadAjax answer "Error Happens" and log the failure.
        Assert.Equal("Error Happens", New Browser("H1").LoadAjax("{""paramData"":{""sFilter"":""rent""}}"))
        Assert.Contains("Failed to LoadAjax", File.ReadAllText(logFile).Substring(CInt(logLength)))
    End Sub

End Class
