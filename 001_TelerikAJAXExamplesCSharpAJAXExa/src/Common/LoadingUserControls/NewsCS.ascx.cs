/*
 * Shows the host page's Tasks table in a grid and edits it. Page_Load binds the grid on every
 * request. The button appends a row holding the text box text with Status false. The delete
 * command removes the row at the clicked item's index. Because the table lives in the host's view
 * state, these edits last across postbacks.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.LoadingUserControls
{
	using System;
	using System.Data;
	using System.Web;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	using Telerik.QuickStart;
	
	public class NewsCS : System.Web.UI.UserControl
	{
		protected System.Web.UI.WebControls.Button Button1;
		protected System.Web.UI.WebControls.TextBox TextBox1;
		protected System.Web.UI.WebControls.DataGrid DataGrid1;
		protected System.Web.UI.WebControls.Label Label1;

		private void Page_Load(object sender, System.EventArgs e)
		{
			DataGrid1.DataSource = ((DefaultCS) (this.Page)).Tasks;
			DataGrid1.DataBind();	

			this.Page.DataBind();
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
			this.DataGrid1.ItemCommand += new System.Web.UI.WebControls.DataGridCommandEventHandler(this.DataGrid1_ItemCommand);
			this.DataGrid1.DeleteCommand += new System.Web.UI.WebControls.DataGridCommandEventHandler(this.DataGrid1_DeleteCommand);
			this.Load += new System.EventHandler(this.Page_Load);
		}
		#endregion

		private void Button1_Click(object sender, System.EventArgs e)
		{
			this.Tasks.Rows.Add(new object[]{this.TextBox1.Text, false});
			
			// The DataSource was already set in Page_Load, which runs before this handler, so
			// rebinding picks up the row just added.
			this.DataGrid1.DataBind();	
			this.Page.DataBind();
		}

		private DataTable Tasks
		{
			get{return ((DefaultCS)this.Page).Tasks;}
			set{((DefaultCS)this.Page).Tasks = value;}
		}

		private void DataGrid1_DeleteCommand(object source, System.Web.UI.WebControls.DataGridCommandEventArgs e)
		{
			// The grid item index is used as the row index, which holds while the grid lists the
			// table's rows in order.
			Tasks.Rows.Remove(Tasks.Rows[e.Item.ItemIndex]);

			DataGrid1.DataSource = ((DefaultCS)this.Page).Tasks;
			DataGrid1.DataBind();	

			this.Page.DataBind();
		}

		private void DataGrid1_ItemCommand(object source, System.Web.UI.WebControls.DataGridCommandEventArgs e)
		{
		}
	}
}
