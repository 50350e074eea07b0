/*
 * Runs a polling chat room whose user list and pending messages live in Application state, which
 * every session shares. On entry a user gets a new Guid in the userNameHolder textbox, Session
 * maps that Guid to the chosen name, and the timer starts. Each tick marks the user active,
 * appends unread messages, drops messages every present user has read, ages out idle users and
 * syncs the page's list box with the shared list. Postback events are raised under a lock on
 * Application, so one request at a time changes these shared lists.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.AjaxTimer.TimerWithManager
{
	using System;
	using System.Web;
	using System.Collections;
	using System.Web.UI;
	using System.Web.UI.HtmlControls;
	using System.Web.UI.WebControls;
	using Telerik.WebControls;
	using Telerik.QuickStart;

	public class DefaultCS : XhtmlPage
	{
		protected System.Web.UI.WebControls.Label message;
		protected System.Web.UI.WebControls.TextBox userName;
		protected System.Web.UI.WebControls.TextBox userNameHolder;
		protected System.Web.UI.WebControls.Button enterButton;
		protected System.Web.UI.WebControls.Panel userNamePanel;
		protected System.Web.UI.HtmlControls.HtmlGenericControl chatBox;
		protected System.Web.UI.WebControls.ListBox usersList;
		protected System.Web.UI.WebControls.Panel chatRoomPanel;
		protected System.Web.UI.WebControls.TextBox messageBox;
		protected System.Web.UI.WebControls.Button sendButton;
		protected System.Web.UI.WebControls.Label Label1;
		protected System.Web.UI.WebControls.Panel staticPanel;
		protected Telerik.WebControls.RadAjaxTimer timer1;
		protected System.Web.UI.WebControls.Image Image1;
		protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;
		protected System.Web.UI.WebControls.Image Image2;
		protected Telerik.WebControls.RadAjaxManager RadAjaxManager1;
		protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel2;

		private void Page_Load(object sender, System.EventArgs e)
		{
		}

		override protected void OnInit(EventArgs e)
		{
			InitializeComponent();
			base.OnInit (e);
		}

		/// <summary>
		/// Every visitor's requests share the user and message lists, so their events run one at a time.
		/// </summary>
		protected override void RaisePostBackEvent(IPostBackEventHandler sourceControl, string eventArgument)
		{
			lock(Application)
			{
				base.RaisePostBackEvent(sourceControl, eventArgument);
			}
		}

		private void InitializeComponent()
		{    
			this.enterButton.Click += new System.EventHandler(this.enterButton_Click);
			this.sendButton.Click += new System.EventHandler(this.sendButton_Click);
			this.timer1.Tick += new Telerik.WebControls.RadAjaxTimer.TickDelegate(this.timer1_Tick);
			this.Load += new System.EventHandler(this.Page_Load);
		}

		private void enterButton_Click(object sender, System.EventArgs e)
		{
			// The name is rejected if it is blank or already in the shared list. GetByUserName
			// compares exactly and case-sensitively, so "A" and "a" can both enter.
			if(userName.Text.Trim() == string.Empty || CheckUserName(userName.Text))
			{
				message.Text = "Please, provide another username!<br>";
			}
			else
			{
				userNamePanel.Style["display"] = "none";
				chatRoomPanel.Style["display"] = "block";

				ArrayList users = GetUserList();

				// Later handlers read the display name back through Session[userNameHolder.Text],
				// so this textbox value must come back on each postback.
				userNameHolder.Text = Guid.NewGuid().ToString();
                
				Session.Add(userNameHolder.Text, userName.Text);
				// The new user's LastAction is now, so the user starts outside the idle window.
				users.Add(new ChatUser(userName.Text));
				
				timer1.Start();

				PopulateUsers(users);

				foreach(Control ctrl in staticPanel.Controls)
					if(ctrl is WebControl)
						((WebControl)ctrl).Visible = true;

			}
		}

		/// <summary>
		/// The list lives in Application state and is shared by all sessions; the same instance is
		/// returned and changed in place, under the lock that RaisePostBackEvent holds.
		/// </summary>
		private ArrayList GetUserList()
		{
			ArrayList users = null;
			if(Application["UsersListCS"] == null)
			{
				users = new ArrayList();
				Application.Add("UsersListCS", users);
			}
			else
			{
				users = (ArrayList)Application["UsersListCS"];
			}
			return users;
		}

		private void sendButton_Click(object sender, System.EventArgs e)
		{
			// The message is echoed to the sender at once. The stored ChatMessage already lists
			// the author in ReadByUsers, so the author's own tick won't append it a second time.
			chatBox.InnerHtml += String.Format("<span style=\"color:blue\"><b>{0}:</b> {1}</span><br>", HttpUtility.HtmlEncode((string)Session[userNameHolder.Text]), HttpUtility.HtmlEncode(messageBox.Text));

			ArrayList messages = GetMessageList();

			messages.Add(new ChatMessage(messageBox.Text, (string)Session[userNameHolder.Text]));
			messageBox.Text = string.Empty;

			// After the AJAX response, a very large scrollTop leaves the chat box scrolled to its
			// end.
			RadAjaxManager1.ResponseScripts.Add("document.getElementById('chatBox').scrollTop = 100000;");



		}

		private ArrayList GetMessageList()
		{
			ArrayList messages = null;
			// This creates the list on first use and returns the same instance after that, as
			// GetUserList does.
			if(Application["MessagesCS"] == null)
			{
				messages = new ArrayList();
				Application.Add("MessagesCS", messages);
			}
			else
			{
				messages = (ArrayList)Application["MessagesCS"];
			}
			return messages;
		}

		private bool CheckUserName(string userNameString)
		{
			ArrayList users = GetUserList();
			
			if(ChatUser.GetByUserName(users, userNameString) == null)
				return false;
			
			return true;
		}

		private void UpdateCurrentUser(ArrayList users)
		{
			// Refreshing LastAction on each tick keeps a user with an open page from being marked
			// idle or removed. If no user has this name, nothing changes.
			ChatUser user = ChatUser.GetByUserName(users, (string)Session[userNameHolder.Text]);
			if(user != null)
				user.LastAction = DateTime.Now;

		}

		private void PopulateUsers(ArrayList users)
		{
			// It does not clear existing items, and it is called only right after entry.
			for(int i = 0; i < users.Count; i++)
			{
				ChatUser user = (ChatUser)users[i];
				usersList.Items.Add(new ListItem(user.UserName, user.UserName));
			}
		}

		private void RemoveUser(ArrayList users, ChatUser user)
		{
			
			chatBox.InnerHtml += String.Format("<span style=\"color:red\">User \"{0}\" left the room.</span><br>", HttpUtility.HtmlEncode(user.UserName));

			usersList.Items.Remove(usersList.Items.FindByValue(user.UserName));
			// Taking the user out of the shared list makes other sessions announce the departure
			// on their next tick, through CheckUsers.
			users.Remove(user);
		}

		private void CheckUsers(ArrayList users)
		{
			// The first pass adds each shared user missing from this page's list box and announces
			// the join.
			for(int i = 0; i < users.Count; i++)
			{
				ChatUser user = (ChatUser)users[i];
				ListItem item = usersList.Items.FindByValue(user.UserName);

				if(item == null)
				{
					usersList.Items.Add(new ListItem(user.UserName, user.UserName));
					chatBox.InnerHtml += String.Format("<span style=\"color:red\">User \"{0}\" joined the room.</span><br>", HttpUtility.HtmlEncode(user.UserName));
				}
			}

			// The second pass walks backwards because items are removed inside the loop. An item
			// whose value matches no shared user is announced as gone.
			for(int i = usersList.Items.Count - 1; i >= 0; i--)
			{
				ListItem item = usersList.Items[i];

				if(ChatUser.GetByUserName(users, item.Value) == null)
				{
			
					chatBox.InnerHtml += String.Format("<span style=\"color:red\">User \"{0}\" left the room.</span><br>", HttpUtility.HtmlEncode(item.Value));

					usersList.Items.Remove(item);
				}
			}

		}

		private void CheckIdleUsers(ArrayList users)
		{
			// Walks backwards because RemoveUser takes the user out of the list being walked.
			for(int i = users.Count - 1; i >= 0; i--)
			{
				ChatUser user = (ChatUser)users[i];
				TimeSpan ts = DateTime.Now.Subtract(user.LastAction);
					
				// More than 300 seconds idle tags the user's entry, and more than 600 seconds
				// removes the user. For example, at 400 s the outer test passes and the inner
				// fails, so only the label changes; at 700 s the user is removed.
				if(ts.TotalSeconds > (60 * 5))
				{
					if(ts.TotalSeconds > (60 * 10))
					{
						RemoveUser(users, user);
					}
					else
					{
						// Only Text changes. Value keeps the plain name, so FindByValue lookups
						// still match.
						ListItem item = usersList.Items.FindByValue(user.UserName);
						if(item != null)
							item.Text = user.UserName + " (idle)";
					}
				}
				else
				{
					ListItem item = usersList.Items.FindByValue(user.UserName);
					// The suffix is removed once the user is active again, and EndsWith keeps an
					// untagged name from being trimmed.
					if(item != null && item.Text.EndsWith(" (idle)"))
						item.Text = item.Text.Substring(0, item.Text.Length - " (idle)".Length);
				}

			}

		}

		private void timer1_Tick(object sender, Telerik.WebControls.TickEventArgs e)
		{
			ArrayList users = GetUserList();

			UpdateCurrentUser(users);
			
			// Messages to drop are collected here and removed after the loop, because changing an
			// ArrayList while foreach walks it throws.
			ArrayList removedMessages = new ArrayList();
			ArrayList messages = GetMessageList();

			foreach(ChatMessage message in messages)
			{
				if(!message.IsReadByUser((string)Session[userNameHolder.Text]))
				{
					
					chatBox.InnerHtml += String.Format("<span style=\"color:blue\"><b>{0}:</b> {1}</span><br>", HttpUtility.HtmlEncode(message.Author), HttpUtility.HtmlEncode(message.MessageText));

					// Recording this user as a reader makes later ticks skip the message.
					message.ReadByUsers.Add(Session[userNameHolder.Text]);
				}

				// A message is dropped once every user still present has seen it.
				bool readByAll = true;
				// If the user list is empty, readByAll stays true and the message is dropped.
				foreach(ChatUser user in users)
					readByAll &= message.IsReadByUser(user.UserName);
				if(readByAll)
					removedMessages.Add(message);
				
			}

			for(int i = 0; i < removedMessages.Count; i++)
			{
				messages.Remove(removedMessages[i]);
			}
			
			// CheckIdleUsers may take users out of the shared list. CheckUsers then brings this
			// page's list box in line with what the shared list now holds.
			CheckIdleUsers(users);
			CheckUsers(users);

			RadAjaxManager1.ResponseScripts.Add("document.getElementById('chatBox').scrollTop = 100000;");
		}
	}

	/// <summary>
	/// Entry in the shared user list, found by exact UserName. LastAction drives the idle checks on
	/// each tick.
	/// </summary>
	public class ChatUser
	{
		public string UserName = string.Empty;
		public DateTime LastAction = DateTime.Now;

		public ChatUser(string userName)
		{
			UserName = userName;
			LastAction = DateTime.Now;
		}

		/// <summary>
		/// Linear search that returns the first exact match, or null.
		/// </summary>
		public static ChatUser GetByUserName(ArrayList users, string userName)
		{
			for(int i = 0; i < users.Count; i++)
			{
				ChatUser user = (ChatUser)users[i];
				if(user.UserName == userName)
					return user;
			}

			return null;
		}
	}

	/// <summary>
	/// ReadByUsers holds display names and starts with the author. It is checked against every
	/// present user to decide when the message can be discarded.
	/// </summary>
	public class ChatMessage
	{
		public string MessageText = string.Empty;
		public string Author = string.Empty;
		public ArrayList ReadByUsers = null;

		public ChatMessage(string messageText, string userName)
		{
			MessageText = messageText;
			Author = userName;
			ReadByUsers = new ArrayList();
			ReadByUsers.Add(userName);
		}

		public bool IsReadByUser(string userName)
		{
			for(int i = 0; i < ReadByUsers.Count; i++)
			{
				string readByUserName = (string)ReadByUsers[i];
				if(readByUserName == userName)
					return true;
			}

			return false;
		}
	}

}
