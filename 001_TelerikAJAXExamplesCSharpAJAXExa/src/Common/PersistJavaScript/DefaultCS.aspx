<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.PersistJavaScript.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>Persist JavaScript</title></head>
<body>
<form id="form1" runat="server">
<asp:Button ID="Button1" runat="server" Text="Recreate scripts" />
</form>
</body>
</html>
