/*
 * Fills two data grids with freshly generated random rows and sorts whichever grid's header was
 * clicked. Both grids share one sort handler, one SortExpression field and one SortDirection value
 * in ViewState. Because of this, the direction toggles after every sorted bind, whichever grid or
 * column was used.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Panel.FirstLook
{
	using Telerik.QuickStart;
	using System;
	using System.Collections;
	using System.Data;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	
	public class DefaultCS : Telerik.QuickStart.XhtmlPage
	{
		protected System.Web.UI.WebControls.Calendar Calendar1;
		protected Telerik.WebControls.RadAjaxPanel RadAjaxPanel1;
		protected System.Web.UI.WebControls.DataGrid Datagrid1;
		protected System.Web.UI.WebControls.DataGrid Datagrid2;
		protected System.Web.UI.WebControls.Calendar Calendar2;
		protected Telerik.WebControls.RadAjaxPanel Radajaxpanel2;

		#region -------------DATAGRID LOGIC-------------
		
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
				// Values are 1.23 times a number from 1 to 14, so they range from 1.23 to 17.22.
				dr[2] = 1.23 * r.Next(1, 15);                 
				dt.Rows.Add(dr);       
			}      

			// Sort        
			DataView dv = new DataView(dt);       
			if (SortExpression != string.Empty && SortExpression != null)       
			{         
				// The leading space in the stored direction makes the result read like
				// "IntegerValue DESC"; an empty direction gives ascending order.
				dv.Sort = this.SortExpression + this.SortDirection;       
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
			
				// Each call sorts and then flips the shared direction. Datagrid1 binds ascending
				// and stores " DESC", so Datagrid2 binds "IntegerValue DESC" and stores " ASC" for
				// the next sort.
				Datagrid1.DataSource = CreateDataSource();                 
				Datagrid2.DataSource = CreateDataSource();                 
				Datagrid1.DataBind();              
				Datagrid2.DataBind();              
			}

		}

		private void Datagrid_SortCommand(object source, DataGridSortCommandEventArgs e)       
		{         
			// source is whichever grid raised the event, so only that grid is rebound and the
			// other is left as it is.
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
			// A missing direction counts as " ASC", so the first swap stores " DESC".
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
			this.Datagrid2.SortCommand += new System.Web.UI.WebControls.DataGridSortCommandEventHandler(this.Datagrid_SortCommand);
			this.Datagrid1.SortCommand += new System.Web.UI.WebControls.DataGridSortCommandEventHandler(this.Datagrid_SortCommand);
			this.Load += new System.EventHandler(this.Page_Load);

		}
		#endregion
	}
}
