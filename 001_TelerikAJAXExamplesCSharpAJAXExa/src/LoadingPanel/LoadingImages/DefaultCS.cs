/*
 * Shows a chosen loading image while a deliberately slow request runs. On every request, Page_Load
 * hands the AJAX manager the names of two client-side script functions, one for when a request is
 * sent and one for when its response arrives. Button1_Click only delays the response. The radio
 * list's change handler points the first updated control of the manager's first AJAX setting at
 * the loading panel named by the selected item.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.LoadingPanel.LoadingImages
{
	using Telerik.QuickStart;
	using Telerik.WebControls;
	using System;
	using System.Data.SqlClient;
	using System.Drawing;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.HtmlControls;
	using System.Web.UI.WebControls;
	using System.Threading;

	public class DefaultCS : Telerik.QuickStart.XhtmlPage
	{
		/// <summary>
		/// Each item's Value must be the server ID of a control on this page, such as one of the
		/// loading panels declared below, because the change handler looks it up with FindControl.
		/// </summary>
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
			// Put user code to initialize the page here
			RadAjaxManager1.ClientEvents.OnRequestSent = "DisableControls";
			RadAjaxManager1.ClientEvents.OnResponseReceived = "EnableControls";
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
			this.rbLoadingImagesChooser.SelectedIndexChanged += new System.EventHandler(this.rbLoadingImagesChooser_SelectedIndexChanged);
			this.Button1.Click += new System.EventHandler(this.Button1_Click);
			this.Load += new System.EventHandler(this.Page_Load);
		}
		#endregion

		/// <summary>
		/// Holds the response back for 3000 ms so the request stays pending on the client long
		/// enough for the loading image to be seen.
		/// </summary>
		private void Button1_Click(object sender, System.EventArgs e)
		{
			// pretty slow server, yeah :)
			System.Threading.Thread.Sleep(3000);
		}

		private void rbLoadingImagesChooser_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Expects the manager to have at least one AJAX setting with at least one updated
			// control, and uses index 0 of each.
			AjaxUpdatedControl updatedControl = RadAjaxManager1.AjaxSettings[0].UpdatedControls[0];
			
			// If the selected value matches no control, or nothing is selected, this line throws.
			updatedControl.LoadingPanelID = FindControl(rbLoadingImagesChooser.SelectedItem.Value).ClientID;
		}

	}
}
