<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Panel.ClientEvents.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>Panel - Client events</title></head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxPanel ID="RadAjaxPanel1" runat="server" LoadingPanelID="LoadingPanel1">
	<asp:Label ID="Label1" runat="server" Text="Place your order:" />
	<asp:CheckBox ID="CheckBox1" runat="server" Text="Send me an invoice" />
	<asp:Button ID="Button1" runat="server" Text="Order" /><br />
	<asp:Label ID="StatusLabel" runat="server" Text="The order is processed on the server." /><br />
	<asp:Label ID="ConfirmationLabel" runat="server" />
</rad:RadAjaxPanel>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server">
	<asp:Image ID="Image3" runat="server" AlternateText="Loading..." />
</rad:AjaxLoadingPanel>
</form>
</body>
</html>
