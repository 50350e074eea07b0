<%@ WebHandler Language="C#" Class="NewsServiceStandIn" %>
// Stand-in for the remote news service, which cannot be reached from here. Web.config's
// NewsServiceUrl points both news proxies at it. It answers their SOAP calls GetNewsList and
// GetSingleNews from News.xml, in the XML namespace of the request.
using System;
using System.Web;
using System.Xml;

public class NewsServiceStandIn : IHttpHandler
{
	public bool IsReusable { get { return true; } }

	public void ProcessRequest(HttpContext context)
	{
		XmlDocument request = new XmlDocument();
		request.Load(context.Request.InputStream);
		XmlElement call = (XmlElement)request.GetElementsByTagName("Body", "http://schemas.xmlsoap.org/soap/envelope/")[0].FirstChild;
		string ns = call.NamespaceURI;
		XmlDocument news = new XmlDocument();
		news.Load(context.Server.MapPath("News.xml"));

		context.Response.ContentType = "text/xml; charset=utf-8";
		XmlWriter writer = XmlWriter.Create(context.Response.Output);
		writer.WriteStartElement("soap", "Envelope", "http://schemas.xmlsoap.org/soap/envelope/");
		writer.WriteStartElement("soap", "Body", null);
		writer.WriteStartElement(call.LocalName + "Response", ns);
		if (call.LocalName == "GetNewsList")
		{
			writer.WriteStartElement("GetNewsListResult", ns);
			foreach (XmlElement item in news.DocumentElement.ChildNodes)
				WriteNews(writer, "NewsData", item, ns);
			writer.WriteEndElement();
		}
		else if (call.LocalName == "GetSingleNews")
		{
			XmlElement item = (XmlElement)news.SelectSingleNode("/News/NewsData[NewsId='" + XmlConvert.ToInt32(call.InnerText) + "']");
			if (item != null)
				WriteNews(writer, "GetSingleNewsResult", item, ns);
		}
		else
			throw new HttpException(400, "Unknown operation " + call.LocalName);
		writer.WriteEndDocument();
		writer.Flush();
	}

	static void WriteNews(XmlWriter writer, string name, XmlElement item, string ns)
	{
		writer.WriteStartElement(name, ns);
		foreach (XmlElement field in item.ChildNodes)
			writer.WriteElementString(field.LocalName, ns, field.InnerText);
		writer.WriteEndElement();
	}
}
