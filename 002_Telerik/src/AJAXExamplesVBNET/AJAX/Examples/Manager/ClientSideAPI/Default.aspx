<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesVBNET.AJAX.Examples.Manager.ClientSideAPI.DefaultVB" %>
<!DOCTYPE html>
<html>
<head><title>Manager - Client-side API</title>
<script type="text/javascript">
function ShowDescription(name) { RadAjaxManager1.AjaxRequest(name); return false; }
</script>
</head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxManager ID="RadAjaxManager1" runat="server" />
<p>Choose a file:
	<a href="#" onclick="return ShowDescription('readme.txt')">readme.txt</a>
	<a href="#" onclick="return ShowDescription('report.doc')">report.doc</a>
	<a href="#" onclick="return ShowDescription('budget.xls')">budget.xls</a>
	<a href="#" onclick="return ShowDescription('photo.jpg')">photo.jpg</a>
</p>
<asp:Label ID="lblDescription" runat="server" />
</form>
</body>
</html>
