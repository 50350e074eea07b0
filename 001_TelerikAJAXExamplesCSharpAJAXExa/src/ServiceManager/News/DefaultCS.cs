/*
 * Exposes a web service whose two methods pass news requests through to a remote SOAP news service
 * and return its results unchanged; an empty page class sits alongside it. Each web method builds
 * a new NewsService proxy, whose constructor picks the endpoint, and calls it synchronously. The
 * proxy sends each call through SoapHttpClientProtocol.Invoke and casts the first element of the
 * reply array. NewsData and its base type describe the XML shapes the proxy deserializes.
 */
namespace Telerik.AJAXExamplesCSharp.AJAX.Examples.ServiceManager.News
{
	using Telerik.QuickStart;
	using System;
	using System.Web;
	using System.Web.Services;
	using System.Web.UI;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;
	
	public class DefaultCS : Telerik.QuickStart.XhtmlPage
	{
	}

	public class TelerikNewsServiceCS : System.Web.Services.WebService
	{
		/// <summary>
		/// Stays null here because InitializeComponent sets nothing; Dispose checks for null before
		/// disposing it.
		/// </summary>
		private System.ComponentModel.IContainer components = null;
		
		public TelerikNewsServiceCS()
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
		public Telerik.AJAXExamplesCSharp.NewsService_SiteFinityCS.NewsData[] GetNewsList()
		{
			Telerik.AJAXExamplesCSharp.NewsService_SiteFinityCS.NewsService telerikNewsWebService = 
				new Telerik.AJAXExamplesCSharp.NewsService_SiteFinityCS.NewsService();
			
			// Any SOAP fault or network error from the remote call propagates out of this web
			// method uncaught.
			return telerikNewsWebService.GetNewsList();
		}

		[WebMethod]
		public Telerik.AJAXExamplesCSharp.NewsService_SiteFinityCS.NewsData GetSingleNews(int newsID)
		{
			Telerik.AJAXExamplesCSharp.NewsService_SiteFinityCS.NewsService telerikNewsWebService = 
				new Telerik.AJAXExamplesCSharp.NewsService_SiteFinityCS.NewsService();
			
			return telerikNewsWebService.GetSingleNews(newsID);
		}
	}
}

namespace Telerik.AJAXExamplesCSharp.NewsService_SiteFinityCS
{
	/// <summary>
	/// The binding name and namespace must match the remote service's description, and the
	/// XmlInclude of BaseDataAccess lets the serializer handle types derived from it.
	/// </summary>
	[System.Web.Services.WebServiceBindingAttribute(Name="NewsServiceSoap", Namespace="http://vendor.example/webservices/")]
	[System.ComponentModel.DesignerCategoryAttribute("code")]
	[System.Xml.Serialization.XmlIncludeAttribute(typeof(BaseDataAccess))]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	public class NewsService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Calls go to the URL set as NewsServiceUrl in Web.config, else to this fixed URL, unless
        /// Url is changed before Invoke.
        /// </summary>
        public NewsService() {
            this.Url = System.Web.Configuration.WebConfigurationManager.AppSettings["NewsServiceUrl"] ?? "http://news.example/NewsService.asmx";
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vendor.example/webservices/GetNewsList", RequestNamespace=@"http://vendor.example/webservices/", ResponseNamespace=@"http://vendor.example/webservices/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
		public NewsData[] GetNewsList() {
			// Invoke sends the SOAP request described by this method's SoapDocumentMethod
			// attribute and returns the response parts; element 0 holds the return value.
			object[] results = this.Invoke("GetNewsList", new object[0]);
			return ((NewsData[])(results[0]));
        }
        
        /// <summary>
        /// Starts the same call without blocking; pass the returned IAsyncResult to EndGetNewsList
        /// to get the array.
        /// </summary>
        public System.IAsyncResult BeginGetNewsList(System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("GetNewsList", new object[0], callback, asyncState);
        }

		public NewsData[] EndGetNewsList(System.IAsyncResult asyncResult) {
			// EndInvoke blocks until the reply arrives, if it has not already, and rethrows any
			// error from the call.
			object[] results = this.EndInvoke(asyncResult);
			return ((NewsData[])(results[0]));
		}
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://vendor.example/webservices/GetSingleNews", RequestNamespace=@"http://vendor.example/webservices/", ResponseNamespace=@"http://vendor.example/webservices/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
		public NewsData GetSingleNews(int newsId) {
			object[] results = this.Invoke("GetSingleNews", new object[] {
						newsId});
			return ((NewsData)(results[0]));
        }
        
        /// <summary>
        /// Pairs with EndGetSingleNews, which must receive the IAsyncResult returned here.
        /// </summary>
        public System.IAsyncResult BeginGetSingleNews(int newsId, System.AsyncCallback callback, object asyncState) {
			return this.BeginInvoke("GetSingleNews", new object[] {
						newsId}, callback, asyncState);
        }

		public NewsData EndGetSingleNews(System.IAsyncResult asyncResult) {
			object[] results = this.EndInvoke(asyncResult);
			return ((NewsData)(results[0]));
		}
    }

    /// <summary>
    /// An empty base type; the XmlInclude lets the serializer accept NewsData wherever
    /// BaseDataAccess is declared.
    /// </summary>
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(NewsData))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://vendor.example/webservices/")]
    public class BaseDataAccess {
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://vendor.example/webservices/")]
    public class NewsData : BaseDataAccess {
        
        /// <summary>
        /// XmlSerializer maps each public field to an element of the same name in the namespace
        /// given above.
        /// </summary>
        public int NewsId;
        
        public System.DateTime Date;
        
        public int Status;
        
        public string Title;
        
        public string Summary;
        
        public string Body;
        
        public int DisplayOnHome;
    }
}
