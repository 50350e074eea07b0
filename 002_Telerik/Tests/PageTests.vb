Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' Each test drives one example page over HTTP through WebPage, as a browser would: Open fetches
''' it, Post sends it back, and Text or Html read the answer. Each WebPage has its own HttpClient
''' and cookie container and keeps the last HTML, so successive posts on one page continue one
''' visitor's session and view state.
''' </summary>
Public Class PageTests
    <Fact>
    Public Sub OverviewOpens()
        ' Only checks that a form is rendered, because any non-success status already fails inside
        ' Open.
        Assert.Contains("<form", WebPage.Open("Overview/Default.aspx").Html)
    End Sub

    <Fact>
    Public Sub ManagerClientEventsSavesTheDraft()
        ' Post returns the same WebPage, so calls chain. Hidden fields such as view state come
        ' from the last HTML, but visible fields must be given on every post.
        Dim page As WebPage = WebPage.Open("Manager/ClientEvents/Default.aspx").Post("txtBody=My draft", "saveDraft=Save draft")
        ' The timestamp's format is left open: the pattern needs only a digit after the colon.
        Assert.Matches("^Draft has been saved at: \d", page.Text("statusLabel"))
    End Sub

    <Fact>
    Public Sub PanelClientEventsConfirmsTheOrderWithTheInvoiceLineOnlyWhenChecked()
        Dim page As WebPage = WebPage.Open("Panel/ClientEvents/Default.aspx")
        ' CheckBox1 is not posted here, so the box is unchecked and the label ends right after the
        ' ID.
        Assert.Matches("^Your ORDERID is \d+\.$", page.Post("Button1=Order").Text("ConfirmationLabel"))
        ' Text stops at the first "</", and "<br />" does not contain it, so the whole label,
        ' invoice line included, comes back.
        Assert.Matches("^Your ORDERID is \d+\.<br />Invoice will be sent to your billing address\.$",
            page.Post("CheckBox1=on", "Button1=Order").Text("ConfirmationLabel"))
    End Sub

    <Fact>
    Public Sub ManagerClientSideApiShowsTheDescriptionOfTheNameSentFromScript()
        Dim page As WebPage = WebPage.Open("Manager/ClientSideAPI/Default.aspx")
        ' A given field replaces the hidden field of the same name, so these two set the
        ' postback's target control and argument as the page script would. The argument is the
        ' file name whose description is expected.
        Assert.Equal("A spreadsheet with the budget of the next year, by month.",
            page.Post("__EVENTTARGET=RadAjaxManager1", "__EVENTARGUMENT=budget.xls").Text("lblDescription"))
        ' An unknown name leaves the label empty rather than failing the request.
        Assert.Equal("", page.Post("__EVENTTARGET=RadAjaxManager1", "__EVENTARGUMENT=unknown.txt").Text("lblDescription"))
    End Sub

    <Fact>
    Public Sub ManagerFirstLookShowsTheMailsOfThePickedDayAndTheChosenMail()
        Dim page As WebPage = WebPage.Open("Manager/FirstLook/Default.aspx")
        Assert.Contains("2006 May", page.Html)
        Assert.Contains("Build server is back", page.Html)
        Assert.StartsWith("<p>Welcome on board!", page.Text("MessageBody"))
        ' The calendar postback picks another day; the list of mails and the shown body both
        ' change with it.
        page.Post("__EVENTTARGET=Calendar1", "__EVENTARGUMENT=2340")
        Assert.Contains("Release notes for review", page.Html)
        Assert.DoesNotContain("Build server is back", page.Html)
        Assert.StartsWith("<p>Shall we meet for lunch", page.Text("MessageBody"))
        ' The target is the posted unique ID of a row's subject link, and picking it replaces the
        ' message body.
        Assert.StartsWith("<p>Please review", page.Post("__EVENTTARGET=EmailGrid$ctl03$Subject").Text("MessageBody"))
    End Sub

    <Fact>
    Public Sub ManagerBlogShowsThePostOfThePickedDay()
        Dim page As WebPage = WebPage.Open("Manager/Blog/Default.aspx")
        Assert.Contains("<h2>Getting started with AJAX</h2>", page.Html)
        page.Post("__EVENTTARGET=Calendar1", "__EVENTARGUMENT=2340")
        Assert.Contains("<h2>Calendars and grids</h2>", page.Html)
        Assert.DoesNotContain("<h2>Getting started with AJAX</h2>", page.Html)
    End Sub

    <Fact>
    Public Sub PanelFirstLookSortsOnlyTheClickedGridWithTheDirectionAlternating()
        Dim page As WebPage = WebPage.Open("Panel/FirstLook/Default.aspx")
        ' Items splits the ten digits into the two grids' five rows, so each half belongs to one
        ' grid.
        Assert.Equal("01234 43210", Items(page))
        Assert.Equal("01234 43210", Items(page.Post("__EVENTTARGET=Datagrid1$ctl00$ctl00")))
        ' A second click on the same header reverses the order, while Datagrid2 keeps its own
        ' order.
        Assert.Equal("43210 43210", Items(page.Post("__EVENTTARGET=Datagrid1$ctl00$ctl00")))
        ' Sorting Datagrid2 leaves Datagrid1 as the earlier post left it.
        Assert.Equal("43210 01234", Items(page.Post("__EVENTTARGET=Datagrid2$ctl00$ctl00")))
    End Sub

    <Fact>
    Public Sub TimerWithManagerSharesTheRoomBetweenVisitors()
        ' The GUID suffixes keep the names unique between runs, because the room is shared by
        ' every visitor to the page.
        Dim ann As String = "Ann" & Guid.NewGuid().ToString("N"), bob As String = "Bob" & Guid.NewGuid().ToString("N")
        ' Two Open calls give two clients with separate cookies, which are two visitors in one
        ' room.
        Dim first As WebPage = WebPage.Open("AjaxTimer/TimerWithManager/Default.aspx"), second As WebPage = WebPage.Open("AjaxTimer/TimerWithManager/Default.aspx")
        Assert.Equal("Please, provide another username!<br>", first.Post("userName= ", "enterButton=Enter the room").Text("message"))
        ' Until a name is accepted, the page emits no script that posts timer1 back.
        Assert.DoesNotContain("__doPostBack(""timer1""", first.Html)
        first.Post("userName=" & ann, "enterButton=Enter the room")
        Assert.Contains("__doPostBack(""timer1"", ''); }, 5000)", first.Html)
        ' A name already taken by another visitor is refused with the same message as a blank one.
        Assert.Equal("Please, provide another username!<br>", second.Post("userName=" & ann, "enterButton=Enter the room").Text("message"))
        second.Post("userName=" & bob, "enterButton=Enter the room")
        Assert.Contains("User """ & bob & """ joined the room.", first.Post("__EVENTTARGET=timer1").Html)
        Assert.Contains("<b>" & ann & ":</b> Hello", first.Post("messageBox=Hello", "sendButton=Send").Html)
        Assert.Contains("<b>" & ann & ":</b> Hello", second.Post("__EVENTTARGET=timer1").Html)
        ' Six more visitors enter, named bob0 to bob5.
        Dim room As WebPage() = Enumerable.Range(0, 6).Select(Function(i) WebPage.Open("AjaxTimer/TimerWithManager/Default.aspx").Post("userName=" & bob & i, "enterButton=Enter the room")).ToArray()
        ' Even-numbered visitors poll with 40 timer ticks while odd-numbered ones send 40
        ' messages, so reads and writes of the shared room overlap. The loop fails only if a post
        ' fails, since Read throws on a non-success status.
        Parallel.For(0, room.Length,
            Sub(i)
                For n As Integer = 1 To 40
                    If i Mod 2 = 0 Then room(i).Post("__EVENTTARGET=timer1") Else room(i).Post("messageBox=Hi", "sendButton=Send")
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub TimerInPanelShowsNewFiguresOnEachTick()
        Dim page As WebPage = WebPage.Open("AjaxTimer/TimerInPanel/Default.aspx")
        ' Joins the four-digit figures of the table cells, in page order.
        Dim figures As String = Numbers(page, "<td>(\d{4})</td>")
        Assert.Equal(4, Regex.Matches(page.Html, "src=""image[12]\.jpg""").Count)
        Assert.Contains("__doPostBack(""RadAjaxTimer1"", ''); }, 3000)", page.Html)
        ' A tick passes if at least one figure differs from the earlier joined string.
        Assert.NotEqual(figures, Numbers(page.Post("__EVENTTARGET=RadAjaxTimer1"), "<td>(\d{4})</td>"))
    End Sub

    <Fact>
    Public Sub LoadingImagesShowsTheChosenPanelForButton1AndRunsThePageScript()
        Dim page As WebPage = WebPage.Open("LoadingPanel/LoadingImages/Default.aspx")
        ' Each settings push pairs a control with the loading panel that it shows.
        Assert.Contains("RadAjax.settings.push([""Button1"", ""LoadingPanel1""]);", page.Html)
        Assert.Contains("RadAjax.sent.push(""DisableControls"");", page.Post("rbLoadingImagesChooser=LoadingVerticalBar").Html)
        Assert.Contains("RadAjax.settings.push([""Button1"", ""LoadingVerticalBar""]);", page.Html)
        ' The radio choice must be resent along with the button, or the button's panel would not
        ' stay the one chosen.
        page.Post("rbLoadingImagesChooser=LoadingVerticalBar", "Button1=Send a slow request")
        Assert.Contains("RadAjax.settings.push([""Button1"", ""LoadingVerticalBar""]);", page.Html)
        Assert.Contains("RadAjax.loaded.push(function () { EnableControls(); });", page.Html)
    End Sub

    <Fact>
    Public Sub TransparencySetsBothLoadingPanelsAndTheGridSorts()
        Dim page As WebPage = WebPage.Open("LoadingPanel/Transparency/Default.aspx")
        page.Post("TextBox1=25", "Button1=Set")
        ' With TextBox1=25, both panels render with opacity 0.75.
        Assert.Contains("<div id=""LoadingPanel1"" style=""display:none;opacity:0.75;", page.Html)
        Assert.Contains("<div id=""LoadingPanel2"" style=""display:none;opacity:0.75;", page.Html)
        ' Neither 150 nor an empty value changes the opacity already set.
        Assert.Contains("<div id=""LoadingPanel1"" style=""display:none;opacity:0.75;", page.Post("TextBox1=150", "Button1=Set").Html)
        Assert.Contains("<div id=""LoadingPanel1"" style=""display:none;opacity:0.75;", page.Post("TextBox1=", "Button1=Set").Html)
        ' The value is resent with the sort click, and one header click lists the single-digit
        ' cells as 43210.
        Assert.Equal("43210", Numbers(page.Post("TextBox1=25", "__EVENTTARGET=Datagrid1$ctl00$ctl00"), "<td>(\d)</td>"))
    End Sub

    <Fact>
    Public Sub ShowingWebControlsShowsTheChosenControlAndItsValue()
        Dim page As WebPage = WebPage.Open("Functionality/ShowingWebControls/Default.aspx")
        Assert.Equal("BG", page.Post("AjaxRadioButtonList=DropDownList").Text("Label1"))
        ' Only the chosen control is rendered, so the others' IDs are absent.
        Assert.DoesNotContain("id=""CheckBoxList1""", page.Html)
        Assert.Equal("US", page.Post("AjaxRadioButtonList=DropDownList", "ddlCountry=US").Text("Label1"))
        page.Post("AjaxRadioButtonList=CheckBoxList")
        Assert.DoesNotContain("id=""ddlCountry""", page.Html)
        ' CheckBox1$0 and $2 check the first and third items. The label gives each checked item's
        ' text followed by a space, hence the trailing space.
        Assert.Equal("Red Blue ", page.Post("AjaxRadioButtonList=CheckBoxList", "CheckBoxList1$0=on", "CheckBoxList1$2=on").Text("Label1"))
        page.Post("AjaxRadioButtonList=Button")
        Assert.Equal("", page.Text("Label1"))
        Assert.Equal("Submitted.", page.Post("AjaxRadioButtonList=Button", "Button1=Submit").Text("Label1"))
    End Sub

    <Fact>
    Public Sub ValidationRegistersBothNamesAndRefusesAMissingOne()
        Dim page As WebPage = WebPage.Open("Functionality/Validation/Default.aspx")
        ' Turns client-side validation off, so the server validates. The choice is resent on each
        ' later post because only hidden fields are copied.
        page.Post("RadioButtonList1=Client-side validation off")
        page.Post("RadioButtonList1=Client-side validation off", "tbFirstName=Ann", "tbLastName=", "RegisterButton=Register")
        Assert.Equal("Account not registered! Validation error.", page.Text("Label3"))
        Assert.Equal("", page.Text("Label4"))
        page.Post("RadioButtonList1=Client-side validation off", "tbFirstName=Ann", "tbLastName=Lee", "RegisterButton=Register")
        Assert.Equal("Name Registered: ", page.Text("Label3"))
        Assert.Equal("Ann Lee", page.Text("Label4"))
    End Sub

    <Fact>
    Public Sub ViewStateKeepsTheCountOnlyWhileEnabled()
        Dim page As WebPage = WebPage.Open("Functionality/ViewState/Default.aspx")
        ' The count rises once for the full postback and once for the AJAX request.
        page.Post("CheckBox1=on", "Button1=Postback")
        page.Post("CheckBox1=on", "AjaxButton1=AJAX request")
        Assert.Equal("2", page.Text("Label1"))
        ' A post without fields leaves CheckBox1 out, so the box comes back unchecked and view
        ' state is disabled.
        page.Post()
        Assert.Contains("ViewState enabled: False", page.Html)
        ' Once view state is off, each request starts the count again at 1.
        Assert.Equal("1", page.Post("Button1=Postback").Text("Label1"))
        Assert.Equal("1", page.Post("AjaxButton1=AJAX request").Text("Label1"))
    End Sub

    <Fact>
    Public Sub NewsListsTheTitlesAndShowsTheChosenItemOfTheRemoteService()
        Dim page As WebPage = WebPage.Open("ServiceManager/News/Default.aspx")
        ' Call reads the service URL from the page script and appends the method name. The (?s)
        ' option lets .* cross lines, so the titles must appear in this order.
        Assert.Matches("(?s)>AJAX controls released<.*>Web services from page script<.*>New examples online<", page.Call("GetNewsList"))
        Assert.Matches("(?s)>2006-05-30T00:00:00</Date>.*>New examples online</Title>", page.Call("GetSingleNews", "NewsID=3"))
    End Sub

    <Fact>
    Public Sub OrdersLooksUpTheOrder()
        ' An empty method name posts to the script's URL as found.
        Assert.Matches("(?s)<OrderID>10250</OrderID>.*<ShipCountry>", WebPage.Open("ServiceManager/Orders/Default.aspx").Call("", "id=10250"))
    End Sub

    <Fact>
    Public Sub QuotesGetsTodaysRate()
        ' The pattern accepts rates from 1.10 to 1.39.
        Assert.Matches(">Today's exchange rate EUR/USD: 1\.[1-3]\d<", WebPage.Open("ServiceManager/Quotes/Default.aspx").Call(""))
    End Sub

    ''' <summary>The rows' numbers of both grids, as "01234 43210".</summary>
    Private Shared Function Items(ByVal page As WebPage) As String
        ' Ten digits such as "0123443210" become "01234 43210". With fewer than five digits,
        ' Substring throws.
        Dim found As String = Numbers(page, "<td>Item (\d)</td>")
        Return found.Substring(0, 5) & " " & found.Substring(5)
    End Function

    ''' <summary>The first groups of the pattern's matches, joined.</summary>
    Private Shared Function Numbers(ByVal page As WebPage, ByVal pattern As String) As String
        ' Joins each match's first group in page order with no separator, so a page with no match
        ' gives "".
        Return String.Join("", Regex.Matches(page.Html, pattern).Cast(Of Match)().Select(Function(found) found.Groups(1).Value))
    End Function
End Class
