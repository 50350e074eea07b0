<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesVBNET.AJAX.Examples.ServiceManager.Orders.DefaultVB" %>
<!DOCTYPE html>
<html>
<head><title>Service manager - Orders</title>
<script type="text/javascript">
function LookUp() {
	var request = new XMLHttpRequest();
	request.open("POST", "<%= ResolveUrl("~/001_TelerikAJAXExamplesCSharpAJAXExa/src/ServiceManager/Orders/LibraryService.asmx/LookUp") %>");
	request.setRequestHeader("Content-Type", "application/x-www-form-urlencoded");
	request.onload = function () {
		var order = document.getElementById("order"), orders = request.responseXML ? request.responseXML.getElementsByTagName("Orders") : [];
		order.innerHTML = "";
		document.getElementById("message").textContent = request.status != 200 ? request.responseText.split("\n")[0].replace(/^[\w.]+: /, "") : orders.length ? "" : "No order has this ID.";
		for (let field of orders.length ? orders[0].children : []) {
			var row = order.insertRow();
			row.insertCell().textContent = field.localName;
			row.insertCell().textContent = field.textContent;
		}
	};
	request.send("id=" + encodeURIComponent(document.getElementById("orderId").value));
	return false;
}
</script>
</head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxServiceManager ID="RadAjaxServiceManager1" runat="server" />
<p>Order ID (10248 to 11077): <input id="orderId" value="10248" />
	<input id="lookUp" type="submit" value="Look up" onclick="return LookUp();" /></p>
<p id="message"></p>
<table id="order"></table>
</form>
</body>
</html>
