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
    Public Sub ShowingWebControlsShowsTheChosenControlAndItsValue()
        Dim page As WebPage = WebPage.Open("Functionality/ShowingWebControls/Default.aspx")
        Assert.Equal("BG", page.Post("AjaxRadioButtonList=DropDownList").Text("Label1"))
        Assert.DoesNotContain("id=""CheckBoxList1""", page.Html)
        Assert.Equal("US", page.Post("AjaxRadioButtonList=DropDownList", "ddlCountry=US").Text("Label1"))
        page.Post("AjaxRadioButtonList=CheckBoxList")
        Assert.DoesNotContain("id=""ddlCountry""", page.Html)
        Assert.Equal("Red Blue ", page.Post("AjaxRadioButtonList=CheckBoxList", "CheckBoxList1$0=Red", "CheckBoxList1$2=Blue").Text("Label1"))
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
