<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesVBNET.AJAX.Examples.Panel.FirstLook.DefaultVB" %>
<!DOCTYPE html>
<html>
<head><title>Panel - First look</title></head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxPanel ID="RadAjaxPanel1" runat="server">
	<asp:Calendar ID="Calendar1" runat="server" />
	<asp:DataGrid ID="Datagrid1" runat="server" AllowSorting="true" />
</rad:RadAjaxPanel>
<rad:RadAjaxPanel ID="Radajaxpanel2" runat="server">
	<asp:Calendar ID="Calendar2" runat="server" />
	<asp:DataGrid ID="Datagrid2" runat="server" AllowSorting="true" />
</rad:RadAjaxPanel>
</form>
</body>
</html>
