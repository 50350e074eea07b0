namespace Telerik.QuickStart
{
	/// <summary>
	/// The base page of every example page.
	/// </summary>
	public class XhtmlPage : System.Web.UI.Page
	{
	}
}
