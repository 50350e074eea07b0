/*
 * Shows the blog post published on the day picked in a calendar. The posts table is loaded once
 * per session and cached in Session. ShowBlogPost filters that table by the calendar's selected
 * date. DayRender styles three fixed days as post days and replaces every other day cell's content
 * with its plain number.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Manager.Blog
{
	using Telerik.QuickStart;
	using System;
	using System.Data;
	using System.Drawing;
	using System.Threading;
	using System.Data.OleDb;
	using System.Web.UI;
	using System.Web.UI.WebControls;
	
	public class DefaultCS : Telerik.QuickStart.XhtmlPage
	{
		protected System.Web.UI.WebControls.DataList DataList1;
		protected Telerik.WebControls.RadAjaxManager RadAjaxManager1;
		protected System.Web.UI.WebControls.Image Image1;
		protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;
		protected System.Web.UI.WebControls.Calendar Calendar1;

		private void Page_Load(object sender, System.EventArgs e)
		{
			// On the first request a fixed date is preselected so a post shows before any click;
			// after that, postbacks go through the calendar's selection event.
			if (!Page.IsPostBack)
			{
				Calendar1.SelectedDate = DateTime.Parse("2006/05/24");
				ShowBlogPost();
			}	
			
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
			this.Calendar1.DayRender += new System.Web.UI.WebControls.DayRenderEventHandler(this.Calendar1_DayRender);
			this.Calendar1.SelectionChanged += new System.EventHandler(this.Calendar1_SelectionChanged);
			this.Load += new System.EventHandler(this.Page_Load);

		}
		#endregion

		private void Calendar1_DayRender(object sender, System.Web.UI.WebControls.DayRenderEventArgs e)
		{
			if (e.Day.Date == DateTime.Parse("2006-05-24") || e.Day.Date == DateTime.Parse("2006-05-27") || e.Day.Date == DateTime.Parse("2006-05-29"))                
				e.Cell.Attributes.Add("class", "CalendarDay");
			else        
			{                
				// remove the day watermark by setting an html text for the cell                
				e.Cell.Controls.Clear();                
				// For day 7, the cell's content becomes <div>7</div>.
				e.Cell.Controls.Add(new LiteralControl(string.Format("<div>{0}</div>", e.Day.Date.Day)));
			}
		}

		/// <summary>
		/// Gets the datasource used for the calendar navigation
		/// </summary>
		private System.Data.DataTable DataSource
		{
			get
			{
				// The key joins the page's path with "Blog", so each page path keeps its own
				// cached table for the session.
				if (Session[Request.CurrentExecutionFilePath + "Blog"] == null)            
					Session[Request.CurrentExecutionFilePath + "Blog"] = Telerik.QuickStart.ExamplesCS.Ajax.DataSourceHelper.GetDataTable("SELECT * FROM BlogPosts", "~/Ajax/Data/BlogPosts.mdb");           
			return (DataTable)Session[Request.CurrentExecutionFilePath + "Blog"];      
			}
		}
		
		private void Calendar1_SelectionChanged(object sender, System.EventArgs e)
		{
			// A 2000 ms pause keeps the request pending before the post is bound.
			System.Threading.Thread.Sleep(2000);
			ShowBlogPost();
		}

		private void ShowBlogPost()      
		{       
			DataView dv = new DataView(DataSource);        
			// PublishDate is compared as a string, so the date is formatted as yyyy-MM-dd to match
			// it. When no row matches, DataList1 is not rebound.
			dv.RowFilter = string.Format("PublishDate = '{0}'", Calendar1.SelectedDate.ToString("yyyy-MM-dd"));        
			if (dv.Count > 0)                     
			{         
				this.DataList1.DataSource = dv;         
				this.DataList1.DataBind();       
			}      
		}
	}
}
