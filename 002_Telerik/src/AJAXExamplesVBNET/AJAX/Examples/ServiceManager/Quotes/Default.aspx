<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesVBNET.AJAX.Examples.ServiceManager.Quotes.DefaultVB" %>
<!DOCTYPE html>
<html>
<head><title>Service manager - Quotes</title>
<script type="text/javascript">
function GetQuote() {
	var request = new XMLHttpRequest();
	request.open("POST", "<%= ResolveUrl("~/001_TelerikAJAXExamplesCSharpAJAXExa/src/ServiceManager/Quotes/Quotes.asmx/GetQuote") %>");
	request.onload = function () { document.getElementById("label1").textContent = request.responseXML.documentElement.textContent; };
	request.send();
	return false;
}
</script>
</head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxServiceManager ID="RadAjaxServiceManager1" runat="server" />
<asp:Button ID="button1" runat="server" Text="Get a quote" OnClientClick="return GetQuote();" />
<asp:Label ID="label1" runat="server" />
</form>
</body>
</html>
