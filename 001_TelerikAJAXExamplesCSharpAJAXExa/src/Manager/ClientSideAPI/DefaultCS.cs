namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.Manager.ClientSideAPI
{
	using Telerik.QuickStart;	
	using System;
	using System.Data.OleDb;
	using System.Web;
	using System.Web.SessionState;
	using System.Web.UI;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;

	public class DefaultCS : Telerik.QuickStart.XhtmlPage
	{
		protected System.Web.UI.WebControls.Label lblDescription;
		protected Telerik.WebControls.RadAjaxManager RadAjaxManager1;
		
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
		
		/// <summary>
		///		Required method for Designer support - do not modify
		///		the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{    
			this.Load += new System.EventHandler(this.Page_Load);
			this.RadAjaxManager1.AjaxRequest += new Telerik.WebControls.RadAjaxManager.AsyncRequestDelegate(this.RadAjaxManager1_AsyncRequest);

		}
		#endregion

		/// <summary>
		/// e.Argument is the name sent by the client script; its description is written to the
		/// label.
		/// </summary>
		private void RadAjaxManager1_AsyncRequest(object sender, Telerik.WebControls.AjaxRequestEventArgs e)
		{
			// get the description for the selected file			
			string description = GetDescription(e.Argument);
			
			// set the text in label 
			lblDescription.Text = description;
		}

		/// <summary>
		/// Get the description for specified name
		/// </summary>
		/// <param name="name">name</param>
		/// <returns>description</returns>
		private string GetDescription(string name)
		{
			string fileName = Server.MapPath("~/AJAX/data/descriptions.mdb");

			// Opened before the try block, so the finally block closes the connection only after
			// Open has succeeded.
			OleDbConnection con = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + fileName);
			con.Open();
			string selectStatement = "SELECT description FROM descriptions WHERE name=?";

			string descr = String.Empty;
			try
			{    
				OleDbCommand cmd = new OleDbCommand(selectStatement, con);
				// A null name is sent as an empty string so the parameter always holds a value;
				// Jet matches it to the ? placeholder by position, not by name.
				cmd.Parameters.AddWithValue("@name", name == null ? string.Empty : name);

				// If no row matches, ExecuteScalar returns null and the cast yields null, so the
				// label ends up empty.
				descr = (string)cmd.ExecuteScalar();
			}
			finally
			{
				con.Close();
			}
			return descr;
		}
	}
}
