Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' The jobs of the Cash Close page over HTTP against the started site (./run.sh test starts it). Each
''' test makes its own users, closes and the currency "TST" (a 50 note and a 2 coin). The tests are in
''' one class, so they run one at a time: some change settings that the whole site reads.
''' </summary>
Public Class CashCloseTests
    Private Shared ReadOnly RunId As String = Guid.NewGuid().ToString("N").Substring(0, 8)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this seeding runs before every test; both
    ''' inserts are written to be repeatable: ON CONFLICT skips an existing TST currency, and the
    ''' NOT EXISTS guard adds the 50 note and 2 coin only while TST has no denominations, so TST
    ''' keeps exactly two rows. TST is stored with 'N' so it never becomes the default currency and
    ''' appears only when a test adds it.
    ''' </summary>
    Public Sub New()
        PageClient.Sql("INSERT INTO currency VALUES ('TST', 'Test', 'N') ON CONFLICT DO NOTHING")
        PageClient.Sql("INSERT INTO denomination (cr_code, cdc_denotype, cdn_denomination, cdc_desc) SELECT 'TST', t, v, d " &
                       "FROM (VALUES ('C', 50, 'Fifty'), ('P', 2, 'Two')) AS s(t, v, d) WHERE NOT EXISTS (SELECT 1 FROM denomination WHERE cr_code = 'TST')")
    End Sub

    ''' <summary>
    ''' Appends the run's eight-character suffix, so users, and the closes looked up by user code,
    ''' do not collide with earlier runs against the same database.
    ''' </summary>
    Private Shared Function User(ByVal Name As String) As String
        Return Name & RunId
    End Function

    ''' <summary>
    ''' An empty ModuleCode still sends "Module=", which the sign-in handler ignores, so the page
    ''' URL then carries no Module.
    ''' </summary>
    Private Shared Function SignIn(ByVal Name As String, Optional ByVal ModuleCode As String = "") As PageClient
        Return PageClient.SignIn(User(Name), ModuleCode)
    End Function

    ''' <summary>A saved close of TST with this many 50 notes and 2 coins; returns its serial.</summary>
    Private Shared Function AddClose(ByVal Name As String, ByVal StartDate As Date, ByVal CloseDate As Date, ByVal Notes As Integer, ByVal Coins As Integer) As Integer
        ' Sql returns ExecuteScalar's result, here the serial from RETURNING.
        Dim SlNo = PageClient.Sql("INSERT INTO cash_close (usercode, hocode, cmd_startdate, cmd_date) VALUES (@p0, 'H1', @p1, @p2) RETURNING cmc_slno", User(Name), StartDate, CloseDate)
        ' Writes one row per TST denomination: the note row ('C') gets Notes in ncurrency, the
        ' coin row ('P') gets Coins in ncoin, and value is face value times that count. ORDER BY
        ' cdc_denotype inserts the note first, so ccd_slno order is Fifty, then Two; 2 notes and 5
        ' coins give 50*2 + 2*5 = 110.
        PageClient.Sql("INSERT INTO cash_close_denomination (cmc_slno, cdn_slno, ncurrency, ncoin, value) " &
                       "SELECT @p0, cdn_slno, CASE cdc_denotype WHEN 'C' THEN @p1 ELSE 0 END, CASE cdc_denotype WHEN 'P' THEN @p2 ELSE 0 END, " &
                       "cdn_denomination * CASE cdc_denotype WHEN 'C' THEN @p1 ELSE @p2 END FROM denomination WHERE cr_code = 'TST' ORDER BY cdc_denotype", SlNo, Notes, Coins)
        Return SlNo
    End Function

    ''' <summary>
    ''' Returns the first tag whose name attribute matches, or "" when the control is not rendered;
    ''' tests use "" for absence and search the tag for "disabled" or "aspNetDisabled".
    ''' </summary>
    Private Shared Function Tag(ByVal Page As PageClient, ByVal Name As String) As String
        Return Regex.Match(Page.Html, "<[^>]*name=""" & Regex.Escape(Name) & """[^>]*>").Value
    End Function

    ''' <summary>Signs in, adds TST with the footer's Add Currency and Add, typing counts on the way.</summary>
    Private Shared Function WithTestCurrency(ByVal Name As String) As PageClient
        Dim Page = SignIn(Name)
        ' With only the default currency at ctl01, the repeater footer is ctl02; this postback
        ' makes it render ddlCurrency and btnAdd.
        Page.Post("rptItemSelection$ctl02$lnkbtnShow")
        ' The 7 typed into the first default-currency note box checks that counts survive the grid
        ' being rebuilt with TST added.
        Page.Post(Button:="rptItemSelection$ctl02$btnAdd", Typed:=New Dictionary(Of String, String) From {
            {"rptItemSelection$ctl02$ddlCurrency", "TST"}, {"rptItemSelection$ctl01$grdDenominations$ctl02$txtNoOfCurrency", "7"}})
        Return Page
    End Function

    ''' <summary>Searches and views a close of 2 notes and 5 coins (total 110), listed below a newer close of total 0.</summary>
    Private Shared Function ViewedClose(ByVal Name As String) As PageClient
        ' The second close has the later cmd_date, so the newest-first list shows it at row ctl02
        ' and this 110 close at ctl03.
        AddClose(Name, #12/4/2026 8:00:00 AM#, #12/4/2026 7:00:05 PM#, 2, 5)
        AddClose(Name, #12/5/2026 8:00:00 AM#, #12/5/2026 9:00:00 AM#, 0, 0)
        Dim Page = SignIn(Name)
        Page.Post(Button:="btnView")
        Assert.Contains("aspNetDisabled", Tag(Page, "grdCashClose$ctl02$imgView"))
        ' An image button posts its click as name.x and name.y coordinates rather than through
        ' __EVENTTARGET.
        Page.Post(Typed:=New Dictionary(Of String, String) From {{"grdCashClose$ctl03$imgView.x", "5"}, {"grdCashClose$ctl03$imgView.y", "5"}})
        Return Page
    End Function

    <Fact>
    Public Sub PageLoad_ShowsStartDateEntryOrPreviousClose_AndDefaultCurrencyDenominations()
        ' A user with no saved close gets the start-date entry and blank counts for the default
        ' currency.
        Dim Fresh = SignIn("new")
        Assert.Equal("No Cash Close Saved.", Fresh.Text("lblStartDate"))
        Assert.Contains("name=""txtStartDate""", Fresh.Html)
        ' Denomination labels are sorted so they can be compared with the database's string_agg
        ' ordered by cdc_desc.
        Dim Shown = Regex.Matches(Fresh.Html, "lblDenomination[^>]*>([^<]*)<").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).OrderBy(Function(d) d).ToList()
        Assert.Equal(PageClient.Sql("SELECT string_agg(cdc_desc, ',' ORDER BY cdc_desc) FROM denomination NATURAL JOIN currency WHERE defcurrency = 'Y'"), String.Join(",", Shown))
        Assert.Equal(Shown.Count, Fresh.Counts("txtNoOfCurrency").FindAll(Function(v) v = "").Count)

        AddClose("old", #12/1/2026 8:00:00 AM#, #12/1/2026 6:30:15 PM#, 0, 0)
        Dim Returning = SignIn("old")
        ' The previous close is shown in dd/MM/yyyy hh:mm:ss tt form, and the start-date entry is
        ' then not rendered.
        Assert.Equal("Previous Cash Close Time : <b> 01/12/2026 06:30:15 PM</b>", Returning.Text("lblStartDate"))
        Assert.DoesNotContain("txtStartDate", Returning.Html)
    End Sub

    <Fact>
    Public Sub ShiftCheck_OpenShiftShown_ClosedOrMissingShiftDisablesSave_OtherSettingHidesLabel()
        ' The original value is kept so Finally can restore it; every page request reads this
        ' setting.
        Dim Setting = PageClient.Sql("SELECT value FROM setting WHERE name = 'SHIFT_CHECK'")
        Try
            PageClient.Sql("UPDATE setting SET value = 'Y' WHERE name = 'SHIFT_CHECK'")
            ' "shut" has an open row followed by a newer closed one, "nodate" is open with a NULL
            ' stdate, and "noshift" gets no row; all three must count as no open shift.
            PageClient.Sql("INSERT INTO user_cash_counter (usercode, stdate, ucc_status) VALUES (@p0, '2026-12-01 09:15', 'Open'), " &
                           "(@p1, '2026-12-01 09:15', 'Open'), (@p1, '2026-12-02 09:15', 'Closed'), (@p2, NULL, 'Open')", User("open"), User("shut"), User("nodate"))
            Dim Open = SignIn("open")
            Assert.Equal("Shift opened on 01/12/2026 09:15:00 AM", Open.Text("txtShiftDate"))
            Assert.DoesNotContain("disabled", Tag(Open, "btSave"))
            For Each Closed In {"shut", "nodate", "noshift"}
                Dim Page = SignIn(Closed)
                Assert.Equal("Shift not opened.", Page.Text("txtShiftDate"))
                Assert.Contains("disabled", Tag(Page, "btSave"))
                Assert.Contains("ShowError('Warning','Shift is closed.');", Page.Html)
            Next
            ' With the check off, even "shut" gets a hidden shift label and an enabled Save.
            PageClient.Sql("UPDATE setting SET value = 'N' WHERE name = 'SHIFT_CHECK'")
            Dim Unchecked = SignIn("shut")
            Assert.Contains("display:none", Regex.Match(Unchecked.Html, "<span id=""txtShiftDate""[^>]*>").Value)
            Assert.DoesNotContain("disabled", Tag(Unchecked, "btSave"))
        Finally
            PageClient.Sql("UPDATE setting SET value = @p0 WHERE name = 'SHIFT_CHECK'", Setting)
        End Try
    End Sub

    <Fact>
    Public Sub NotSignedIn_IsSentToSignIn()
        ' A browser that has not signed in; redirects are not followed, so the 302 itself is
        ' checked.
        Dim Answer = New PageClient().Send(New HttpRequestMessage(HttpMethod.Get, PageClient.PageUrl))
        Assert.Equal(HttpStatusCode.Found, Answer.StatusCode)
        Assert.EndsWith("/SignIn.aspx", Answer.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub AddCurrency_ShowsCurrencyListAndAddButton()
        Dim Page = SignIn("show")
        ' Before the footer link is posted, the currency list is not rendered.
        Assert.Equal("", Tag(Page, "rptItemSelection$ctl02$ddlCurrency"))
        Page.Post("rptItemSelection$ctl02$lnkbtnShow")
        Assert.Contains("value=""TST""", Regex.Match(Page.Html, "<select name=""rptItemSelection\$ctl02\$ddlCurrency"".*?</select>", RegexOptions.Singleline).Value)
        Assert.NotEqual("", Tag(Page, "rptItemSelection$ctl02$btnAdd"))
    End Sub

    <Fact>
    Public Sub AddCurrency_AppendsItKeepingTypedCounts_AndRefusesTheSameTwice()
        Dim Page = WithTestCurrency("add")
        Assert.Equal(2, Regex.Matches(Page.Html, "lblCurrency").Count)
        Assert.Contains(">Test</span>", Page.Html)
        Assert.Equal("7", Page.Counts("txtNoOfCurrency")(0))
        ' With two currency items, the footer has moved to ctl03.
        Page.Post("rptItemSelection$ctl03$lnkbtnShow")
        Page.Post(Button:="rptItemSelection$ctl03$btnAdd", Typed:=New Dictionary(Of String, String) From {{"rptItemSelection$ctl03$ddlCurrency", "TST"}})
        Assert.Contains("ShowError('Warning','Currency already added.');", Page.Html)
        Assert.Equal(2, Regex.Matches(Page.Html, "lblCurrency").Count)
    End Sub

    <Fact>
    Public Sub Save_StoresTheCountsAsANewClose_AndOffersPrint()
        Dim Page = WithTestCurrency("save")
        ' Counts go to the TST grid at item ctl02: 3 fifties and 4 twos, so 3*50 + 4*2 = 158.
        Page.Post("btSave", Typed:=New Dictionary(Of String, String) From {{"txtStartDate", "01/12/2026"},
            {"rptItemSelection$ctl02$grdDenominations$ctl02$txtNoOfCurrency", "3"}, {"rptItemSelection$ctl02$grdDenominations$ctl03$txtNoOfCoin", "4"}})
        Dim SlNo = PageClient.Sql("SELECT cmc_slno FROM cash_close WHERE usercode = @p0", User("save"))
        Assert.Contains("ShowSuccess();", Page.Html)
        Assert.Contains("UserMsgBox('Do you want to print ?','Print Confirmation')", Page.Html)
        Assert.Contains("value=""" & SlNo & """", Tag(Page, "hdnPrintSerial"))
        Assert.NotEqual("", Tag(Page, "btnPrint"))
        Assert.Equal(#12/1/2026#, PageClient.Sql("SELECT cmd_startdate FROM cash_close WHERE cmc_slno = @p0", SlNo))
        Assert.Equal("Fifty 3 0 150.00;Two 0 4 8.00", PageClient.Sql("SELECT string_agg(cdc_desc || ' ' || ncurrency || ' ' || ncoin || ' ' || value, ';' ORDER BY ccd_slno) " &
                                                               "FROM cash_close_denomination NATURAL JOIN denomination WHERE cmc_slno = @p0 AND cr_code = 'TST'", SlNo))
        ' Denominations are ordered by type, then face value descending, and 'C' sorts before 'P',
        ' so the box that got 7 is the default currency's largest note; the close total is 7 times
        ' that note plus TST's 158.
        Assert.Equal(7 * PageClient.Sql("SELECT MAX(cdn_denomination) FROM denomination NATURAL JOIN currency WHERE defcurrency = 'Y' AND cdc_denotype = 'C'") + 158D,
                     PageClient.Sql("SELECT SUM(value) FROM cash_close_denomination WHERE cmc_slno = @p0", SlNo))
    End Sub

    <Fact>
    Public Sub Save_RefusesBlankInvalidAndFutureStartDates_AndTakesToday()
        Dim Page = SignIn("check")
        ' A blank entry, a day that does not exist and tomorrow must each be refused with its own
        ' warning, saving nothing.
        For Each Check In {({"", "Start date cannot be blank"}), ({"31/02/2026", "Invalid start date"}),
                           ({Date.Today.AddDays(1).ToString("dd/MM/yyyy"), "Start date should be less than current date"})}
            Page.Post("btSave", Typed:=New Dictionary(Of String, String) From {{"txtStartDate", Check(0)}})
            Assert.Contains("ShowError('Warning','" & Check(1) & "')", Page.Html)
        Next
        Assert.Equal(0L, PageClient.Sql("SELECT count(*) FROM cash_close WHERE usercode = @p0", User("check")))
        ' Today is the latest start date accepted.
        Page.Post("btSave", Typed:=New Dictionary(Of String, String) From {{"txtStartDate", Date.Today.ToString("dd/MM/yyyy")}})
        Assert.Equal(Date.Today, PageClient.Sql("SELECT cmd_startdate FROM cash_close WHERE usercode = @p0", User("check")))
    End Sub

    <Fact>
    Public Sub Save_WithoutStartDateEntry_StartsAtThePreviousClose()
        ' Because a close already exists, the page shows no start-date entry and hands Save a
        ' default StartDate, which CashCloseBLL.Save replaces with the user's latest cmd_date.
        AddClose("again", #12/1/2026 8:00:00 AM#, #12/2/2026 5:45:00 PM#, 1, 0)
        Dim Page = SignIn("again")
        Page.Post("btSave")
        ' The newest serial is the close just saved; its start equals the earlier close's
        ' cmd_date.
        Assert.Equal(#12/2/2026 5:45:00 PM#, PageClient.Sql("SELECT cmd_startdate FROM cash_close WHERE usercode = @p0 ORDER BY cmc_slno DESC LIMIT 1", User("again")))
    End Sub

    <Fact>
    Public Sub Save_WithNoCurrencyListed_SaysThereIsNothingToSave()
        ' The query returns one cr_code, which Finally restores as the default; with no default
        ' currency the page lists no currency.
        Dim DefaultCurrency = PageClient.Sql("SELECT cr_code FROM currency WHERE defcurrency = 'Y'")
        Try
            PageClient.Sql("UPDATE currency SET defcurrency = 'N' WHERE cr_code = @p0", DefaultCurrency)
            Dim Page = SignIn("empty")
            Page.Post("btSave", Typed:=New Dictionary(Of String, String) From {{"txtStartDate", "01/12/2026"}})
            Assert.Contains("ShowError('Warning','No Data to Save')", Page.Html)
            Assert.Equal(0L, PageClient.Sql("SELECT count(*) FROM cash_close WHERE usercode = @p0", User("empty")))
        Finally
            PageClient.Sql("UPDATE currency SET defcurrency = 'Y' WHERE cr_code = @p0", DefaultCurrency)
        End Try
    End Sub

    <Fact>
    Public Sub Search_ListsTheUsersClosesWithTotals_OrSaysNoDataFound()
        AddClose("list", #12/3/2026 8:00:00 AM#, #12/3/2026 8:30:00 PM#, 2, 5)
        Dim Page = SignIn("list")
        Page.Post(Button:="btnView")
        ' The first list row; the pattern allows optional leading zeros in dates and times and
        ' expects the 110.00 total.
        Dim Row = Regex.Match(Page.Html, "grdCashClose\$ctl02\$imgView.*?</tr>", RegexOptions.Singleline).Value
        Assert.Matches("12/0?3/2026 0?8:00:00.*12/0?3/2026 20:30:00.*>110\.00<", Row.Replace(vbCr, "").Replace(vbLf, ""))
        ' No ctl03 row means the user has exactly one close.
        Assert.Equal("", Tag(Page, "grdCashClose$ctl03$imgView"))
        Dim Nobody = SignIn("nobody")
        Nobody.Post(Button:="btnView")
        Assert.Contains("ShowError('Warning','No Data Found.');", Nobody.Html)
    End Sub

    <Fact>
    Public Sub Search_SendsAnEditorToTheEditView_KeepingModuleCL()
        ' Granting CL_EDIT_CASHCLOSE in module CL makes the search redirect to the edit view
        ' instead of listing.
        PageClient.Sql("INSERT INTO user_menu VALUES (@p0, 'CL', 'CL_EDIT_CASHCLOSE')", User("editor"))
        Assert.EndsWith("/CashCloseView.aspx?mode=E", SignIn("editor").Post(Button:="btnView").Headers.Location.OriginalString)
        Assert.EndsWith("/CashCloseView.aspx?mode=E&Module=CL", SignIn("editor", "CL").Post(Button:="btnView").Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub Search_PagesTenClosesAtATime()
        ' Twelve closes on consecutive days, nine hours apart from start to close.
        For Day As Integer = 1 To 12
            AddClose("pages", #11/1/2026#.AddDays(Day), #11/1/2026#.AddDays(Day).AddHours(9), 1, 0)
        Next
        Dim Page = SignIn("pages")
        Page.Post(Button:="btnView")
        Assert.Equal(10, Regex.Matches(Page.Html, "\$imgView""").Count)
        ' The GridView's pager posts back with __EVENTARGUMENT "Page$2".
        Page.Post("grdCashClose", Argument:="Page$2")
        ' Page two holds the remaining 12 - 10 = 2 closes; being listed newest first, its second
        ' row is the oldest close.
        Assert.Equal(2, Regex.Matches(Page.Html, "\$imgView""").Count)
        Assert.Matches("11/0?2/2026", Regex.Match(Page.Html, "grdCashClose\$ctl03\$imgView.*?</tr>", RegexOptions.Singleline).Value)
    End Sub

    <Fact>
    Public Sub View_ShowsTheSavedCountsAndTotals()
        Dim Page = ViewedClose("view")
        Assert.Equal("Cash Close From <b>04/12/2026 08:00:00 AM</b> To <b>04/12/2026 07:00:05 PM</b>", Page.Text("lblStartDate"))
        Assert.Contains(">Test</span>", Page.Html)
        ' Only TST rows were saved, so the view shows just TST's note and coin rows with their
        ' stored counts.
        Assert.Equal({"2", "0"}, Page.Counts("txtNoOfCurrency"))
        Assert.Equal({"0", "5"}, Page.Counts("txtNoOfCoin"))
        Assert.Contains(">Total 110.00</span>", Page.Html)
        Assert.NotEqual("", Tag(Page, "btnPrint"))
    End Sub

    <Fact>
    Public Sub Print_DisablesSave()
        Dim Page = ViewedClose("print")
        Assert.DoesNotContain("disabled", Tag(Page, "btSave"))
        Page.Post(Button:="btnPrint")
        Assert.Contains("disabled", Tag(Page, "btSave"))
    End Sub

    <Fact>
    Public Sub Cancel_ReturnsToAFreshEntry()
        Dim Page = ViewedClose("cancel")
        ' Printing first checks that Cancel also undoes the disabled Save.
        Page.Post(Button:="btnPrint")
        Page.Post("btnCancel")
        ' After Cancel, the previous close is the newer one, at its cmd_date.
        Assert.StartsWith("Previous Cash Close Time : <b> 05/12/2026 09:00:00 AM", Page.Text("lblStartDate"))
        Assert.DoesNotContain(">Test</span>", Page.Html)
        Assert.DoesNotContain(">Total", Page.Html)
        Assert.All(Page.Counts("txtNoOfCurrency"), Sub(v) Assert.Equal("", v))
        Assert.DoesNotContain("disabled", Tag(Page, "btSave"))
    End Sub

    <Fact>
    Public Sub Failure_IsLoggedAndShown()
        ' From the test output folder, four levels up reaches the repository root, then the site's
        ' log file.
        Dim LogFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "src", "App_Data", "Log", "CashClose.log")
        ' The length before the test lets the check read only text appended by this test.
        Dim Before = If(File.Exists(LogFile), New FileInfo(LogFile).Length, 0)
        Try
            ' Renaming the table makes the page's shift-setting query fail during load.
            PageClient.Sql("ALTER TABLE setting RENAME TO setting_away")
            Dim Page = SignIn("fail")
            Assert.Contains("ShowError('Error','Failed to Load Page.');", Page.Html)
        Finally
            ' IF EXISTS keeps cleanup from throwing when the rename itself failed, which would
            ' hide the real failure.
            PageClient.Sql("ALTER TABLE IF EXISTS setting_away RENAME TO setting")
        End Try
        Assert.Contains("relation ""setting"" does not exist", File.ReadAllText(LogFile).Substring(CInt(Before)))
    End Sub
End Class
