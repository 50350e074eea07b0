/*
 * Its only server-side behaviour is a button click that changes the button's caption, so any
 * change seen after a postback shows which parts of the page were rebuilt.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.PersistJavaScript
{
	using System;
	using System.Web;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	using Telerik.QuickStart;

	public class DefaultCS : XhtmlPage
	{

		protected System.Web.UI.WebControls.Button Button1;

		private void Page_Load(object sender, System.EventArgs e)
		{
		}

		protected override void OnInit(EventArgs e)
		{
			InitializeComponent();
			base.OnInit(e);
		}
		
		private void InitializeComponent()
		{    
			this.Load += new System.EventHandler(this.Page_Load);
			this.Button1.Click += new System.EventHandler(this.Button1_Click);
		}

		private void Button1_Click(object sender, System.EventArgs e)
		{
			Button1.Text = "Scripts recreated!";
		}
	}
}
