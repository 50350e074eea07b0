/*
 * Builds a small grid of random data that sorts when a header is clicked, and lets a text box set
 * the transparency of two loading panels. CreateDataSource makes new rows on every bind. The sort
 * column arrives in the plain SortExpression field, which lasts for one request only. The sort
 * direction is kept in ViewState and flipped after every sorted bind. Button1_Click applies one
 * validated number to both panels at once.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.LoadingPanel.Transparency
{
	using Telerik.QuickStart;
	using System;
	using System.Collections;
	using System.Data;
	using System.Data.OleDb;
	using System.Web.UI;
	using System.Web.UI.WebControls;


	public class DefaultCS : Telerik.QuickStart.XhtmlPage
	{
		protected System.Web.UI.WebControls.Calendar Calendar1;
		protected Telerik.WebControls.RadAjaxPanel RadAjaxPanel1;
		protected System.Web.UI.WebControls.DataGrid Datagrid1;
		protected Telerik.WebControls.RadAjaxPanel Radajaxpanel2;
		protected System.Web.UI.WebControls.Image Image1;
		protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;
		protected System.Web.UI.WebControls.Image Image2;
		protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel2;
		protected System.Web.UI.WebControls.Label Label1;
		protected System.Web.UI.WebControls.TextBox TextBox1;
		protected System.Web.UI.WebControls.RangeValidator RangeValidator1;
		protected System.Web.UI.WebControls.Button Button1;

		#region -------------DATAGRID LOGIC-------------
		
		/// <summary>
		/// Not persisted between requests: Page_Load sets it on the first request, and the sort
		/// handler sets it before each CreateDataSource call.
		/// </summary>
		private string SortExpression;

		private ICollection CreateDataSource()
		{
			DataTable dt = new DataTable(); 
			DataRow dr;       
            System.Random r = new Random();     
			
			dt.Columns.Add(new DataColumn("IntegerValue", typeof(Int32)));       
			dt.Columns.Add(new DataColumn("StringValue", typeof(string)));       
			dt.Columns.Add(new DataColumn("CurrencyValue", typeof(double)));

			for (int i = 0; i < 5; i++)       
			{                 
				dr = dt.NewRow();                 
				dr[0] = i;                 
				dr[1] = "Item " + i.ToString();                 
				// r.Next(1, 15) returns 1 to 14, so the values range from 1.23 to 17.22.
				dr[2] = 1.23 * r.Next(1, 15);                 
				dt.Rows.Add(dr);       
			}      

			// Sort        
			DataView dv = new DataView(dt);       
			if (SortExpression != string.Empty && SortExpression != null)       
			{         
				// The direction strings carry a leading space so they join the column name, as in
				// "IntegerValue DESC". An empty direction leaves the DataView in its default
				// ascending order.
				dv.Sort = this.SortExpression + this.SortDirection;       
				// Flipping after the sort makes each header click reverse the previous direction,
				// whichever column was sorted before. The first load sorts ascending and stores "
				// DESC"; the next click sorts descending and stores " ASC".
				SwapSortDirection();       
			}       
			return dv;
		} 
		
		private void Page_Load(object sender, System.EventArgs e)
		{
			// Put user code to initialize the page here
			if (!IsPostBack)       
			{         
				if (SortExpression == "" || SortExpression == null)
					SortExpression = "IntegerValue";
			
				Datagrid1.DataSource = CreateDataSource();                 
				Datagrid1.DataBind();              
			}

		}

		private void Datagrid_SortCommand(object source, DataGridSortCommandEventArgs e)       
		{         
			DataGrid dg = (DataGrid)source;
			SortExpression = e.SortExpression;
			
			dg.DataSource = CreateDataSource();                 
			dg.DataBind();       
		}    		

		#region Sort Direction
	
		private string SortDirection       
		{         
			get 
			{           
				if (this.ViewState["SortDirection"] != null)              
					return (string)ViewState["SortDirection"];           
				else              
					return String.Empty;         
			}         
			set 
			{           
				this.ViewState["SortDirection"] = value;         
			}       
		}      
		
		private void SwapSortDirection()       
		{         
			// Treats a missing value like " ASC", so the first swap always yields " DESC".
			if (SortDirection == string.Empty || SortDirection == " ASC")   
				this.SortDirection = " DESC";         
			else
				this.SortDirection = " ASC";       
		} 
		
		#endregion   
			
		#endregion
		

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
			this.Datagrid1.SortCommand += new System.Web.UI.WebControls.DataGridSortCommandEventHandler(this.Datagrid_SortCommand);
			this.Button1.Click += new System.EventHandler(this.Button1_Click);
			this.Load += new System.EventHandler(this.Page_Load);
		}
		#endregion
		/// <summary>
		/// Text that the range validator refuses, or that is empty, leaves both panels as they were.
		/// </summary>
		protected void Button1_Click(object sender, EventArgs e)
		{
			int transparency;
			if(!Page.IsValid || !int.TryParse(TextBox1.Text, out transparency))
				return;
			this.LoadingPanel1.Transparency = this.LoadingPanel2.Transparency = transparency;
		}
	}
}
