<%@ WebService Language="C#" Class="Telerik.NewsServiceVB" %>
