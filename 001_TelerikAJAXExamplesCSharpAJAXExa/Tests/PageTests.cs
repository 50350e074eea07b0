using System.Text.RegularExpressions;
using Xunit;

namespace AJAXExamplesCSharp.Tests
{
	public class PageTests
	{
		[Fact]
		public void OverviewOpens()
		{
			Assert.Contains("<form", WebPage.Open("Overview/DefaultCS.aspx").Html);
		}

		[Fact]
		public void ManagerClientEventsSavesTheDraft()
		{
			WebPage page = WebPage.Open("Manager/ClientEvents/DefaultCS.aspx").Post("txtBody=My draft", "saveDraft=Save draft");
			Assert.Matches(@"^Draft has been saved at: \d", page.Text("statusLabel"));
		}

		[Fact]
		public void PanelClientEventsConfirmsTheOrderWithTheInvoiceLineOnlyWhenChecked()
		{
			WebPage page = WebPage.Open("Panel/ClientEvents/DefaultCS.aspx");
			Assert.Matches(@"^Your ORDERID is \d+\.$", page.Post("Button1=Order").Text("ConfirmationLabel"));
			Assert.Matches(@"^Your ORDERID is \d+\.<br />Invoice will be sent to your billing address\.$",
				page.Post("CheckBox1=on", "Button1=Order").Text("ConfirmationLabel"));
		}

		[Fact]
		public void ShowingWebControlsShowsTheChosenControlAndItsValue()
		{
			WebPage page = WebPage.Open("Functionality/ShowingWebControls/DefaultCS.aspx");
			Assert.Equal("BG", page.Post("AjaxRadioButtonList=DropDownList").Text("Label1"));
			Assert.DoesNotContain("id=\"CheckBoxList1\"", page.Html);
			Assert.Equal("US", page.Post("AjaxRadioButtonList=DropDownList", "ddlCountry=US").Text("Label1"));
			page.Post("AjaxRadioButtonList=CheckBoxList");
			Assert.DoesNotContain("id=\"ddlCountry\"", page.Html);
			Assert.Equal("Red Blue ", page.Post("AjaxRadioButtonList=CheckBoxList", "CheckBoxList1$0=Red", "CheckBoxList1$2=Blue").Text("Label1"));
			page.Post("AjaxRadioButtonList=Button");
			Assert.Equal("", page.Text("Label1"));
			Assert.Equal("Submitted.", page.Post("AjaxRadioButtonList=Button", "Button1=Submit").Text("Label1"));
		}

		[Fact]
		public void ValidationRegistersBothNamesAndRefusesAMissingOne()
		{
			WebPage page = WebPage.Open("Functionality/Validation/DefaultCS.aspx");
			page.Post("RadioButtonList1=Client-side validation off");
			page.Post("RadioButtonList1=Client-side validation off", "tbFirstName=Ann", "tbLastName=", "RegisterButton=Register");
			Assert.Equal("Account not registered! Validation error.", page.Text("Label3"));
			Assert.Equal("", page.Text("Label4"));
			page.Post("RadioButtonList1=Client-side validation off", "tbFirstName=Ann", "tbLastName=Lee", "RegisterButton=Register");
			Assert.Equal("Name Registered: ", page.Text("Label3"));
			Assert.Equal("Ann Lee", page.Text("Label4"));
		}

		[Fact]
		public void ViewStateKeepsTheCountOnlyWhileEnabled()
		{
			WebPage page = WebPage.Open("Functionality/ViewState/DefaultCS.aspx");
			page.Post("CheckBox1=on", "Button1=Postback");
			page.Post("CheckBox1=on", "AjaxButton1=AJAX request");
			Assert.Equal("2", page.Text("Label1"));
			page.Post();
			Assert.Contains("ViewState enabled: False", page.Html);
			Assert.Equal("1", page.Post("Button1=Postback").Text("Label1"));
			Assert.Equal("1", page.Post("AjaxButton1=AJAX request").Text("Label1"));
		}

		[Fact]
		public void CancelAjaxStampsEachButtonsTime()
		{
			WebPage page = WebPage.Open("Common/CancelAJAX/DefaultCS.aspx");
			Assert.Matches(@"^Code submited at \d", page.Post("Button1=Submit code").Text("Label1"));
			Assert.Matches(@"^\[The mesage is sent at \d.*\]$", page.Post("TextBox1=Hi", "Button2=Send message").Text("Label2"));
		}

		[Fact]
		public void PersistJavaScriptRecreatesTheScripts()
		{
			Assert.Equal("Scripts recreated!", WebPage.Open("Common/PersistJavaScript/DefaultCS.aspx").Post("Button1=Recreate scripts").Value("Button1"));
		}
	}
}
