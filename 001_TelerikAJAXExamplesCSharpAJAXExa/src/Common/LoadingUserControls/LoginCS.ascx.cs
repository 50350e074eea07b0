/*
 * Shows and toggles the host page's login state. Page_Load sets the status label and button text
 * from the host's Logged flag on every request. The button logs out when already logged in.
 * Otherwise it checks a fixed user name and password, sets the flag, and asks the host to load the
 * tasks control, which replaces this one. The host page must be the LoadingUserControls DefaultCS,
 * because Page is cast to it.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.LoadingUserControls
{
    using System;
    using System.Web;
    using System.Web.UI.WebControls;
    using System.Web.UI.HtmlControls;
    using Telerik.QuickStart;
	
	public class LoginCS : System.Web.UI.UserControl
    {
		protected System.Web.UI.WebControls.Label Label1;
		protected System.Web.UI.WebControls.Label Label3;
		protected System.Web.UI.WebControls.Label Label4;
		protected System.Web.UI.WebControls.TextBox tbUserName;
		protected System.Web.UI.WebControls.TextBox tbPassword;
		protected System.Web.UI.WebControls.Button btnLogin;
		protected System.Web.UI.WebControls.Label lblStatus;
		protected System.Web.UI.WebControls.Label Label5;
		protected System.Web.UI.WebControls.Label Label2;

	
		private void Page_Load(object sender, System.EventArgs e)
		{
			if(((DefaultCS)this.Page).Logged)
			{
				this.lblStatus.Text = "Logged.";
				this.btnLogin.Text = "Log out";
			}	
			else
			{
				this.lblStatus.Text = "Not logged yet.";
				this.btnLogin.Text = "Log in";
			}
		}
		

		#region Web Form Designer generated code
		override protected void OnInit(EventArgs e)
		{
			//
			// CODEGEN: This call is required by the ASP.NET Web Form Designer.
			//
			InitializeComponent();
			base.OnInit(e);
		}
		
		/// <summary>
		///		Required method for Designer support - do not modify
		///		the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{    
			this.btnLogin.Click += new System.EventHandler(this.btnLogin_Click);
			this.Load += new System.EventHandler(this.Page_Load);

		}
		#endregion

		/// <summary>
		/// Forwards to the host page's view-state flag, so the state survives postbacks and when
		/// this control is removed.
		/// </summary>
		private bool Logged
		{
			get
			{
				return ((DefaultCS) (this.Page)).Logged;
			}
			set
			{
				((DefaultCS) (this.Page)).Logged = value;
			}
		}

		private void btnLogin_Click(object sender, System.EventArgs e)
		{
			if(this.Logged)
			{
				this.lblStatus.Text = "Not logged yet.";
				this.btnLogin.Text = "Log in";
				this.Logged = false;
			}
			else
			{
				// Both string comparisons are ordinal and case-sensitive. If the check fails, only
				// Label5 changes and the flag stays false.
				if(tbUserName.Text.Equals("user") && tbPassword.Text.Equals("pass"))
				{
					((DefaultCS) (this.Page)).Logged = true;
					((DefaultCS) (this.Page)).LoadUserControl("TasksCS.ascx");
				}
				else
					Label5.Text = "Invalid user name or password.";
			}
		}
	}
}
