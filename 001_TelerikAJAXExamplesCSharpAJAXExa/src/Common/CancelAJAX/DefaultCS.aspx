<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.CancelAJAX.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>Cancel an AJAX request</title>
<script type="text/javascript">
function ConfirmRequest() { return confirm("Send this request?"); }
</script>
</head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxPanel ID="RadAjaxPanel1" runat="server" LoadingPanelID="LoadingPanel1">
	<asp:Button ID="Button1" runat="server" Text="Submit code" OnClientClick="return ConfirmRequest();" />
	<asp:Label ID="Label1" runat="server" /><br />
	<asp:TextBox ID="TextBox1" runat="server" />
	<asp:Button ID="Button2" runat="server" Text="Send message" OnClientClick="return ConfirmRequest();" />
	<asp:Label ID="Label2" runat="server" />
</rad:RadAjaxPanel>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server">
	<asp:Image ID="Image1" runat="server" AlternateText="Loading..." />
	<asp:Image ID="Image2" runat="server" AlternateText="Please wait" />
</rad:AjaxLoadingPanel>
</form>
</body>
</html>
