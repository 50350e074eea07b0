<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesVBNET.AJAX.Examples.ServiceManager.News.DefaultVB" %>
<!DOCTYPE html>
<html>
<head><title>Service manager - News</title>
<script type="text/javascript">
function CallService(method, args, done) {
	var request = new XMLHttpRequest();
	request.open("POST", "<%= ResolveUrl("~/002_Telerik/src/NewsServiceVB.asmx/") %>" + method);
	request.setRequestHeader("Content-Type", "application/x-www-form-urlencoded");
	request.onload = function () { done(request.responseXML); };
	request.send(args);
}
function Field(node, name) { return node.getElementsByTagName(name)[0].textContent; }
function ShowNewsList() {
	CallService("GetNewsList", "", function (xml) {
		for (let news of xml.getElementsByTagName("NewsData")) {
			var link = document.getElementById("newsList").appendChild(document.createElement("li")).appendChild(document.createElement("a"));
			link.href = "#";
			link.textContent = Field(news, "Title");
			link.onclick = function () { ShowNews(Field(news, "NewsId")); return false; };
		}
	});
}
function ShowNews(id) {
	CallService("GetSingleNews", "NewsID=" + id, function (xml) {
		document.getElementById("newsTitle").textContent = Field(xml, "Title");
		document.getElementById("newsDate").textContent = Field(xml, "Date").substring(0, 10);
		document.getElementById("newsBody").textContent = Field(xml, "Body");
	});
}
window.onload = ShowNewsList;
</script>
</head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxServiceManager ID="RadAjaxServiceManager1" runat="server" />
<ul id="newsList"></ul>
<h2 id="newsTitle"></h2>
<p id="newsDate"></p>
<p id="newsBody"></p>
</form>
</body>
</html>
