<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Functionality.SettingFocus.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>Setting focus</title></head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxManager ID="RadAjaxManager1" runat="server">
	<AjaxSettings>
		<rad:AjaxSetting AjaxControlID="Lists">
			<UpdatedControls>
				<rad:AjaxUpdatedControl ControlID="Lists" LoadingPanelID="LoadingPanel1" />
			</UpdatedControls>
		</rad:AjaxSetting>
	</AjaxSettings>
</rad:RadAjaxManager>
<asp:CheckBox ID="cbSetFocus" runat="server" Text="Move the focus to the next list" Checked="true" />
<asp:Panel ID="Lists" runat="server">
	<asp:DropDownList ID="ddlContinents" runat="server" AutoPostBack="true" />
	<asp:DropDownList ID="ddlCountries" runat="server" AutoPostBack="true" Enabled="false" />
	<asp:DropDownList ID="ddlCities" runat="server" AutoPostBack="true" Enabled="false" /><br />
	<asp:Label ID="lbPath" runat="server" />
</asp:Panel>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server">
	<asp:Image ID="Image1" runat="server" AlternateText="Loading..." />
</rad:AjaxLoadingPanel>
</form>
</body>
</html>
