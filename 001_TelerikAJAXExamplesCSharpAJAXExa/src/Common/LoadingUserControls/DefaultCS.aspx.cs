/*
 * Shows one user control at a time inside Panel1 and swaps it when a link button is clicked.
 * Controls added at run time are not kept across postbacks, so the name of the last loaded .ascx
 * file is stored in view state and reloaded on every request. LoadUserControl removes the previous
 * control by its ID, which is the file name before the first dot, and then adds the new one. A
 * Logged flag in view state decides whether the search and tasks controls may load. A Tasks table
 * in view state is shared with child controls that cast Page to this class.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.LoadingUserControls
{
	using System;
	using System.Data;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	using Telerik.QuickStart;


	public class DefaultCS : XhtmlPage
	{
		protected LinkButton lbLogin;
		protected LinkButton lbSearch;
		protected LinkButton lbTasks;

		protected Panel Panel1;
		protected Telerik.WebControls.RadAjaxPanel RadAjaxPanel1;

		private void Page_Load(object sender, System.EventArgs e)
		{
			// Page_Load runs before click handlers, so the last control is rebuilt before a
			// handler replaces it. On the first request the login control is loaded.
			if(LatestLoadedControlName != null)
				LoadUserControl(LatestLoadedControlName);
			else
				LoadUserControl("LoginCS.ascx");
		}

		protected override void OnInit(EventArgs e)
		{
			InitializeComponent();
			base.OnInit(e);
		}
		
		private void InitializeComponent()
		{    
			this.lbLogin.Click += new System.EventHandler(this.lbLogin_Click);
			this.lbSearch.Click += new System.EventHandler(this.lbSearch_Click);
			this.lbTasks.Click += new System.EventHandler(this.lbTasks_Click);
			this.Load += new System.EventHandler(this.Page_Load);
		}

		private void lbLogin_Click(object sender, System.EventArgs e)
		{
			LoadUserControl("LoginCS.ascx");
		}

		public void LoadUserControl(string controlName)
		{
			if(LatestLoadedControlName != null)
			{
				// For example, "TasksCS.ascx" gives the lookup ID "TasksCS".
				Control oldControl = this.Panel1.FindControl(LatestLoadedControlName.Split('.')[0]);
				if(oldControl != null)
					this.Panel1.Controls.Remove(oldControl);
			}
			string controlID = controlName.Split('.')[0];
			Control control = this.Panel1.FindControl(controlID);
			// The name is saved only when a control is actually added, so LatestLoadedControlName
			// always names the control in the panel.
			if(control == null)
			{
				UserControl userControl = (UserControl)LoadControl(controlName);
				// The characters '/' and '~' are stripped from the ID.
				userControl.ID = controlID.Replace("/", "").Replace("~","");

				this.Panel1.Controls.Add(userControl);
				LatestLoadedControlName = controlName;
			} 
		}

		public bool Logged
		{
			get
			{
				// Before anything is stored, a missing entry reads as not logged in.
				if (this.ViewState["Logged"] == null)
					return false;

				return (bool)this.ViewState["Logged"];
			}
			set
			{
				this.ViewState["Logged"] = value;
			}
		}

		private string LatestLoadedControlName
		{
			get
			{
				return (string)this.ViewState["LatestLoadedControlName"];
			}
			set
			{
				this.ViewState["LatestLoadedControlName"] = value;
			}
		}

		public DataTable TasksTable
		{
			get
			{
				return (DataTable)this.ViewState["TasksTable"];
			}
			set{
				this.ViewState["TasksTable"] = value;
			}
		}
		/// <summary>
		/// The first read builds a five-row sample table with TaskName and Status columns and
		/// stores that same instance in view state. Later reads return the stored table, so rows
		/// added or removed by child controls are saved with view state.
		/// </summary>
		public DataTable Tasks
		{
			get
			{
				DataTable table = new DataTable();
				if(this.ViewState["Tasks"] == null)
				{
					table.Columns.Add("TaskName", typeof(string));
					table.Columns.Add("Status", typeof(bool));

					table.Rows.Add(new object[]{"Task1", false});
					table.Rows.Add(new object[]{"Task2", true});
					table.Rows.Add(new object[]{"Task3", false});
					table.Rows.Add(new object[]{"Task4", true});
					table.Rows.Add(new object[]{"Task5", false});

					this.ViewState["Tasks"] = table;
				}
				else
					table = (DataTable)this.ViewState["Tasks"];

				return table;
			}
			set{
				this.ViewState["Tasks"] = value;
			}
		}

		private void lbSearch_Click(object sender, System.EventArgs e)
		{
			// The message replaces the panel's contents, but LatestLoadedControlName is left
			// unchanged, so the next postback's Page_Load reloads the earlier control.
			if(!Logged)
			{
				this.Panel1.Controls.Clear();
				this.Panel1.Controls.Add(new LiteralControl("To access this control you have to log in."));
			}
			else
				LoadUserControl("SearchCS.ascx");
		}

		private void lbTasks_Click(object sender, System.EventArgs e)
		{
			if(!Logged)
			{
				this.Panel1.Controls.Clear();
				this.Panel1.Controls.Add(new LiteralControl("To access this control you have to log in."));
			}
			else
				LoadUserControl("TasksCS.ascx");
		}
	}
}
