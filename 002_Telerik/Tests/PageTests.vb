Imports Xunit

Public Class PageTests
    <Fact>
    Public Sub OverviewOpens()
        Assert.Contains("<form", WebPage.Open("Overview/Default.aspx").Html)
    End Sub

    <Fact>
    Public Sub ManagerClientEventsSavesTheDraft()
        Dim page As WebPage = WebPage.Open("Manager/ClientEvents/Default.aspx").Post("txtBody=My draft", "saveDraft=Save draft")
        Assert.Matches("^Draft has been saved at: \d", page.Text("statusLabel"))
    End Sub

    <Fact>
    Public Sub PanelClientEventsConfirmsTheOrderWithTheInvoiceLineOnlyWhenChecked()
        Dim page As WebPage = WebPage.Open("Panel/ClientEvents/Default.aspx")
        Assert.Matches("^Your ORDERID is \d+\.$", page.Post("Button1=Order").Text("ConfirmationLabel"))
        Assert.Matches("^Your ORDERID is \d+\.<br />Invoice will be sent to your billing address\.$",
            page.Post("CheckBox1=on", "Button1=Order").Text("ConfirmationLabel"))
    End Sub

    <Fact>
    Public Sub ManagerClientSideApiShowsTheDescriptionOfTheNameSentFromScript()
        Dim page As WebPage = WebPage.Open("Manager/ClientSideAPI/Default.aspx")
        Assert.Equal("A spreadsheet with the budget of the next year, by month.",
            page.Post("__EVENTTARGET=RadAjaxManager1", "__EVENTARGUMENT=budget.xls").Text("lblDescription"))
        Assert.Equal("", page.Post("__EVENTTARGET=RadAjaxManager1", "__EVENTARGUMENT=unknown.txt").Text("lblDescription"))
    End Sub

    <Fact>
    Public Sub ManagerFirstLookShowsTheMailsOfThePickedDayAndTheChosenMail()
        Dim page As WebPage = WebPage.Open("Manager/FirstLook/Default.aspx")
        Assert.Contains("2006 May", page.Html)
        Assert.Contains("Build server is back", page.Html)
        Assert.StartsWith("<p>Welcome on board!", page.Text("MessageBody"))
        page.Post("__EVENTTARGET=Calendar1", "__EVENTARGUMENT=2340")
        Assert.Contains("Release notes for review", page.Html)
        Assert.DoesNotContain("Build server is back", page.Html)
        Assert.StartsWith("<p>Shall we meet for lunch", page.Text("MessageBody"))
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
    Public Sub ShowingWebControlsShowsTheChosenControlAndItsValue()
        Dim page As WebPage = WebPage.Open("Functionality/ShowingWebControls/Default.aspx")
        Assert.Equal("BG", page.Post("AjaxRadioButtonList=DropDownList").Text("Label1"))
        Assert.DoesNotContain("id=""CheckBoxList1""", page.Html)
        Assert.Equal("US", page.Post("AjaxRadioButtonList=DropDownList", "ddlCountry=US").Text("Label1"))
        page.Post("AjaxRadioButtonList=CheckBoxList")
        Assert.DoesNotContain("id=""ddlCountry""", page.Html)
        Assert.Equal("Red Blue ", page.Post("AjaxRadioButtonList=CheckBoxList", "CheckBoxList1$0=on", "CheckBoxList1$2=on").Text("Label1"))
        page.Post("AjaxRadioButtonList=Button")
        Assert.Equal("", page.Text("Label1"))
        Assert.Equal("Submitted.", page.Post("AjaxRadioButtonList=Button", "Button1=Submit").Text("Label1"))
    End Sub

    <Fact>
    Public Sub ValidationRegistersBothNamesAndRefusesAMissingOne()
        Dim page As WebPage = WebPage.Open("Functionality/Validation/Default.aspx")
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
        page.Post("CheckBox1=on", "Button1=Postback")
        page.Post("CheckBox1=on", "AjaxButton1=AJAX request")
        Assert.Equal("2", page.Text("Label1"))
        page.Post()
        Assert.Contains("ViewState enabled: False", page.Html)
        Assert.Equal("1", page.Post("Button1=Postback").Text("Label1"))
        Assert.Equal("1", page.Post("AjaxButton1=AJAX request").Text("Label1"))
    End Sub
End Class
