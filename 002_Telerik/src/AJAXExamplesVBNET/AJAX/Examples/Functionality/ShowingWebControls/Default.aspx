<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesVBNET.AJAX.Examples.Functionality.ShowingWebControls.DefaultVB" %>
<!DOCTYPE html>
<html>
<head><title>Showing web controls</title></head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxManager ID="RadAjaxManager1" runat="server">
	<AjaxSettings>
		<rad:AjaxSetting AjaxControlID="AjaxRadioButtonList">
			<UpdatedControls>
				<rad:AjaxUpdatedControl ControlID="Panel1" LoadingPanelID="LoadingPanel1" />
			</UpdatedControls>
		</rad:AjaxSetting>
		<rad:AjaxSetting AjaxControlID="Panel1">
			<UpdatedControls>
				<rad:AjaxUpdatedControl ControlID="Label1" LoadingPanelID="Loadingpanel2" />
			</UpdatedControls>
		</rad:AjaxSetting>
	</AjaxSettings>
</rad:RadAjaxManager>
<asp:RadioButtonList ID="AjaxRadioButtonList" runat="server" AutoPostBack="true">
	<asp:ListItem>Button</asp:ListItem>
	<asp:ListItem>CheckBoxList</asp:ListItem>
	<asp:ListItem>DropDownList</asp:ListItem>
</asp:RadioButtonList>
<asp:Panel ID="Panel1" runat="server">
	<asp:Button ID="Button1" runat="server" Text="Submit" Visible="false" />
	<asp:CheckBoxList ID="CheckBoxList1" runat="server" AutoPostBack="true" Visible="false">
		<asp:ListItem>Red</asp:ListItem>
		<asp:ListItem>Green</asp:ListItem>
		<asp:ListItem>Blue</asp:ListItem>
	</asp:CheckBoxList>
	<asp:DropDownList ID="ddlCountry" runat="server" AutoPostBack="true" Visible="false">
		<asp:ListItem Value="BG">Bulgaria</asp:ListItem>
		<asp:ListItem Value="DE">Germany</asp:ListItem>
		<asp:ListItem Value="US">United States</asp:ListItem>
	</asp:DropDownList>
</asp:Panel>
<asp:Label ID="Label1" runat="server" />
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server"><img id="Img1" runat="server" alt="Loading..." /></rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="Loadingpanel2" runat="server"><img id="Img2" runat="server" alt="Loading..." /></rad:AjaxLoadingPanel>
</form>
</body>
</html>
