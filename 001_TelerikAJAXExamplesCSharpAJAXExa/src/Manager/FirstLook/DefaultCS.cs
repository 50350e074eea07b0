namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Manager.FirstLook
{
	using Telerik.QuickStart;
	using System;
	using System.Data;
	using System.Threading;
	using System.Data.OleDb;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.HtmlControls;
	using System.Web.UI.WebControls;
	
	public class DefaultCS : Telerik.QuickStart.XhtmlPage
	{
		protected System.Web.UI.WebControls.Calendar Calendar1;
		protected System.Web.UI.HtmlControls.HtmlGenericControl MessageBody;
		protected Telerik.WebControls.RadAjaxManager RadAjaxManager1;
		protected Telerik.WebControls.AjaxLoadingPanel LoadingPanel1;
		protected System.Web.UI.WebControls.DataGrid EmailGrid;

		/// <summary>
		/// The first load shows 2006-05-30 with its first mail already open, and the calendar
		/// selection is set to match.
		/// </summary>
		private void Page_Load(object sender, System.EventArgs e)
		{
			if (!Page.IsPostBack)
			{
				EmailGrid.DataSource = LoadDataSource(DateTime.Parse("2006-05-30"));
				EmailGrid.DataBind();

				MessageBody.InnerHtml = GetEmailBody(GetTopMailId(DateTime.Parse("2006-05-30")));

				Calendar1.SelectedDate = DateTime.Parse("2006-05-30");
			}
		}


		/// <summary>
		/// Gets the data source for the email grid
		/// </summary>
		private DataView LoadDataSource(DateTime emailDate)
		{
			// get the path to the Access DB
			string fileName = Server.MapPath("~/AJAX/Data/email.mdb");
						
			// connect to the DB
			OleDbConnection conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" 
				+ fileName);
			conn.Open();
			
			// execute a filter sql statement for a given date
			string sql = 
				string.Format("SELECT * FROM Email WHERE email.date = '{0}'",emailDate.ToString("dd/MM/yyyy"));

			// create an adapter and a table object
            OleDbDataAdapter adapter = new OleDbDataAdapter(sql, conn);
			DataTable tbl = new DataTable();
			adapter.Fill(tbl);

			conn.Close();

			// fill the table result in a DataView
			return new DataView(tbl);
		}

		/// <summary>
		/// Gets the specified email body as a string
		/// </summary>
		/// <param name="id">ID</param>
		/// <returns>email body</returns>
		private string GetEmailBody(int id)
		{
			// get the path to the Access DB
			string fileName = Server.MapPath("~/AJAX/Data/email.mdb");
						
			// connect to the DB
			OleDbConnection conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" 
				+ fileName);
			conn.Open();
			
			// execute a filter sql statement for a given id
			string sql = 
				string.Format("SELECT body FROM Email WHERE id = {0}", id);

			// create an adapter and a table object
            OleDbDataAdapter adapter = new OleDbDataAdapter(sql, conn);
			DataTable tbl = new DataTable();
			adapter.Fill(tbl);

			conn.Close();

			// Throws when no mail has this id.
			return tbl.Rows[0][0].ToString();
		}

		/// <summary>
		/// Get the id of the first email for a specific date
		/// </summary>
		/// <param name="emailDate">date</param>
		/// <returns>unique id</returns>

		private int GetTopMailId(DateTime emailDate)
		{
			// get the path to the Access DB
			string fileName = Server.MapPath("~/AJAX/Data/email.mdb");
						
			// connect to the DB
			OleDbConnection conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" 
				+ fileName);
			conn.Open();
			
			// execute a filter sql statement for a given date
			string sql = 
				string.Format("SELECT TOP 1 id FROM Email WHERE email.date = '{0}'", 
							emailDate.ToString("dd/MM/yyyy"));

			// create an adapter and a table object
            OleDbDataAdapter adapter = new OleDbDataAdapter(sql, conn);
			DataTable tbl = new DataTable();
			adapter.Fill(tbl);

			conn.Close();

			// Throws when the date has no mail; the callers use only dates that have mails.
			return (int)tbl.Rows[0][0];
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
		
		/// <summary>
		///		Required method for Designer support - do not modify
		///		the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{    
			this.Calendar1.SelectionChanged += new System.EventHandler(this.Calendar1_SelectionChanged);
			this.Calendar1.DayRender += new System.Web.UI.WebControls.DayRenderEventHandler(this.Calendar1_DayRender);
			this.EmailGrid.ItemCommand += new System.Web.UI.WebControls.DataGridCommandEventHandler(this.EmailGrid_ItemCommand);
			this.Load += new System.EventHandler(this.Page_Load);
		}
		#endregion

		private void Calendar1_DayRender(object sender, System.Web.UI.WebControls.DayRenderEventArgs e)
		{
			e.Cell.HorizontalAlign = HorizontalAlign.NotSet;
			// The dates here must stay in step with the ones checked in
			// Calendar1_SelectionChanged.
			if (e.Day.Date == DateTime.Parse("2006-05-28") || e.Day.Date == DateTime.Parse("2006-05-29") || e.Day.Date == DateTime.Parse("2006-05-30"))                
				e.Cell.Attributes.Add("class", "CalendarDay");
			else        
			{                
				// remove the day watermark by setting an html text for the cell                
				e.Cell.Controls.Clear();                
				e.Cell.Controls.Add(new LiteralControl(string.Format("<div>{0}</div>", e.Day.Date.Day)));
			}
  
		}

		/// <summary>
		/// Other dates change nothing, and the grid and message body keep their previous content.
		/// </summary>
		private void Calendar1_SelectionChanged(object sender, System.EventArgs e)
		{
			if (Calendar1.SelectedDate.Date == DateTime.Parse("2006-05-28") 
				|| Calendar1.SelectedDate.Date == DateTime.Parse("2006-05-29") 
				|| Calendar1.SelectedDate.Date == DateTime.Parse("2006-05-30"))                
			{
				EmailGrid.DataSource = LoadDataSource(Calendar1.SelectedDate);
				EmailGrid.DataBind();

				MessageBody.InnerHtml = GetEmailBody(GetTopMailId(Calendar1.SelectedDate));

				System.Threading.Thread.Sleep(2000);
			}			
		}

		private void EmailGrid_ItemCommand(object source, System.Web.UI.WebControls.DataGridCommandEventArgs e)
		{
			// CommandArgument is expected to hold the mail id as an integer string; int.Parse
			// throws on anything else.
			MessageBody.InnerHtml = GetEmailBody(int.Parse(e.CommandArgument.ToString()));
		}

			
	}
}
