using System;
using System.ComponentModel;
using System.Web;
using System.Web.Services;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;

namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.ServiceManager.Quotes
{
	/// <summary>
	/// Summary description for Quotes.
	/// </summary>
	public class QuoteService : System.Web.Services.WebService
	{
		public QuoteService()
		{
			//CODEGEN: This call is required by the ASP.NET Web Services Designer
			InitializeComponent();
		}

		#region Component Designer generated code
		
		//Required by the Web Services Designer 
		private IContainer components = null;
				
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

		[WebMethod()]
		public string GetQuote()
		{
			// A new Random per call is seeded from the clock, so calls arriving close together may
			// return the same quote.
			Random randomGenerator = new Random();
		   
			// Next's upper bound is exclusive, so rnd falls in 110..138 and the quoted rate in
			// 1.10..1.38.
			int rnd = randomGenerator.Next(110, 139);
		   
			// Dividing by 100.0 keeps the result fractional; F2 prints two decimals, e.g. 123
			// gives 1.23.
			return String.Format("Today's exchange rate EUR/USD: {0:F2}", (rnd / 100.0));
		}
	}
}
