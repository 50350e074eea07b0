/*
 * Lets the user choose which loading panel an AJAX request shows. Page_Load names client functions
 * to run when a request is sent and when its response arrives. Button1's handler sleeps three
 * seconds so a loading panel stays up. Changing the radio list points the first updated control of
 * the first AJAX setting at the panel whose ID is the selected value.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.LoadingImages
{
	using System;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	using Telerik.WebControls;
	using Telerik.QuickStart;

	public class DefaultCS : XhtmlPage
	{
        protected System.Web.UI.WebControls.RadioButtonList rbLoadingImagesChooser;
        protected System.Web.UI.WebControls.Button Button1;
        protected Telerik.WebControls.RadAjaxManager RadAjaxManager1;
        protected System.Web.UI.WebControls.Image Image1;
        protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;
        protected System.Web.UI.WebControls.Image Image2;
        protected Telerik.WebControls.AjaxLoadingPanel Loadingpanel2;
        protected System.Web.UI.WebControls.Image Image3;
        protected Telerik.WebControls.AjaxLoadingPanel Loadingpanel3;
        protected System.Web.UI.WebControls.Image Image4;
        protected Telerik.WebControls.AjaxLoadingPanel Loadingpanel4;
        protected System.Web.UI.WebControls.Image Image5;
        protected Telerik.WebControls.AjaxLoadingPanel Loadingpanel5;
        protected System.Web.UI.WebControls.Image Image6;
        protected Telerik.WebControls.AjaxLoadingPanel Loadingpanel6;
        protected System.Web.UI.WebControls.Image Image7;
        protected Telerik.WebControls.AjaxLoadingPanel Loadingpanel7;
        protected System.Web.UI.WebControls.Image Image8;
        protected System.Web.UI.WebControls.Image Image9;
        protected Telerik.WebControls.AjaxLoadingPanel LoadingProgressBar;
        protected System.Web.UI.WebControls.Image Image10;
        protected Telerik.WebControls.AjaxLoadingPanel LoadingVerticalBar;
        protected System.Web.UI.WebControls.Panel Panel1;
        protected Telerik.WebControls.AjaxLoadingPanel AjaxLoadingPanel;


		private void Page_Load(object sender, System.EventArgs e)
		{
			// These are set on every request, not just the first, and they hold names of
			// client-side script functions.
			RadAjaxManager1.ClientEvents.OnRequestSent=  "DisableControls";
			RadAjaxManager1.ClientEvents.OnResponseReceived = "EnableControls";
		}

		override protected void OnInit(EventArgs e)
		{
			InitializeComponent();
			base.OnInit (e);
		}

		private void InitializeComponent()
		{    
			this.rbLoadingImagesChooser.SelectedIndexChanged += new System.EventHandler(this.rbLoadingImagesChooser_SelectedIndexChanged);
			this.Button1.Click += new System.EventHandler(this.Button1_Click);
			this.Load += new System.EventHandler(this.Page_Load);
		}

		private void Button1_Click(object sender, System.EventArgs e)
		{
			// This blocks the request thread for 3000 ms.
			System.Threading.Thread.Sleep(3000);
		}

		private void rbLoadingImagesChooser_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Both [0] indexes require at least one AJAX setting that has at least one updated
			// control.
			AjaxUpdatedControl control = RadAjaxManager1.AjaxSettings[0].UpdatedControls[0];
			// The selected value must be the server ID of a control on this page, or FindControl
			// returns null. The panel is stored by its ClientID.
			control.LoadingPanelID = FindControl(rbLoadingImagesChooser.SelectedItem.Value).ClientID;			
		}		
	}
}
