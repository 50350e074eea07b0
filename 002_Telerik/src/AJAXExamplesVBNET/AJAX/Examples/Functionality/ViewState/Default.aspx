<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesVBNET.AJAX.Examples.Functionality.ViewState.DefaultVB" %>
<!DOCTYPE html>
<html>
<head><title>ViewState</title></head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxManager ID="RadAjaxManager1" runat="server">
	<AjaxSettings>
		<rad:AjaxSetting AjaxControlID="AjaxButton1">
			<UpdatedControls>
				<rad:AjaxUpdatedControl ControlID="Panel1" LoadingPanelID="LoadingPanel1" />
			</UpdatedControls>
		</rad:AjaxSetting>
	</AjaxSettings>
</rad:RadAjaxManager>
<asp:CheckBox ID="CheckBox1" runat="server" AutoPostBack="true" Checked="true" />
<asp:Panel ID="Panel1" runat="server">
	<asp:Button ID="Button1" runat="server" Text="Postback" />
	<asp:Button ID="AjaxButton1" runat="server" Text="AJAX request" />
	<asp:Label ID="Label2" runat="server" Text="Clicks:" />
	<asp:Label ID="Label1" runat="server" />
</asp:Panel>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server"><img id="Img1" runat="server" alt="Loading..." /></rad:AjaxLoadingPanel>
</form>
</body>
</html>
