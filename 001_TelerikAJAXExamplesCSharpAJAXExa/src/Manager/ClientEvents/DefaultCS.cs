namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Manager.ClientEvents
{
	using Telerik.QuickStart;
	using System;
	using System.Threading;
	using System.ComponentModel;
	using System.Web;
	using System.Web.SessionState;
	using System.Web.UI;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	
	public class DefaultCS : Telerik.QuickStart.XhtmlPage
	{
		protected System.Web.UI.WebControls.TextBox txtBody;
		protected System.Web.UI.WebControls.Label statusLabel;
		protected Telerik.WebControls.RadAjaxManager RadAjaxManager1;
		protected System.Web.UI.WebControls.Button saveDraft;

		private void Page_Load(object sender, System.EventArgs e)
		{
		}

		/// <summary>
		/// The draft is stored in Session only, so it is lost when the session ends.
		/// </summary>
		private void saveDraft_Click(object sender, System.EventArgs e)
		{
			// save the message in session
			Session["text_body"] = txtBody.Text;			
			statusLabel.Text = "Draft has been saved at: " + DateTime.Now.ToLongTimeString();
			
			//simulate delay
			System.Threading.Thread.Sleep(1000);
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
			this.saveDraft.Click += new System.EventHandler(this.saveDraft_Click);
			this.Load += new System.EventHandler(this.Page_Load);

		}
		#endregion
	}
}
