namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.ServiceManager.Orders
{
	using Telerik.QuickStart;
	using System;
	using System.Data;
	using System.Web;
	using System.Web.Services;
	using System.Web.UI;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;

	using System.Data.SqlClient;
	    
	public class DefaultCS : Telerik.QuickStart.XhtmlPage
	{
		protected Telerik.WebControls.RadAjaxServiceManager RadAjaxServiceManager1;
      
		private void InitializeComponent()
		{
		}	
	}

	public class LibraryService : System.Web.Services.WebService
	{
		private System.ComponentModel.IContainer components = null;
		
		public LibraryService()
		{
			//CODEGEN: This call is required by the ASP.NET Web Services Designer
			InitializeComponent();
		}

		#region Component Designer generated code
		
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if(disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);		
		}
		
		#endregion

		[WebMethod]
		public DataSet LookUp(int id)
		{
			// Both bounds are excluded, so only 10248 to 11077 are accepted; any other id throws
			// before the database is queried.
			if (!(10247 < id && id < 11078))
				throw new Exception("ID out of range!");

			DataTable dt = 
				Telerik.QuickStart.ExamplesCS.Ajax.DataSourceHelper.GetDataTable(string.Format("SELECT Orders.* FROM Orders WHERE Orders.OrderID = {0}", id));
			// The table is named Orders so that callers can find it by that name in the returned
			// DataSet.
			dt.TableName = "Orders";
			DataSet ret = new DataSet();
			ret.Tables.Add(dt);
			return ret;
		}
	}
}
