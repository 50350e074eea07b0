<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Overview.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>Overview</title></head>
<body>
<form id="form1" runat="server">
<h1>AJAX examples</h1>
</form>
</body>
</html>
