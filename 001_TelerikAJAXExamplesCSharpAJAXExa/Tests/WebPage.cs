using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text.RegularExpressions;

namespace AJAXExamplesCSharp.Tests
{
	/// <summary>
	/// A page of the running site, used as a browser would: opened, then posted back with its
	/// hidden fields and the fields that the user sets.
	/// </summary>
	public class WebPage
	{
		public const string Root = "http://127.0.0.1:8080/001_TelerikAJAXExamplesCSharpAJAXExa/src/";

		private readonly HttpClient client = new HttpClient(new HttpClientHandler { CookieContainer = new CookieContainer() });
		private readonly string url;

		public string Html { get; private set; }

		private WebPage(string path)
		{
			url = Root + path;
			Html = Read(client.GetAsync(url).Result);
		}

		public static WebPage Open(string path)
		{
			return new WebPage(path);
		}

		/// <summary>Posts the page back with these "name=value" fields and the hidden fields that they do not set.</summary>
		public WebPage Post(params string[] fields)
		{
			return Send(new FormUrlEncodedContent(Form(fields)));
		}

		/// <summary>Posts the page back as a form with a file field holding a file of this name and text.</summary>
		public WebPage Upload(string fileField, string fileName, string text, params string[] fields)
		{
			MultipartFormDataContent form = new MultipartFormDataContent();
			foreach (KeyValuePair<string, string> field in Form(fields))
				form.Add(new StringContent(field.Value), field.Key);
			form.Add(new ByteArrayContent(System.Text.Encoding.UTF8.GetBytes(text)), fileField, fileName);
			return Send(form);
		}

		private List<KeyValuePair<string, string>> Form(string[] fields)
		{
			List<KeyValuePair<string, string>> form = new List<KeyValuePair<string, string>>();
			foreach (Match hidden in Regex.Matches(Html, "<input type=\"hidden\" name=\"([^\"]*)\" id=\"[^\"]*\" value=\"([^\"]*)\""))
				if (!Array.Exists(fields, field => field.StartsWith(hidden.Groups[1].Value + "=")))
					form.Add(new KeyValuePair<string, string>(hidden.Groups[1].Value, WebUtility.HtmlDecode(hidden.Groups[2].Value)));
			form.AddRange(FormFields(fields));
			return form;
		}

		private static IEnumerable<KeyValuePair<string, string>> FormFields(string[] fields)
		{
			return fields.Select(field => new KeyValuePair<string, string>(field.Substring(0, field.IndexOf('=')), field.Substring(field.IndexOf('=') + 1)));
		}

		/// <summary>
		/// Posts these "name=value" fields, as the page's script does, to the web service URL that the
		/// script posts to, with this method name added; returns the service's answer or its error.
		/// </summary>
		public string Call(string method, params string[] fields)
		{
			string service = Regex.Match(Html, "request\\.open\\(\"POST\", \"([^\"]*)\"").Groups[1].Value + method;
			return client.PostAsync(new Uri(new Uri(url), service), new FormUrlEncodedContent(FormFields(fields))).Result.Content.ReadAsStringAsync().Result;
		}

		private WebPage Send(HttpContent form)
		{
			Html = Read(client.PostAsync(url, form).Result);
			return this;
		}

		/// <summary>The content of the element with this ID, up to its first closing tag.</summary>
		public string Text(string id)
		{
			Match match = Regex.Match(Html, "id=\"" + id + "\"[^>]*>(.*?)</", RegexOptions.Singleline);
			Assert(match.Success, id);
			return WebUtility.HtmlDecode(match.Groups[1].Value);
		}

		/// <summary>The value of the input with this ID.</summary>
		public string Value(string id)
		{
			Match input = Regex.Match(Html, "<input[^>]*\\bid=\"" + id + "\"[^>]*>");
			Assert(input.Success, id);
			return WebUtility.HtmlDecode(Regex.Match(input.Value, "value=\"([^\"]*)\"").Groups[1].Value);
		}

		private void Assert(bool found, string id)
		{
			if (!found)
				throw new Xunit.Sdk.XunitException("No element " + id + " in:\n" + Html);
		}

		private static string Read(HttpResponseMessage response)
		{
			string html = response.Content.ReadAsStringAsync().Result;
			if (!response.IsSuccessStatusCode)
				throw new Xunit.Sdk.XunitException((int)response.StatusCode + ":\n" + html);
			return html;
		}
	}
}
