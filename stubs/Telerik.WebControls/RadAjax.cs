// Stand-in for the vendor's AJAX controls (namespace Telerik.WebControls), which cannot be had
// here. It holds only the types and members that the example pages and their markup use. Every
// request is an ordinary full-page postback: there are no partial updates. The "response" of a
// request is the page that the postback returns, so response scripts and OnResponseReceived run
// when that page has loaded, and loading panels show while the postback is on its way.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Text;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace Telerik.WebControls
{
	public class AjaxRequestEventArgs : EventArgs
	{
		public AjaxRequestEventArgs(string argument)
		{
			Argument = argument;
		}

		public string Argument { get; private set; }
	}

	public class TickEventArgs : EventArgs
	{
	}

	/// <summary>A control that a request of AjaxSetting.AjaxControlID updates, and the loading panel shown meanwhile.</summary>
	public class AjaxUpdatedControl
	{
		public string ControlID { get; set; }
		public string LoadingPanelID { get; set; }
	}

	[ParseChildren(true)]
	public class AjaxSetting
	{
		private readonly List<AjaxUpdatedControl> updatedControls = new List<AjaxUpdatedControl>();

		public string AjaxControlID { get; set; }

		[PersistenceMode(PersistenceMode.InnerProperty)]
		public List<AjaxUpdatedControl> UpdatedControls
		{
			get { return updatedControls; }
		}
	}

	/// <summary>Names of page functions called when a request is sent and when its response has arrived.</summary>
	public class AjaxClientEvents
	{
		public string OnRequestSent { get; set; }
		public string OnResponseReceived { get; set; }
	}

	/// <summary>The client script shared by the controls below.</summary>
	internal static class AjaxScript
	{
		private const string Library =
@"var RadAjax = { settings: [], sent: [], loaded: [],
  start: function (source) {
    if (!source) return;
    for (var i = 0; i < RadAjax.settings.length; i++) {
      var setting = RadAjax.settings[i], owner = document.getElementById(setting[0]);
      if (!owner || !owner.contains(source)) continue;
      for (var j = 1; j < setting.length; j++) {
        var panel = document.getElementById(setting[j]);
        if (panel) panel.style.display = 'block';
      }
    }
    var sent = RadAjax.sent;
    setTimeout(function () { for (var k = 0; k < sent.length; k++) window[sent[k]](); }, 0);
  } };
window.addEventListener('load', function () {
  var postBack = window.__doPostBack;
  if (postBack) window.__doPostBack = function (target, argument) {
    RadAjax.start(document.getElementById(target.replace(/\$/g, '_')) || document.activeElement);
    postBack(target, argument);
  };
  document.forms[0].addEventListener('submit', function (e) { if (!e.defaultPrevented) RadAjax.start(e.submitter); });
  for (var i = 0; i < RadAjax.loaded.length; i++) RadAjax.loaded[i]();
});
";

		public static void Register(Control control)
		{
			control.Page.ClientScript.RegisterClientScriptBlock(typeof(AjaxScript), "RadAjax", Library, true);
			control.Page.ClientScript.GetPostBackEventReference(control, string.Empty);
		}

		/// <summary>The client ID of the control that <paramref name="id"/> names, or the ID itself when it is one already.</summary>
		public static string ClientIdOf(Control from, string id)
		{
			Control found = string.IsNullOrEmpty(id) ? null : (from.NamingContainer ?? from.Page).FindControl(id);
			return found == null ? id : found.ClientID;
		}

		public static string Quote(string text)
		{
			return HttpUtility.JavaScriptStringEncode(text ?? string.Empty, true);
		}

		/// <summary>Writes a script that shows the loading panels while a request from inside owner runs, and runs the scripts once the page has loaded.</summary>
		public static void Write(HtmlTextWriter writer, string owner, IEnumerable<string> loadingPanels, IEnumerable<string> onLoad)
		{
			StringBuilder script = new StringBuilder();
			StringBuilder panels = new StringBuilder();
			foreach (string panel in loadingPanels)
				if (!string.IsNullOrEmpty(panel))
					panels.Append(", ").Append(Quote(panel));
			if (owner != null && panels.Length > 0)
				script.AppendFormat("RadAjax.settings.push([{0}{1}]);\n", Quote(owner), panels);
			foreach (string code in onLoad)
				script.AppendFormat("RadAjax.loaded.push(function () {{ {0}; }});\n", code);
			if (script.Length > 0)
				writer.Write("<script type=\"text/javascript\">\n{0}</script>", script);
		}
	}

	[ParseChildren(true), PersistChildren(false)]
	public class RadAjaxManager : Control, IPostBackEventHandler
	{
		public delegate void AsyncRequestDelegate(object sender, AjaxRequestEventArgs e);

		public event AsyncRequestDelegate AjaxRequest;

		private readonly List<AjaxSetting> ajaxSettings = new List<AjaxSetting>();
		private readonly AjaxClientEvents clientEvents = new AjaxClientEvents();
		private readonly List<string> responseScripts = new List<string>();

		[PersistenceMode(PersistenceMode.InnerProperty)]
		public List<AjaxSetting> AjaxSettings
		{
			get { return ajaxSettings; }
		}

		[PersistenceMode(PersistenceMode.InnerProperty)]
		public AjaxClientEvents ClientEvents
		{
			get { return clientEvents; }
		}

		/// <summary>Scripts that run in the browser when the response has arrived.</summary>
		public List<string> ResponseScripts
		{
			get { return responseScripts; }
		}

		/// <summary>Gives the control with this client ID focus when the response has arrived.</summary>
		public void FocusControl(string clientId)
		{
			ResponseScripts.Add("document.getElementById(" + AjaxScript.Quote(clientId) + ").focus()");
		}

		public void RaisePostBackEvent(string eventArgument)
		{
			if (AjaxRequest != null)
				AjaxRequest(this, new AjaxRequestEventArgs(eventArgument));
		}

		/// <summary>The loading panels that code set are kept, so they hold for the page's later requests.</summary>
		protected override object SaveViewState()
		{
			List<string> ids = new List<string>();
			foreach (AjaxSetting setting in ajaxSettings)
				foreach (AjaxUpdatedControl updated in setting.UpdatedControls)
					ids.Add(updated.LoadingPanelID);
			return new Pair(base.SaveViewState(), ids.ToArray());
		}

		protected override void LoadViewState(object savedState)
		{
			Pair state = (Pair)savedState;
			base.LoadViewState(state.First);
			string[] ids = (string[])state.Second;
			int i = 0;
			foreach (AjaxSetting setting in ajaxSettings)
				foreach (AjaxUpdatedControl updated in setting.UpdatedControls)
					if (i < ids.Length)
						updated.LoadingPanelID = ids[i++];
		}

		protected override void OnPreRender(EventArgs e)
		{
			base.OnPreRender(e);
			AjaxScript.Register(this);
		}

		protected override void Render(HtmlTextWriter writer)
		{
			List<string> onLoad = new List<string>();
			if (Page.IsPostBack && !string.IsNullOrEmpty(ClientEvents.OnResponseReceived))
				onLoad.Add(ClientEvents.OnResponseReceived + "()");
			onLoad.AddRange(ResponseScripts);
			foreach (AjaxSetting setting in AjaxSettings)
			{
				List<string> panels = new List<string>();
				foreach (AjaxUpdatedControl updated in setting.UpdatedControls)
					panels.Add(AjaxScript.ClientIdOf(this, updated.LoadingPanelID));
				AjaxScript.Write(writer, AjaxScript.ClientIdOf(this, setting.AjaxControlID), panels, new string[0]);
			}
			AjaxScript.Write(writer, null, new string[0], onLoad);
			writer.Write("<script type=\"text/javascript\">\n");
			if (!string.IsNullOrEmpty(ClientEvents.OnRequestSent))
				writer.Write("RadAjax.sent.push({0});\n", AjaxScript.Quote(ClientEvents.OnRequestSent));
			writer.Write("window[{0}] = {{ AjaxRequest: function (argument) {{ __doPostBack({1}, argument); }} }};\n</script>",
				AjaxScript.Quote(ClientID), AjaxScript.Quote(UniqueID));
		}
	}

	/// <summary>A panel whose requests show its loading panel.</summary>
	public class RadAjaxPanel : Panel
	{
		private readonly List<string> responseScripts = new List<string>();

		public string LoadingPanelID
		{
			get { return (string)ViewState["LoadingPanelID"]; }
			set { ViewState["LoadingPanelID"] = value; }
		}

		public List<string> ResponseScripts
		{
			get { return responseScripts; }
		}

		protected override void OnPreRender(EventArgs e)
		{
			base.OnPreRender(e);
			AjaxScript.Register(this);
		}

		protected override void Render(HtmlTextWriter writer)
		{
			base.Render(writer);
			AjaxScript.Write(writer, ClientID, new string[] { AjaxScript.ClientIdOf(this, LoadingPanelID) }, ResponseScripts);
		}
	}

	/// <summary>Hidden but while a request that it belongs to runs.</summary>
	public class AjaxLoadingPanel : Panel
	{
		/// <summary>0 is opaque and 100 fully transparent.</summary>
		public int Transparency
		{
			get { object value = ViewState["Transparency"]; return value == null ? 0 : (int)value; }
			set { ViewState["Transparency"] = value; }
		}

		protected override void AddAttributesToRender(HtmlTextWriter writer)
		{
			base.AddAttributesToRender(writer);
			writer.AddStyleAttribute(HtmlTextWriterStyle.Display, "none");
			writer.AddStyleAttribute("opacity", ((100 - Transparency) / 100.0).ToString(System.Globalization.CultureInfo.InvariantCulture));
		}
	}

	/// <summary>Once started, ticks every Interval milliseconds, each tick a postback that raises Tick and gives the focus back where it was.</summary>
	public class RadAjaxTimer : Control, IPostBackEventHandler
	{
		private const string FocusBack =
@"var kept = JSON.parse(sessionStorage.getItem('RadAjax.focus')), focused = kept && document.getElementById(kept[0]);
  sessionStorage.removeItem('RadAjax.focus');
  if (focused) { focused.focus(); if (kept[1] != null) focused.setSelectionRange(kept[1], kept[2]); }";

		private const string KeepFocus =
@"var focused = document.activeElement;
  if (focused && focused.id) sessionStorage.setItem('RadAjax.focus', JSON.stringify([focused.id, focused.selectionStart, focused.selectionEnd]));
  ";

		public delegate void TickDelegate(object sender, TickEventArgs e);

		public event TickDelegate Tick;

		public int Interval
		{
			get { object value = ViewState["Interval"]; return value == null ? 1000 : (int)value; }
			set { ViewState["Interval"] = value; }
		}

		/// <summary>Ticks from the page's first request on.</summary>
		public bool AutoStart
		{
			get { return ViewState["AutoStart"] != null && (bool)ViewState["AutoStart"]; }
			set { ViewState["AutoStart"] = value; }
		}

		public void Start()
		{
			AutoStart = true;
		}

		public void RaisePostBackEvent(string eventArgument)
		{
			if (Tick != null)
				Tick(this, new TickEventArgs());
		}

		protected override void OnPreRender(EventArgs e)
		{
			base.OnPreRender(e);
			AjaxScript.Register(this);
		}

		protected override void Render(HtmlTextWriter writer)
		{
			writer.Write("<span id=\"{0}\"></span>", ClientID);
			AjaxScript.Write(writer, null, new string[0], new string[] { FocusBack });
			if (AutoStart)
				writer.Write("<script type=\"text/javascript\">setTimeout(function () {{ {2}__doPostBack({0}, ''); }}, {1});</script>",
					AjaxScript.Quote(UniqueID), Interval, KeepFocus);
		}
	}

	/// <summary>Only declared by the service pages, whose own script calls the services.</summary>
	public class RadAjaxServiceManager : Control
	{
	}
}
