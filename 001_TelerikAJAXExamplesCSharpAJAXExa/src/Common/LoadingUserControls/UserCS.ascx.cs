namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.LoadingUserControls
{
	using System;
	using System.Data;
	using System.Web;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	using Telerik.QuickStart;
	
	/// <summary>
	/// Searches the host page's task list for names that contain the text.
	/// </summary>
	public class UserCS : System.Web.UI.UserControl
	{
		protected System.Web.UI.WebControls.TextBox TextBox1;
		protected System.Web.UI.WebControls.DataGrid DataGrid1;
		protected System.Web.UI.WebControls.Button Button1;

		private void Page_Load(object sender, System.EventArgs e)
		{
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
			this.Button1.Click += new System.EventHandler(this.Button1_Click);
			this.Load += new System.EventHandler(this.Page_Load);
		}
		#endregion

		private DataTable Tasks
		{
			get{return ((DefaultCS)this.Page).Tasks;}
			set{((DefaultCS)this.Page).Tasks = value;}
		}

		protected void Button1_Click(object sender, System.EventArgs e)
		{
			DataView dv = new DataView(Tasks);

			// Single quotes are doubled so the text stays inside the filter literal, and the text's
			// wildcards and brackets are bracketed so they match themselves; the pattern uses
			// DataView LIKE wildcards.
			dv.RowFilter = string.Format("TaskName like '*{0}%'", System.Text.RegularExpressions.Regex.Replace(TextBox1.Text.Replace("'", "''"), @"[*%\[\]]", "[$0]"));

			this.DataGrid1.DataSource = dv;
			this.DataGrid1.DataBind();	
		}
	}
}
