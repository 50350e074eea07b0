using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using Telerik.QuickStart;

namespace Telerik.QuickStart.Ajax
{
	/// <summary>
	/// Summary description for Dummy.
	/// </summary>
	public class Dummy
	{
		/// <summary>
		/// Exists only so the project compiles; it holds no state or behaviour.
		/// </summary>
		public Dummy()
		{
		}
	}
}
