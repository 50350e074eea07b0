<%@ WebService Language="C#" Class="Telerik.AJAXExamplesCSharp.AJAX.Examples.ServiceManager.News.TelerikNewsServiceCS" %>
