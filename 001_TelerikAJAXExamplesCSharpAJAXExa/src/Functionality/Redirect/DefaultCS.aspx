<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Functionality.Redirect.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>Redirect</title></head>
<body>
<form id="form1" runat="server">
<iframe id="frame1" name="frame1" src="DefaultFrameCS.aspx" style="width:800px;height:500px"></iframe>
</form>
</body>
</html>
