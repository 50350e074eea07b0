<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Panel.RecreateScripts.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>Panel - Recreate scripts</title></head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxPanel ID="RadAjaxPanel1" runat="server" LoadingPanelID="LoadingPanel1">
	<asp:ImageButton ID="ImageButton1" runat="server" AlternateText="Colour" />
	<asp:ImageButton ID="ImageButton2" runat="server" AlternateText="Black and white" />
	<asp:ImageButton ID="ImageButton3" runat="server" AlternateText="Sepia" />
	<div id="Galery"></div>
	<asp:Button ID="Button2" runat="server" Text="Hide this button" Visible="false" />
</rad:RadAjaxPanel>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server">
	<asp:Image ID="Image3" runat="server" AlternateText="Loading..." />
</rad:AjaxLoadingPanel>
</form>
</body>
</html>
