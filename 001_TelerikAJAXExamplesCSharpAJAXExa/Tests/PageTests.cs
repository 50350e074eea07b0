/*
 * Drives example pages of the running site through WebPage and checks the HTML they return. Each
 * page is opened over HTTP, then posted back with "name=value" fields the way a browser submits a
 * form. Every WebPage has its own cookie-keeping HttpClient, so session and view state carry from
 * one Post to the next. Post replaces Html in place and returns the same object, so calls chain
 * and later reads see the latest response. The private helpers at the end pull grid cells out of
 * Html so that whole grids compare as one string.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;
using Xunit;

namespace AJAXExamplesCSharp.Tests
{
	public class PageTests
	{
		[Fact]
		public void OverviewOpens()
		{
			// The lightest check: the page renders at all and yields a form.
			Assert.Contains("<form", WebPage.Open("Overview/DefaultCS.aspx").Html);
		}

		[Fact]
		public void ManagerClientEventsSavesTheDraft()
		{
			// Naming the submit button in the fields is what makes ASP.NET raise its click; the
			// saved time varies, so only a leading digit is matched.
			WebPage page = WebPage.Open("Manager/ClientEvents/DefaultCS.aspx").Post("txtBody=My draft", "saveDraft=Save draft");
			Assert.Matches(@"^Draft has been saved at: \d", page.Text("statusLabel"));
		}

		[Fact]
		public void PanelClientEventsConfirmsTheOrderWithTheInvoiceLineOnlyWhenChecked()
		{
			WebPage page = WebPage.Open("Panel/ClientEvents/DefaultCS.aspx");
			// Leaving CheckBox1 out of the fields posts it unchecked, as a browser omits unchecked
			// boxes, so no invoice line appears.
			Assert.Matches(@"^Your ORDERID is \d+\.$", page.Post("Button1=Order").Text("ConfirmationLabel"));
			Assert.Matches(@"^Your ORDERID is \d+\.<br />Invoice will be sent to your billing address\.$",
				page.Post("CheckBox1=on", "Button1=Order").Text("ConfirmationLabel"));
		}

		[Fact]
		public void ManagerClientSideApiShowsTheDescriptionOfTheNameSentFromScript()
		{
			WebPage page = WebPage.Open("Manager/ClientSideAPI/DefaultCS.aspx");
			// An __EVENTTARGET naming the manager routes the postback to its RaisePostBackEvent,
			// which raises AjaxRequest with __EVENTARGUMENT as the Argument, the same postback the
			// manager's rendered AjaxRequest function makes.
			Assert.Equal("A word processor document: the sales report of the second quarter.",
				page.Post("__EVENTTARGET=RadAjaxManager1", "__EVENTARGUMENT=report.doc").Text("lblDescription"));
			// A name the page does not know leaves the description empty rather than failing.
			Assert.Equal("", page.Post("__EVENTTARGET=RadAjaxManager1", "__EVENTARGUMENT=unknown.txt").Text("lblDescription"));
		}

		[Fact]
		public void ManagerFirstLookShowsTheMailsOfThePickedDayAndTheChosenMail()
		{
			WebPage page = WebPage.Open("Manager/FirstLook/DefaultCS.aspx");
			Assert.Contains("2006 May", page.Html);
			Assert.Contains("Build server is back", page.Html);
			Assert.StartsWith("<p>Welcome on board!", page.Text("MessageBody"));
			// Posting the calendar's own postback argument picks another day, which swaps the mail
			// list and the shown body.
			page.Post("__EVENTTARGET=Calendar1", "__EVENTARGUMENT=2339");
			Assert.Contains("Build server is down", page.Html);
			Assert.DoesNotContain("Build server is back", page.Html);
			Assert.StartsWith("<p>Hi all,", page.Text("MessageBody"));
			// The target is the UniqueID of a subject link inside the grid, so clicking it changes
			// only the shown body.
			Assert.StartsWith("<p>The build server will be down", page.Post("__EVENTTARGET=EmailGrid$ctl02$Subject").Text("MessageBody"));
		}

		[Fact]
		public void ManagerBlogShowsThePostOfThePickedDay()
		{
			WebPage page = WebPage.Open("Manager/Blog/DefaultCS.aspx");
			Assert.Contains("<h2>Getting started with AJAX</h2>", page.Html);
			page.Post("__EVENTTARGET=Calendar1", "__EVENTARGUMENT=2338");
			Assert.Contains("<h2>Loading panels</h2>", page.Html);
			Assert.DoesNotContain("<h2>Getting started with AJAX</h2>", page.Html);
		}

		[Fact]
		public void SettingFocusFillsTheLowerListsBuildsThePathAndMovesTheFocus()
		{
			WebPage page = WebPage.Open("Functionality/SettingFocus/DefaultCS.aspx");
			// With cbSetFocus on, choosing a continent fills the countries, starts the path and
			// adds a FocusControl script that the manager renders into RadAjax.loaded.
			page.Post("cbSetFocus=on", "ddlContinents=1");
			Assert.Equal("Europe", page.Text("lbPath"));
			Assert.Contains("<option value=\"2\">Germany</option>", page.Html);
			Assert.Contains("getElementById(\"ddlCountries\").focus()", page.Html);
			page.Post("cbSetFocus=on", "ddlContinents=1", "ddlCountries=1");
			Assert.Equal("Europe > France", page.Text("lbPath"));
			Assert.Contains("getElementById(\"ddlCities\").focus()", page.Html);
			// Without cbSetFocus, the path still grows but no focus script is rendered.
			page.Post("ddlContinents=1", "ddlCountries=1", "ddlCities=2");
			Assert.Equal("Europe > France > Lyon", page.Text("lbPath"));
			Assert.DoesNotContain(".focus()", page.Html);
			// Posting the placeholder item clears the path and disables both lower lists, even
			// though they still post values.
			page.Post("ddlContinents= - Select a continent - ", "ddlCountries=1", "ddlCities=2");
			Assert.Equal("", page.Text("lbPath"));
			Assert.Matches("<select name=\"ddlCountries\"[^>]*disabled", page.Html);
			Assert.Matches("<select name=\"ddlCities\"[^>]*disabled", page.Html);
		}

		[Fact]
		public void PanelFirstLookSortsOnlyTheClickedGridWithTheDirectionAlternating()
		{
			WebPage page = WebPage.Open("Panel/FirstLook/DefaultCS.aspx");
			// Items splits the ten item numbers into the two grids, the first ascending and the
			// second descending.
			Assert.Equal("01234 43210", Items(page));
			// The first header click sorts ascending, so the first grid looks unchanged; the
			// second click reverses it.
			Assert.Equal("01234 43210", Items(page.Post("__EVENTTARGET=Datagrid1$ctl00$ctl00")));
			Assert.Equal("43210 43210", Items(page.Post("__EVENTTARGET=Datagrid1$ctl00$ctl00")));
			// Sorting the second grid leaves the first grid's order as it was.
			Assert.Equal("43210 01234", Items(page.Post("__EVENTTARGET=Datagrid2$ctl00$ctl00")));
		}

		[Fact]
		public void RecreateScriptsLoadsTheGalleryInTheChosenVariantAndButton2HidesItself()
		{
			WebPage page = WebPage.Open("Panel/RecreateScripts/DefaultCS.aspx");
			Assert.DoesNotContain("id=\"Button2\"", page.Html);
			// An image button posts its click point as .x and .y fields, as a browser does.
			page.Post("ImageButton3.x=5", "ImageButton3.y=5");
			Assert.Contains("<script type=\"text/javascript\" src=\"Galery.js\"></script>", page.Html);
			Assert.Contains("CreateImageGalery('_sepia')", page.Html);
			// Clicking Button2 hides it, and the gallery script is gone from that response.
			Assert.DoesNotContain("id=\"Button2\"", page.Post("Button2=Hide this button").Html);
			Assert.DoesNotContain("CreateImageGalery", page.Html);
		}

		[Fact]
		public void TimerWithManagerSharesTheRoomBetweenVisitors()
		{
			// GUID suffixes keep names unique across runs, since the room is shared by every
			// visitor and refuses a name already in it.
			string ann = "Ann" + Guid.NewGuid().ToString("N"), bob = "Bob" + Guid.NewGuid().ToString("N");
			WebPage first = WebPage.Open("AjaxTimer/TimerWithManager/DefaultCS.aspx"), second = WebPage.Open("AjaxTimer/TimerWithManager/DefaultCS.aspx");
			// A blank name is refused, and no timer script is rendered before entering.
			Assert.Equal("Please, provide another username!<br>", first.Post("userName= ", "enterButton=Enter the room").Text("message"));
			Assert.DoesNotContain("__doPostBack(\"timer1\"", first.Html);
			first.Post("userName=" + ann, "enterButton=Enter the room");
			// Once entered, the timer renders a postback scheduled 5000 ms out.
			Assert.Contains("__doPostBack(\"timer1\", ''); }, 5000)", first.Html);
			Assert.Equal("Please, provide another username!<br>", second.Post("userName=" + ann, "enterButton=Enter the room").Text("message"));
			second.Post("userName=" + bob, "enterButton=Enter the room");
			// A tick is a postback targeting the timer, and it brings in what others did since.
			Assert.Contains("User \"" + bob + "\" joined the room.", first.Post("__EVENTTARGET=timer1").Html);
			Assert.Contains("<b>" + ann + ":</b> Hello", first.Post("messageBox=Hello", "sendButton=Send").Html);
			Assert.Contains("<b>" + ann + ":</b> Hello", second.Post("__EVENTTARGET=timer1").Html);
			// Six more visitors then post at once, each either ticking or sending 40 times; Read
			// throws on any error status, so the test fails if the shared room breaks under
			// concurrent requests.
			WebPage[] room = Enumerable.Range(0, 6).Select(i => WebPage.Open("AjaxTimer/TimerWithManager/DefaultCS.aspx").Post("userName=" + bob + i, "enterButton=Enter the room")).ToArray();
			System.Threading.Tasks.Parallel.For(0, room.Length, i =>
			{
				for (int n = 0; n < 40; n++)
					room[i].Post(i % 2 == 0 ? new[] { "__EVENTTARGET=timer1" } : new[] { "messageBox=Hi", "sendButton=Send" });
			});
		}

		[Fact]
		public void TimerInPanelShowsNewFiguresOnEachTick()
		{
			WebPage page = WebPage.Open("AjaxTimer/TimerInPanel/DefaultCS.aspx");
			// Captures the four-digit figures so that a tick can be shown to change them.
			string figures = Numbers(page, "<td>(\\d{4})</td>");
			Assert.Equal(4, Regex.Matches(page.Html, "src=\"image[12]\\.jpg\"").Count);
			Assert.Contains("__doPostBack(\"RadAjaxTimer1\", ''); }, 3000)", page.Html);
			Assert.NotEqual(figures, Numbers(page.Post("__EVENTTARGET=RadAjaxTimer1"), "<td>(\\d{4})</td>"));
		}

		[Theory]
		[InlineData("Common/LoadingImages/DefaultCS.aspx")]
		[InlineData("LoadingPanel/LoadingImages/DefaultCS.aspx")]
		public void LoadingImagesShowsTheChosenPanelForButton1AndRunsThePageScript(string path)
		{
			WebPage page = WebPage.Open(path);
			// Before any choice, Button1's requests show LoadingPanel1.
			Assert.Contains("RadAjax.settings.push([\"Button1\", \"LoadingPanel1\"]);", page.Html);
			// Choosing another panel changes Button1's setting, and OnRequestSent is rendered as a
			// DisableControls call.
			Assert.Contains("RadAjax.sent.push(\"DisableControls\");", page.Post("rbLoadingImagesChooser=Loadingpanel5").Html);
			Assert.Contains("RadAjax.settings.push([\"Button1\", \"Loadingpanel5\"]);", page.Html);
			// After Button1's slow request, the chosen panel is still set and OnResponseReceived
			// runs EnableControls once the page loads.
			page.Post("rbLoadingImagesChooser=Loadingpanel5", "Button1=Send a slow request");
			Assert.Contains("RadAjax.settings.push([\"Button1\", \"Loadingpanel5\"]);", page.Html);
			Assert.Contains("RadAjax.loaded.push(function () { EnableControls(); });", page.Html);
		}

		[Fact]
		public void TransparencySetsBothLoadingPanelsAndTheGridSorts()
		{
			WebPage page = WebPage.Open("LoadingPanel/Transparency/DefaultCS.aspx");
			// AjaxLoadingPanel renders opacity (100 - Transparency) / 100, so 40 gives 0.6, on
			// both panels.
			page.Post("TextBox1=40", "Button1=Set");
			Assert.Contains("<div id=\"LoadingPanel1\" style=\"display:none;opacity:0.6;", page.Html);
			Assert.Contains("<div id=\"LoadingPanel2\" style=\"display:none;opacity:0.6;", page.Html);
			// Neither 150 nor an empty box changes the opacity, which stays at the earlier 0.6.
			Assert.Contains("<div id=\"LoadingPanel1\" style=\"display:none;opacity:0.6;", page.Post("TextBox1=150", "Button1=Set").Html);
			Assert.Contains("<div id=\"LoadingPanel1\" style=\"display:none;opacity:0.6;", page.Post("TextBox1=", "Button1=Set").Html);
			// A header click on the grid sorts its rows to 43210.
			Assert.Equal("43210", Numbers(page.Post("TextBox1=40", "__EVENTTARGET=Datagrid1$ctl00$ctl00"), "<td>(\\d)</td>"));
		}

		[Fact]
		public void RedirectShowsTheFrameAndSendsItToTheChosenUrl()
		{
			Assert.Contains("<iframe id=\"frame1\" name=\"frame1\" src=\"DefaultFrameCS.aspx\"", WebPage.Open("Functionality/Redirect/DefaultCS.aspx").Html);
			// The frame's post sends it on to the chosen page; HttpClient follows the redirect by
			// default, so Html is that page.
			WebPage frame = WebPage.Open("Functionality/Redirect/DefaultFrameCS.aspx").Post("list1=../ViewState/DefaultCS.aspx");
			Assert.Contains("<title>ViewState</title>", frame.Html);
		}

		[Fact]
		public void FormValuesFiltersSavesEditsAndDeletesContacts()
		{
			WebPage page = WebPage.Open("Common/FormValues/DefaultCS.aspx");
			// The grid starts with six contacts.
			Assert.Equal(6, Contacts(page).Length);
			// The filter, not the type radio, decides which rows show: only the three Work
			// contacts.
			Assert.Equal(new[] { "Brett Garsed/Work", "Rey Mysterio/Work", "Yngwie Malmsteen/Work" }, Contacts(page.Post("contactsFilterDropDown=Work", "type=personalRadioButton")));
			page.Post("contactsFilterDropDown=All", "type=workRadioButton");
			Assert.Contains("<option value=\"Engineering\">Engineering</option>", page.Html);
			Assert.Contains("<option value=\"Foreign\">Foreign</option>", page.Html);
			// The image save button adds a Work contact as the seventh row and clears the name
			// box.
			page.Post("contactsFilterDropDown=All", "type=workRadioButton", "nameBox=Ann Lee", "emailBox=ann@domain.com", "saveButton.x=1", "saveButton.y=1");
			Assert.Equal("Ann Lee/Work", Contacts(page)[6]);
			Assert.Equal("", page.Value("nameBox"));
			// An empty name is not saved, so the count stays at 7.
			Assert.Equal(7, Contacts(page.Post("contactsFilterDropDown=All", "type=workRadioButton", "nameBox=", "emailBox=x@domain.com", "saveButton.x=1", "saveButton.y=1")).Length);
			// Saving with an e-mail already in the grid updates that row in place, name and type
			// included, instead of adding one.
			page.Post("contactsFilterDropDown=All", "type=personalRadioButton", "nameBox=Someone", "emailBox=ann@domain.com", "saveButton.x=1", "saveButton.y=1");
			Assert.Equal("Someone/Personal", Contacts(page)[6]);
			// The first row's edit link loads Steve Vai into the form with the Personal radio
			// checked, whatever radio was posted.
			page.Post("contactsFilterDropDown=All", "type=workRadioButton", "__EVENTTARGET=contactsGrid$ctl02$ctl00");
			Assert.Equal("Steve Vai", page.Value("nameBox"));
			Assert.Matches("id=\"personalRadioButton\" type=\"radio\" name=\"type\" value=\"personalRadioButton\" checked=\"checked\"", page.Html);
			Assert.DoesNotMatch("id=\"workRadioButton\"[^>]*checked", page.Html);
			// The first row's delete link removes the contact, leaving six.
			page.Post("contactsFilterDropDown=All", "type=personalRadioButton", "__EVENTTARGET=contactsGrid$ctl02$ctl01");
			Assert.DoesNotContain("Steve Vai/Personal", Contacts(page));
			Assert.Equal(6, Contacts(page).Length);
		}

		[Fact]
		public void FileUploadLogsTheNickAndTheFile()
		{
			WebPage page = WebPage.Open("Common/FileUpload/DefaultCS.aspx");
			// Upload sends multipart form data; "hello world" is 11 bytes in UTF-8, which the log
			// reports.
			Assert.Contains("<b>Nick name</b>: Ann<br /><b>Filename</b>: notes.txt<br /><b>File Size</b>: 11 bytes",
				page.Upload("FileUpload1", "notes.txt", "hello world", "NickTextBox=Ann", "ButtonSend=Send").Html);
			// A send without a file logs the nick and says no file was uploaded.
			Assert.Contains("<b>Nick name</b>: Ann<br />No uploaded files yet.", page.Post("NickTextBox=Ann", "ButtonSend=Send").Html);
		}

		[Fact]
		public void LoadingUserControlsLogsInShowsChangesAndSearchesTheTasks()
		{
			WebPage page = WebPage.Open("Common/LoadingUserControls/DefaultCS.aspx");
			Assert.Contains("Not logged yet.", page.Html);
			// Search and Tasks refuse access until a user logs in.
			Assert.Contains("To access this control you have to log in.", page.Post("__EVENTTARGET=lbSearch").Html);
			Assert.Contains("To access this control you have to log in.", page.Post("__EVENTTARGET=lbTasks").Html);
			// Fields of a loaded user control are named with its ID as prefix, such as
			// LoginCS$tbUserName.
			page.Post("__EVENTTARGET=lbLogin").Post("LoginCS$tbUserName=user", "LoginCS$tbPassword=wrong", "LoginCS$btnLogin=Log in");
			Assert.Equal("Invalid user name or password.", page.Text("LoginCS_Label5"));
			page.Post("LoginCS$tbUserName=user", "LoginCS$tbPassword=pass", "LoginCS$btnLogin=Log in");
			Assert.Equal("Task1 Task2 Task3 Task4 Task5", Tasks(page));
			Assert.Equal("Task1 Task2 Task3 Task4 Task5 Write a report", Tasks(page.Post("TasksCS$TextBox1=Write a report", "TasksCS$Button1=Add a task")));
			// The first row's link in the task grid removes Task1.
			Assert.Equal("Task2 Task3 Task4 Task5 Write a report", Tasks(page.Post("__EVENTTARGET=TasksCS$DataGrid1$ctl01$ctl00")));
			page.Post("__EVENTTARGET=lbSearch").Post("SearchCS$TextBox1=report", "SearchCS$Button1=Search");
			Assert.Equal("Write a report", Tasks(page));
			// This pattern matches no task, so the grid is empty.
			Assert.Equal("", Tasks(page.Post("SearchCS$TextBox1=Write*report", "SearchCS$Button1=Search")));
			// Logging out brings back the not-logged state and locks Tasks again.
			page.Post("__EVENTTARGET=lbLogin").Post("LoginCS$btnLogin=Log out");
			Assert.Contains("Not logged yet.", page.Html);
			Assert.Contains("To access this control you have to log in.", page.Post("__EVENTTARGET=lbTasks").Html);
		}

		[Fact]
		public void ShowingWebControlsShowsTheChosenControlAndItsValue()
		{
			WebPage page = WebPage.Open("Functionality/ShowingWebControls/DefaultCS.aspx");
			// Choosing the drop-down shows it alone, and the label shows its default value.
			Assert.Equal("BG", page.Post("AjaxRadioButtonList=DropDownList").Text("Label1"));
			Assert.DoesNotContain("id=\"CheckBoxList1\"", page.Html);
			Assert.Equal("US", page.Post("AjaxRadioButtonList=DropDownList", "ddlCountry=US").Text("Label1"));
			page.Post("AjaxRadioButtonList=CheckBoxList");
			Assert.DoesNotContain("id=\"ddlCountry\"", page.Html);
			// Items 0 and 2 are checked; each selected text is followed by a space, hence "Red
			// Blue ".
			Assert.Equal("Red Blue ", page.Post("AjaxRadioButtonList=CheckBoxList", "CheckBoxList1$0=on", "CheckBoxList1$2=on").Text("Label1"));
			page.Post("AjaxRadioButtonList=Button");
			Assert.Equal("", page.Text("Label1"));
			Assert.Equal("Submitted.", page.Post("AjaxRadioButtonList=Button", "Button1=Submit").Text("Label1"));
		}

		[Fact]
		public void ValidationRegistersBothNamesAndRefusesAMissingOne()
		{
			WebPage page = WebPage.Open("Functionality/Validation/DefaultCS.aspx");
			// Turning client-side validation off first makes the server's validators decide the
			// register post.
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
			// With view state kept, the postback and the AJAX request count to 2.
			page.Post("CheckBox1=on", "Button1=Postback");
			page.Post("CheckBox1=on", "AjaxButton1=AJAX request");
			Assert.Equal("2", page.Text("Label1"));
			// A post without CheckBox1 unchecks it and turns view state off.
			page.Post();
			Assert.Contains("ViewState enabled: False", page.Html);
			// Without view state, the count restarts at 1 on every request, AJAX or not.
			Assert.Equal("1", page.Post("Button1=Postback").Text("Label1"));
			Assert.Equal("1", page.Post("AjaxButton1=AJAX request").Text("Label1"));
		}

		[Fact]
		public void CancelAjaxStampsEachButtonsTime()
		{
			WebPage page = WebPage.Open("Common/CancelAJAX/DefaultCS.aspx");
			// Each button stamps its own label with the time, so only the leading digit is
			// matched.
			Assert.Matches(@"^Code submited at \d", page.Post("Button1=Submit code").Text("Label1"));
			Assert.Matches(@"^\[The mesage is sent at \d.*\]$", page.Post("TextBox1=Hi", "Button2=Send message").Text("Label2"));
		}

		[Fact]
		public void PersistJavaScriptRecreatesTheScripts()
		{
			// Value reads the button's value attribute, which the postback has changed.
			Assert.Equal("Scripts recreated!", WebPage.Open("Common/PersistJavaScript/DefaultCS.aspx").Post("Button1=Recreate scripts").Value("Button1"));
		}

		[Fact]
		public void NewsListsTheTitlesAndShowsTheChosenItemOfTheRemoteService()
		{
			WebPage page = WebPage.Open("ServiceManager/News/DefaultCS.aspx");
			// Call posts to the URL that the page's script opens, with the method name appended.
			Assert.Matches("(?s)>AJAX controls released<.*>Web services from page script<.*>New examples online<", page.Call("GetNewsList"));
			Assert.Matches("(?s)>2006-05-24T00:00:00</Date>.*>Web services from page script</Title>", page.Call("GetSingleNews", "newsID=2"));
		}

		[Fact]
		public void OrdersLooksUpTheOrderAndRefusesIdsOutOfRange()
		{
			WebPage page = WebPage.Open("ServiceManager/Orders/DefaultCS.aspx");
			// Orders' script URL is already complete, so no method name is added; 10248 and 11077
			// are the accepted bounds.
			Assert.Matches("(?s)<OrderID>10248</OrderID>.*<ShipCity>Oslo</ShipCity>", page.Call("", "id=10248"));
			Assert.Contains("<OrderID>11077</OrderID>", page.Call("", "id=11077"));
			// One past either bound comes back as the exception text instead of an order.
			Assert.StartsWith("System.Exception: ID out of range!", page.Call("", "id=10247"));
			Assert.StartsWith("System.Exception: ID out of range!", page.Call("", "id=11078"));
		}

		/// <summary>The rows' numbers of both grids, as "01234 43210".</summary>
		private static string Items(WebPage page)
		{
			// Expects ten digits, the first five from the first grid: "0123443210" becomes "01234
			// 43210"; fewer than five digits makes Substring throw.
			string items = Numbers(page, "<td>Item (\\d)</td>");
			return items.Substring(0, 5) + " " + items.Substring(5);
		}

		/// <summary>The first groups of the pattern's matches, joined.</summary>
		private static string Numbers(WebPage page, string pattern)
		{
			// Matches join in document order; no match gives an empty string.
			return string.Join("", Regex.Matches(page.Html, pattern).Select(found => found.Groups[1].Value));
		}

		/// <summary>The contacts grid's rows, as "Name/Type".</summary>
		private static string[] Contacts(WebPage page)
		{
			// Takes the first and third cells of each three-cell row, dropping the first match
			// before returning the rest.
			return Regex.Matches(page.Html, "<tr>\\s*<td>([^<]*)</td><td>[^<]*</td><td>([^<]*)</td>")
				.Skip(1).Select(row => row.Groups[1].Value + "/" + row.Groups[2].Value).ToArray();
		}

		private static string Tasks(WebPage page)
		{
			// Task rows are the ones whose second cell is True or False; their first cells are
			// joined by spaces, and with no rows the result is empty.
			return string.Join(" ", Regex.Matches(page.Html, "<td>([^<]*)</td><td>(True|False)</td>").Select(task => task.Groups[1].Value));
		}
	}
}
