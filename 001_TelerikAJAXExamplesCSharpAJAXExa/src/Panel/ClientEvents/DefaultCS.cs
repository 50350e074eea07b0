namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Panel.ClientEvents
{
	using Telerik.QuickStart;
	using System;
	using System.Threading;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.WebControls;

	public class DefaultCS : Telerik.QuickStart.XhtmlPage
	{
		protected System.Web.UI.WebControls.Label Label1;
		protected System.Web.UI.WebControls.Button Button1;
		protected System.Web.UI.WebControls.CheckBox CheckBox1;
		protected System.Web.UI.WebControls.Label StatusLabel;
		protected System.Web.UI.WebControls.Label ConfirmationLabel;
		protected Telerik.WebControls.RadAjaxPanel RadAjaxPanel1;
		
		private void Page_Load(object sender, System.EventArgs e)
		{
			// Put user code to initialize the page here
		}

		#region Web Form Designer generated code
		protected override void OnInit(EventArgs e)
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
			this.Button1.Click += new System.EventHandler(this.Button1_Click);
			this.Load += new System.EventHandler(this.Page_Load);
		}
		#endregion

		/// <summary>
		/// Sleeps 2000 ms so the panel's client events have a request in progress to act on.
		/// </summary>
		private void Button1_Click(object sender, System.EventArgs e)
		{			
			System.Threading.Thread.Sleep(2000);
			string output;
			// Seeded from the clock's tick count, so only two clicks within the same millisecond
			// produce the same ORDERID.
			Random rand = new Random();
			output = string.Format("Your ORDERID is {0}.", rand.Next());
			// The added text holds a <br /> tag, which the label renders as HTML.
			if (CheckBox1.Checked)
				output+="<br />Invoice will be sent to your billing address.";
			ConfirmationLabel.Text = output;
		}
	}
}
