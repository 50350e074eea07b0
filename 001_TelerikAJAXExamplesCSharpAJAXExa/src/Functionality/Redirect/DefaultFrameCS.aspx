<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Functionality.Redirect.DefaultFrameCS" %>
<!DOCTYPE html>
<html>
<head><title>Redirect - frame</title></head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxPanel ID="RadAjaxPanel1" runat="server" LoadingPanelID="LoadingPanel1">
	Go to:
	<asp:RadioButtonList ID="list1" runat="server" AutoPostBack="true">
		<asp:ListItem Value="../../Overview/DefaultCS.aspx">Overview</asp:ListItem>
		<asp:ListItem Value="../ViewState/DefaultCS.aspx">ViewState</asp:ListItem>
		<asp:ListItem Value="../../Manager/ClientEvents/DefaultCS.aspx">Manager - Client events</asp:ListItem>
	</asp:RadioButtonList>
</rad:RadAjaxPanel>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server">
	<asp:Image ID="Image1" runat="server" AlternateText="Loading..." />
</rad:AjaxLoadingPanel>
</form>
</body>
</html>
