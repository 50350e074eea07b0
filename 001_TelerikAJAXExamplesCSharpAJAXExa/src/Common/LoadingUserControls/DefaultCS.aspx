<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.LoadingUserControls.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>Loading user controls</title></head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxPanel ID="RadAjaxPanel1" runat="server">
	<asp:LinkButton ID="lbLogin" runat="server" Text="Login" /> |
	<asp:LinkButton ID="lbSearch" runat="server" Text="Search" /> |
	<asp:LinkButton ID="lbTasks" runat="server" Text="Tasks" />
	<asp:Panel ID="Panel1" runat="server" />
</rad:RadAjaxPanel>
</form>
</body>
</html>
