/*
 * Code-behind with no behaviour of its own. It only wires an empty Page_Load handler to the Load
 * event.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Functionality.Redirect
{
	using System;
	using System.Web;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	using Telerik.WebControls;
	using Telerik.QuickStart;

	public class DefaultCS : XhtmlPage
	{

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
		}
	}
}
