<%@ WebService Language="C#" Class="Telerik.AJAXExamplesCSharp.AJAX.Examples.ServiceManager.Orders.LibraryService" %>
