/*
 * Builds a four-row table of random figures, binds it to the grid, and sets an image in each grid
 * row from the sign of that row's third column. It runs on the first request and again on every
 * timer tick, so each tick replaces the grid with new random values.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.AjaxTimer.TimerInPanel
{
	using System;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.HtmlControls;
	using System.Web.UI.WebControls;
	using Telerik.WebControls;
	using Telerik.QuickStart;
	using System.Data;


	public class DefaultCS : XhtmlPage
	{
        protected Telerik.WebControls.RadAjaxPanel RadAjaxPanel1;
        protected Telerik.WebControls.RadAjaxTimer RadAjaxTimer1;
        protected System.Web.UI.WebControls.Image Image2;
        protected Telerik.WebControls.AjaxLoadingPanel AjaxLoadingPanel2;
        protected Telerik.WebControls.AjaxLoadingPanel AjaxLoadingPanel1;
        protected System.Web.UI.WebControls.DataGrid DataGrid1;


		private void Page_Load(object sender, System.EventArgs e)
		{
			// Postbacks skip the reload here, and only the timer's Tick handler calls LoadData1
			// again.
			if(!Page.IsPostBack) LoadData1();					
		}

		private void LoadData1()
		{
			DataTable table = new DataTable();
			table.Columns.Add("1", typeof(string));
			table.Columns.Add("2", typeof(double));
			table.Columns.Add("3", typeof(double));

			Random rnd = new Random();
			
			// Next's upper bound is exclusive, so this change ranges from -0.50 to 4.99 after
			// dividing by 100.0 (for example, 250 gives 2.5). The other three rows range from
			// -0.50 to 0.49.
			table.Rows.Add(new object[] {"Composite", rnd.Next(7000, 8000), rnd.Next( -50, 500) / 100.0});
			table.Rows.Add(new object[] {"Energy", rnd.Next(8000, 9000), rnd.Next(-50, 50) / 100.0 });
			table.Rows.Add(new object[] {"Financial", rnd.Next(7000, 8000), rnd.Next(-50, 50) / 100.0});
			table.Rows.Add(new object[] {"Health care", rnd.Next(5000, 6000), rnd.Next(-50, 50) / 100.0});	

			DataGrid1.DataSource = table; 
			DataGrid1.DataBind();

			foreach(DataGridItem item in DataGrid1.Items)
			{
				Image img = (Image)item.FindControl("Image1");

				// ItemIndex indexes the table's rows, so grid items and table rows must stay in
				// the same order. A value of exactly 0 falls to the else branch.
				double arrow = (double)table.Rows[item.ItemIndex]["3"];

				if(arrow > 0) 
					img.ImageUrl = "image1.jpg";
				else
					img.ImageUrl = "image2.jpg";
				

			}
		}


		override protected void OnInit(EventArgs e)
		{
			InitializeComponent();
			base.OnInit (e);
		}

		private void InitializeComponent()
		{    
            this.RadAjaxTimer1.Tick += new Telerik.WebControls.RadAjaxTimer.TickDelegate(this.RadAjaxTimer1_Tick);
			this.Load += new System.EventHandler(this.Page_Load);

		}

		private void RadAjaxTimer1_Tick(object sender, Telerik.WebControls.TickEventArgs e)
		{
			LoadData1();
		}
	}
}
