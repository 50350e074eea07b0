/*
 * Each of three image buttons sets up an image gallery in the browser with a different image
 * suffix: none, "_bw" or "_sepia". SetUpGalery adds a script tag for Galery.js inside
 * RadAjaxPanel1 and queues a CreateImageGalery call with that suffix. It also shows Button2, which
 * hides and disables itself when clicked.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Panel.RecreateScripts
{
	using System;
	using System.Drawing;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	using Telerik.QuickStart;
 
	public class DefaultCS : XhtmlPage
	{
		protected System.Web.UI.WebControls.ImageButton ImageButton1;
		protected System.Web.UI.WebControls.ImageButton ImageButton2;
		protected System.Web.UI.WebControls.ImageButton ImageButton3;
		protected System.Web.UI.WebControls.Button Button2;
		protected System.Web.UI.WebControls.Image Image3;

		protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;
		protected Telerik.WebControls.RadAjaxPanel RadAjaxPanel1;


		#region Web Form Designer generated code

		override protected void OnInit(EventArgs e)
		{
			InitializeComponent();
			base.OnInit(e);
		}
		
		private void InitializeComponent()
		{    
			this.ImageButton1.Click += new System.Web.UI.ImageClickEventHandler(this.ImageButton1_Click);
			this.ImageButton2.Click += new System.Web.UI.ImageClickEventHandler(this.ImageButton2_Click);
			this.ImageButton3.Click += new System.Web.UI.ImageClickEventHandler(this.ImageButton3_Click);
			this.Button2.Click += new System.EventHandler(this.Button2_Click);

		}
		#endregion

		private void ImageButton1_Click(object sender, System.Web.UI.ImageClickEventArgs e)
		{
			this.SetUpGalery("");
		}

		private void ImageButton2_Click(object sender, System.Web.UI.ImageClickEventArgs e)
		{
			this.SetUpGalery("_bw");
		}

		private void ImageButton3_Click(object sender, System.Web.UI.ImageClickEventArgs e)
		{
		 	this.SetUpGalery("_sepia");
		}
		private void SetUpGalery(string appendix)
		{
			// The tag is added inside the AJAX panel so the panel's updated output carries the
			// script with each gallery request.
			this.RadAjaxPanel1.Controls.Add(new LiteralControl("<script type=\"text/javascript\" src=\"Galery.js\"></script>"));
			// The suffix is placed inside single quotes as a JavaScript string argument. For
			// example, ImageButton2 queues CreateImageGalery('_bw').
			this.RadAjaxPanel1.ResponseScripts.Add(string.Format("CreateImageGalery('{0}')", appendix));
			Button2.Visible = true;
			Button2.Enabled = true;
		}
		protected void Button2_Click(object source, EventArgs e)
		{
			Button2.Enabled = false;
			Button2.Visible = false;
		}
	}
}
