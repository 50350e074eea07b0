<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.LoadingPanel.Transparency.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>Loading panel - Transparency</title></head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxPanel ID="RadAjaxPanel1" runat="server" LoadingPanelID="LoadingPanel1">
	<asp:Label ID="Label1" runat="server" Text="Transparency (0 to 100):" />
	<asp:TextBox ID="TextBox1" runat="server" Text="0" Columns="4" />
	<asp:RangeValidator ID="RangeValidator1" runat="server" ControlToValidate="TextBox1" Type="Integer"
		MinimumValue="0" MaximumValue="100" ErrorMessage="Enter a number from 0 to 100." />
	<asp:Button ID="Button1" runat="server" Text="Set" /><br />
	<asp:Calendar ID="Calendar1" runat="server" />
</rad:RadAjaxPanel>
<rad:RadAjaxPanel ID="Radajaxpanel2" runat="server" LoadingPanelID="LoadingPanel2">
	<asp:DataGrid ID="Datagrid1" runat="server" AllowSorting="true" />
</rad:RadAjaxPanel>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server" style="background:#ccc">
	<asp:Image ID="Image1" runat="server" AlternateText="Loading..." />
</rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="LoadingPanel2" runat="server" style="background:#ccc">
	<asp:Image ID="Image2" runat="server" AlternateText="Loading..." />
</rad:AjaxLoadingPanel>
</form>
</body>
</html>
