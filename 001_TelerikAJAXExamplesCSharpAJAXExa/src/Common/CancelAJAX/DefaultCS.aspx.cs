/*
 * Each button writes the current server time into its own label: Button1 into Label1 and Button2
 * into Label2. Page_Load does nothing, so a click changes only the clicked button's label.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.CancelAJAX
{
	using System;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.HtmlControls;
	using System.Web.UI.WebControls;
	using Telerik.WebControls;
	using Telerik.QuickStart;

	public class DefaultCS : XhtmlPage
	{
        protected System.Web.UI.WebControls.Button Button1;
        protected System.Web.UI.WebControls.Label Label1;
        protected System.Web.UI.WebControls.Image Image1;
        protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;
        protected System.Web.UI.WebControls.Button Button2;
        protected System.Web.UI.WebControls.Label Label2;
        protected System.Web.UI.WebControls.Image Image2;
        protected System.Web.UI.WebControls.TextBox TextBox1;
        protected Telerik.WebControls.RadAjaxPanel RadAjaxPanel1;

        private void Page_Load(object sender, System.EventArgs e)
		{
		}

		override protected void OnInit(EventArgs e)
		{
			InitializeComponent();
			base.OnInit (e);
		}

		private void InitializeComponent()
		{    
			this.Button1.Click += new System.EventHandler(this.Button1_Click);
			this.Button2.Click += new System.EventHandler(this.Button2_Click);
			this.Load += new System.EventHandler(this.Page_Load);
		}

		private void Button1_Click(object sender, System.EventArgs e)
		{
			// ToLongTimeString formats with the current culture of the request thread.
			Label1.Text = "Code submited at " +  DateTime.Now.ToLongTimeString();

		}
		private void Button2_Click(object sender, System.EventArgs e)
		{
			Label2.Text = "[The mesage is sent at " +  DateTime.Now.ToLongTimeString() + "]";
		}
	}
}
