/*
 * When the radio list selection changes, the browser is sent to the URL held in the selected
 * item's Value.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Functionality.Redirect
{
	using System;
	using System.Drawing;
	using System.Web;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	using Telerik.WebControls;
	using Telerik.QuickStart;

	public abstract class DefaultFrameCS : XhtmlPage
	{
		protected Telerik.WebControls.RadAjaxPanel RadAjaxPanel1;
		protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;
		protected System.Web.UI.WebControls.Image Image1;
		protected System.Web.UI.WebControls.RadioButtonList list1;

		private void list1_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// The item's Value is used as the target URL. Response.Redirect ends the current
			// response, so no code after it runs.
			Response.Redirect(list1.Items[list1.SelectedIndex].Value);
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
		
		private void InitializeComponent()
		{    
			this.list1.SelectedIndexChanged += new System.EventHandler(this.list1_SelectedIndexChanged);
		}
		#endregion
	}
}
