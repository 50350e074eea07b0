<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesVBNET.AJAX.Examples.AjaxTimer.TimerInPanel.DefaultVB" %>
<!DOCTYPE html>
<html>
<head><title>Timer in a panel</title></head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxPanel ID="RadAjaxPanel1" runat="server" LoadingPanelID="AjaxLoadingPanel1">
	<rad:RadAjaxTimer ID="RadAjaxTimer1" runat="server" Interval="3000" AutoStart="true" />
	<asp:DataGrid ID="DataGrid1" runat="server" AutoGenerateColumns="false">
		<Columns>
			<asp:BoundColumn DataField="1" HeaderText="Index" />
			<asp:BoundColumn DataField="2" HeaderText="Value" />
			<asp:BoundColumn DataField="3" HeaderText="Change" />
			<asp:TemplateColumn>
				<ItemTemplate><asp:Image ID="Image1" runat="server" /></ItemTemplate>
			</asp:TemplateColumn>
		</Columns>
	</asp:DataGrid>
</rad:RadAjaxPanel>
<rad:AjaxLoadingPanel ID="AjaxLoadingPanel1" runat="server">
	<asp:Image ID="Image2" runat="server" AlternateText="Loading..." />
</rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="AjaxLoadingPanel2" runat="server">Loading...</rad:AjaxLoadingPanel>
</form>
</body>
</html>
