/*
 * Counts clicks in a page-level ViewState entry and lets a check box turn the page's view state on
 * or off to show the effect on the count. Page_Load copies the box's state into EnableViewState on
 * every request, before the click handlers run. With view state off, Count starts from 0 on each
 * postback, so Label1 shows 1 after any click.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Functionality.ViewState
{
	using Telerik.QuickStart;
	using System;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.HtmlControls;
	using System.Web.UI.WebControls;
	
	public class DefaultCS : Telerik.QuickStart.XhtmlPage
	{
		protected System.Web.UI.WebControls.Label Label1;
		protected System.Web.UI.WebControls.Label Label2;
		protected System.Web.UI.WebControls.Button Button1;
		protected System.Web.UI.WebControls.Button AjaxButton1;
		protected System.Web.UI.WebControls.CheckBox CheckBox1;
		protected System.Web.UI.WebControls.Panel Panel1;
		protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;
		protected System.Web.UI.HtmlControls.HtmlImage Img1;

		/// <summary>
		/// Reads 0 when the "count" entry is absent, as on the first request or when the previous
		/// response saved no view state.
		/// </summary>
		private int Count
		{
			get
			{
				if (ViewState["count"] != null)
					return (int) ViewState["count"];
				else
					return 0;
			}
			set { ViewState["count"] = value; }
		}

		protected Telerik.WebControls.RadAjaxManager RadAjaxManager1;
		
		private void Page_Load(object sender, System.EventArgs e)
		{
			EnableViewState = CheckBox1.Checked;
			CheckBox1.Text = string.Format("ViewState enabled: {0}", EnableViewState);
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
			this.CheckBox1.CheckedChanged += new System.EventHandler(this.CheckBox1_CheckedChanged);
			this.AjaxButton1.Click += new System.EventHandler(this.AjaxButton1_Click);
			this.Button1.Click += new System.EventHandler(this.Button1_Click);
			this.Load += new System.EventHandler(this.Page_Load);

		}
		#endregion

		private void AjaxButton1_Click(object sender, System.EventArgs e)
		{
			Count ++;
			Label1.Text = Count.ToString();
		}

		private void CheckBox1_CheckedChanged(object sender, System.EventArgs e)
		{
			// Repeats the Page_Load step so the check box caption matches the new state after its
			// change event.
			EnableViewState = CheckBox1.Checked;
			CheckBox1.Text = string.Format("ViewState enabled: {0}", EnableViewState);
		}

		private void Button1_Click(object sender, System.EventArgs e)
		{
			Count ++;
			Label1.Text = Count.ToString();
		}
	}
}
