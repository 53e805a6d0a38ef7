Imports System.Globalization
Imports System.Net

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Each job of the page through the running site, on rows that the tests write into hospitals TH1 and TH2.</summary>
Public Class CashCloseTests
    ''' <summary>
    ''' Captured once per test instance; Day and the close times both work from it.
    ''' </summary>
    Private ReadOnly Today As Date = Date.Today
    ''' <summary>
    ''' Each test gets its own client and so its own session cookie.
    ''' </summary>
    Private ReadOnly Page As New PageClient

    ''' <summary>
    ''' Runs before each test: clears every close and right in hospitals whose code starts with TH,
    ''' keeps the three users across runs through ON CONFLICT, grants the edit right only to T01 in
    ''' TH1 and sets the shift flag to 'N'.
    ''' </summary>
    Public Sub New()
        Query("DELETE FROM cash_close WHERE ho_code LIKE 'TH%'")
        Query("DELETE FROM user_menu_rights WHERE ho_code LIKE 'TH%'")
        ' T03's name starts in lower case so the name filter's case handling can be checked.
        Query("INSERT INTO users VALUES ('T01', 'Tess Able'), ('T02', 'Tom Baker'), ('T03', 'tessa Cole') ON CONFLICT DO NOTHING")
        Query("INSERT INTO user_menu_rights VALUES ('TH1', 'T01', 'CL', 'CL_EDIT_CASHCLOSE')")
        Query("UPDATE app_setting SET setting_value = 'N' WHERE setting_name = 'SHIFTFLAG'")
    End Sub

    ''' <summary>
    ''' The page's date text for a day relative to today, e.g. Day(-3) for three days ago.
    ''' </summary>
    Private Function Day(offset As Integer) As String
        Return Today.AddDays(offset).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    Private Function SavedCounts(cmcSlno As Integer) As String
        ' Rows as serial:notes:coins:amount:user:hospital:editor, comma-joined in serial order;
        ' with no rows string_agg yields NULL, which Convert.ToString turns into an empty string.
        Return Convert.ToString(Query("SELECT string_agg(concat_ws(':', cdn_slno, ncurrency, ncoin, cdn_totalamount, us_code, ho_code, edit_us_code), ',' ORDER BY cdn_slno) " &
                          "FROM cash_close_denomination WHERE cmc_slno = @cmc", "cmc", cmcSlno))
    End Function

    <Fact>
    Public Sub OpenPage_ShowsTheDefaultDatesAndTheClosesInThem()
        ' One day ago lies in the default window of three days ago to today, five days ago does
        ' not; 2 notes of serial 1 (500) make 1000.
        AddClose(9001, "TH1", "T01", Today.AddDays(-1).AddHours(16), "1:2:0")
        AddClose(9002, "TH1", "T02", Today.AddDays(-5).AddHours(16), "3:1:0")
        Page.SignIn("T01", "Tess Able", "TH1")
        Assert.Equal(Day(-3), Page.Fields()("txtStartDate"))
        Assert.Equal(Day(0), Page.Fields()("txtEndDate"))
        Assert.Equal({"Tess Able 1000.00"}, Page.ListRows())
    End Sub

    <Fact>
    Public Sub Search_ByDatesAndUserName()
        AddClose(9001, "TH1", "T01", Today.AddDays(-10).AddHours(16), "1:2:0")
        AddClose(9002, "TH1", "T02", Today.AddDays(-10).AddHours(16), "3:3:0")
        AddClose(9003, "TH1", "T02", Today.AddDays(-1).AddHours(16), "3:1:0")
        Page.SignIn("T01", "Tess Able", "TH1")
        ' The window and the name prefix together leave only 9002: 3 notes of serial 3 (100) make
        ' 300.
        Page.Click("btnView", New Dictionary(Of String, String) From {{"txtStartDate", Day(-12)}, {"txtEndDate", Day(-8)}, {"txtUserName", "Tom"}})
        Assert.Equal({"Tom Baker 300.00"}, Page.ListRows())
    End Sub

    <Fact>
    Public Sub Clear_ResetsTheCriteriaAndTheList()
        AddClose(9001, "TH1", "T01", Today.AddDays(-1).AddHours(16), "1:2:0")
        Page.SignIn("T01", "Tess Able", "TH1")
        ' Criteria that list nothing are set first, so Clear must restore both the default dates
        ' and the list.
        Page.Click("btnView", New Dictionary(Of String, String) From {{"txtStartDate", Day(-30)}, {"txtEndDate", Day(-20)}, {"txtUserName", "Tom"}})
        Page.Click("btnClear")
        Assert.Equal(Day(-3), Page.Fields()("txtStartDate"))
        Assert.Equal(Day(0), Page.Fields()("txtEndDate"))
        Assert.Equal("", Page.Fields()("txtUserName"))
        Assert.Equal({"Tess Able 1000.00"}, Page.ListRows())
    End Sub

    <Fact>
    Public Sub View_ShowsTheSavedDenominationsAndTotal_PrintOnlyAboveZero()
        ' 4 × 500 + 7 × 100 + 6 coins of 5 make 2730; the view grid lists only these saved rows
        ' with both boxes disabled, and 9002, with no rows, totals 0.00.
        AddClose(9001, "TH1", "T01", Today.AddHours(8), "1:4:0", "3:7:0", "7:0:6")
        AddClose(9002, "TH1", "T02", Today.AddHours(9))
        Page.SignIn("T01", "Tess Able", "TH1")
        Page.Click(Page.RowButton("Tess Able 2730.00", "ImageButton1"))
        Assert.Equal({"500 Note - - 2000.00", "100 Note - - 700.00", "5 Coin - - 30.00"}, Page.GridRows())
        Assert.Contains(">Total 2730.00</span>", Page.Html)
        Assert.True(Page.Shows("btnPrint"))
        Assert.Equal("9001", Page.Fields()("hdnPrintSerial"))
        Assert.False(Page.Shows("btSave"))

        ' Reloading the page brings the list back for the second close.
        Page.Get(PageClient.PagePath)
        Page.Click(Page.RowButton("Tom Baker 0.00", "ImageButton1"))
        Assert.Empty(Page.GridRows())
        Assert.False(Page.Shows("btnPrint"))
    End Sub

    <Fact>
    Public Sub Edit_OpensEveryDenominationWithZeroWhereTheCloseHasNone()
        ' The editor differs from the close's owner; the hidden owner code stays T02, so a save
        ' keeps it as us_code.
        AddClose(9001, "TH1", "T02", Today.AddHours(8), "1:4:0", "7:0:6")
        Page.SignIn("T01", "Tess Able", "TH1")
        Page.Click(Page.RowButton("Tom Baker 2030.00", "DietListingimgEdit"))
        Assert.Equal({"500 Note 4 - 2000.00", "200 Note 0 -", "100 Note 0 -", "50 Note 0 -", "20 Note 0 -", "10 Note 0 -",
                      "5 Coin - 6 30.00", "2 Coin - 0", "1 Coin - 0"}, Page.GridRows())
        Assert.Contains(">Total 2030.00</span>", Page.Html)
        Assert.True(Page.Shows("btSave") AndAlso Page.Shows("btback") AndAlso Page.Shows("btnPrint"))
        Assert.Equal("T02", Page.Fields()("hdnAUsCode"))
    End Sub

    <Fact>
    Public Sub Save_StoresTheEditedCountsAndShowsTheNewTotal()
        AddClose(9001, "TH1", "T02", Today.AddHours(8), "1:4:0", "7:0:6")
        Page.SignIn("T01", "Tess Able", "TH1")
        Page.Click(Page.RowButton("Tom Baker 2030.00", "DietListingimgEdit"))
        ' Grid rows 0, 1 and 6 are 500 notes, 200 notes and 5 coins: 1500 + 200 + 50 = 1750. The
        ' saved string holds only these three rows, with owner T02 and editor T01.
        Page.Click("btSave", New Dictionary(Of String, String) From {
            {PageClient.GridBox(0, "txtNoOfCurrency"), "3"}, {PageClient.GridBox(1, "txtNoOfCurrency"), "1"}, {PageClient.GridBox(6, "txtNoOfCoin"), "10"}})
        Assert.Contains("ShowSuccess();", Page.Html)
        Assert.Equal("1:3:0:1500.00:T02:TH1:T01,2:1:0:200.00:T02:TH1:T01,7:0:10:50.00:T02:TH1:T01", SavedCounts(9001))
        Assert.Equal({"Tom Baker 1750.00"}, Page.ListRows())
    End Sub

    <Fact>
    Public Sub Back_ReturnsToTheList()
        AddClose(9001, "TH1", "T01", Today.AddHours(8), "1:4:0")
        Page.SignIn("T01", "Tess Able", "TH1")
        Page.Click(Page.RowButton("Tess Able 2000.00", "ImageButton1"))
        ' After Back the search box is rendered again and the grid is not.
        Page.Click("btback")
        Assert.Equal({"Tess Able 2000.00"}, Page.ListRows())
        Assert.True(Page.Shows("txtUserName"))
        Assert.False(Page.Shows("grdDenominations"))
    End Sub

    <Fact>
    Public Sub Edit_WithoutTheRight_IsHiddenAndRefused()
        AddClose(9001, "TH1", "T01", Today.AddHours(8), "1:4:0")
        Dim other As New PageClient
        ' T02 holds no right, so the list renders no edit buttons.
        other.SignIn("T02", "Tom Baker", "TH1")
        Assert.Equal({"Tess Able 2000.00"}, other.ListRows())
        Assert.DoesNotContain("DietListingimgEdit", other.Html)

        Page.SignIn("T01", "Tess Able", "TH1")
        ' The right is removed after T01's list was rendered, so the edit click still posts and
        ' must be refused on the server.
        Query("DELETE FROM user_menu_rights WHERE ho_code = 'TH1'")
        Page.Click(Page.RowButton("Tess Able 2000.00", "DietListingimgEdit"))
        Assert.Contains("ShowError('Warning','Have no rights to Edit');", Page.Html)
        Assert.False(Page.Shows("grdDenominations"))
    End Sub

    <Fact>
    Public Sub Search_WithAnEmptyOrMalformedFromDate_Warns()
        Page.SignIn("T01", "Tess Able", "TH1")
        Page.Click("btnView", New Dictionary(Of String, String) From {{"txtStartDate", ""}})
        Assert.Contains("ShowError('Warning','Enter from date');", Page.Html)
        ' A date that does not exist, not only a wrong format, gives the parse warning.
        Page.Click("btnView", New Dictionary(Of String, String) From {{"txtStartDate", "31/02/2026"}})
        Assert.Contains("ShowError('Warning','Error in From Date')", Page.Html)
    End Sub

    <Fact>
    Public Sub List_FiltersByDateHospitalAndUserAtTheirEdges()
        ' At the edges, 9001 at the first second of three days ago and 9003 at the last second of
        ' today are in, while 9002 and 9004, one second outside, are out. 9005 is in another
        ' hospital, 9006 matches TESS ignoring case, and 9007 is Tom's. Serial 9 is worth 1, so
        ' each total equals its coin count.
        AddClose(9001, "TH1", "T01", Today.AddDays(-3), "9:0:1")
        AddClose(9002, "TH1", "T01", Today.AddDays(-3).AddSeconds(-1), "9:0:2")
        AddClose(9003, "TH1", "T01", Today.AddDays(1).AddSeconds(-1), "9:0:3")
        AddClose(9004, "TH1", "T01", Today.AddDays(1), "9:0:4")
        AddClose(9005, "TH2", "T01", Today.AddHours(12), "9:0:5")
        AddClose(9006, "TH1", "T03", Today.AddHours(12), "9:0:6")
        AddClose(9007, "TH1", "T02", Today.AddHours(12), "9:0:7")
        Page.SignIn("T01", "Tess Able", "TH1")
        Page.Click("btnView", New Dictionary(Of String, String) From {{"txtUserName", "TESS"}})
        ' Rows are ordered by close time: the start of the window, noon, then the last second.
        Assert.Equal({"Tess Able 1.00", "tessa Cole 6.00", "Tess Able 3.00"}, Page.ListRows())
        ' The filter is a prefix, so ess matches nobody.
        Page.Click("btnView", New Dictionary(Of String, String) From {{"txtUserName", "ess"}})
        Assert.Empty(Page.ListRows())
        Assert.Contains("ShowError('Warning','No Data found')", Page.Html)
    End Sub

    <Fact>
    Public Sub Save_WithNothingEntered_FollowsTheShiftFlag()
        AddClose(9001, "TH1", "T01", Today.AddHours(8), "1:4:0")
        Page.SignIn("T01", "Tess Able", "TH1")
        Page.Click(Page.RowButton("Tess Able 2000.00", "DietListingimgEdit"))
        ' Clearing the one non-zero box leaves nothing entered.
        Dim empty As New Dictionary(Of String, String) From {{PageClient.GridBox(0, "txtNoOfCurrency"), ""}}
        Page.Click("btSave", empty)
        Assert.Contains("ShowError('Warning','No Entry Found...');", Page.Html)
        Assert.Equal("1:4:0:2000.00:T01:TH1:T01", SavedCounts(9001))

        ' With the flag at 'Y' the same empty save goes through and deletes all of the close's
        ' rows.
        Query("UPDATE app_setting SET setting_value = 'Y' WHERE setting_name = 'SHIFTFLAG'")
        Page.Click("btSave", empty)
        Assert.Contains("ShowSuccess();", Page.Html)
        Assert.Equal("", SavedCounts(9001))
    End Sub

    <Fact>
    Public Sub Page_WithoutASignedInUser_SendsTheBrowserToSignIn()
        ' Redirects are not followed so the 302 and its target stay visible.
        Dim anonymous As New PageClient(followRedirects:=False)
        Dim response = anonymous.Get(PageClient.PagePath)
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("/SignIn.axd", response.Headers.Location.OriginalString)
    End Sub
End Class
