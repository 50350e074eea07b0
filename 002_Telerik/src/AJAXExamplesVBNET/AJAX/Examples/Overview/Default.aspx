<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesVBNET.AJAX.Examples.Overview.DefaultVB" %>
<!DOCTYPE html>
<html>
<head><title>Overview</title></head>
<body>
<form id="form1" runat="server">
<h1>AJAX examples</h1>
</form>
</body>
</html>
