<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Manager.ClientEvents.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>Manager - Client events</title>
<script type="text/javascript">
function RequestSent() { document.getElementById("statusLabel").innerHTML = "Saving the draft..."; }
</script>
</head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxManager ID="RadAjaxManager1" runat="server">
	<ClientEvents OnRequestSent="RequestSent" />
</rad:RadAjaxManager>
<asp:TextBox ID="txtBody" runat="server" TextMode="MultiLine" Rows="8" Columns="60" /><br />
<asp:Button ID="saveDraft" runat="server" Text="Save draft" />
<asp:Label ID="statusLabel" runat="server" />
</form>
</body>
</html>
