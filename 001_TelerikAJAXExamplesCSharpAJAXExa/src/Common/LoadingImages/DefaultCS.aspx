<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.LoadingImages.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>Loading images</title>
<script type="text/javascript">
function SetControlsDisabled(disabled) {
	var elements = document.forms[0].elements;
	for (var i = 0; i < elements.length; i++)
		if (elements[i].type != "hidden") elements[i].disabled = disabled;
}
function DisableControls() { SetControlsDisabled(true); }
function EnableControls() { SetControlsDisabled(false); }
</script>
</head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxManager ID="RadAjaxManager1" runat="server">
	<AjaxSettings>
		<rad:AjaxSetting AjaxControlID="Button1">
			<UpdatedControls>
				<rad:AjaxUpdatedControl ControlID="Panel1" LoadingPanelID="LoadingPanel1" />
			</UpdatedControls>
		</rad:AjaxSetting>
	</AjaxSettings>
</rad:RadAjaxManager>
<asp:RadioButtonList ID="rbLoadingImagesChooser" runat="server" AutoPostBack="true" RepeatDirection="Horizontal">
	<asp:ListItem Value="LoadingPanel1" Selected="True">Circle</asp:ListItem>
	<asp:ListItem Value="Loadingpanel2">Dots</asp:ListItem>
	<asp:ListItem Value="Loadingpanel3">Arrows</asp:ListItem>
	<asp:ListItem Value="Loadingpanel4">Clock</asp:ListItem>
	<asp:ListItem Value="Loadingpanel5">Hourglass</asp:ListItem>
	<asp:ListItem Value="Loadingpanel6">Squares</asp:ListItem>
	<asp:ListItem Value="Loadingpanel7">Wave</asp:ListItem>
	<asp:ListItem Value="LoadingProgressBar">Progress bar</asp:ListItem>
	<asp:ListItem Value="LoadingVerticalBar">Vertical bar</asp:ListItem>
	<asp:ListItem Value="AjaxLoadingPanel">Text</asp:ListItem>
</asp:RadioButtonList>
<asp:Panel ID="Panel1" runat="server">
	<asp:Button ID="Button1" runat="server" Text="Send a slow request" />
</asp:Panel>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server"><asp:Image ID="Image1" runat="server" AlternateText="Loading (circle)..." /></rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="Loadingpanel2" runat="server"><asp:Image ID="Image2" runat="server" AlternateText="Loading (dots)..." /></rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="Loadingpanel3" runat="server"><asp:Image ID="Image3" runat="server" AlternateText="Loading (arrows)..." /></rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="Loadingpanel4" runat="server"><asp:Image ID="Image4" runat="server" AlternateText="Loading (clock)..." /></rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="Loadingpanel5" runat="server"><asp:Image ID="Image5" runat="server" AlternateText="Loading (hourglass)..." /></rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="Loadingpanel6" runat="server"><asp:Image ID="Image6" runat="server" AlternateText="Loading (squares)..." /></rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="Loadingpanel7" runat="server"><asp:Image ID="Image7" runat="server" AlternateText="Loading (wave)..." /></rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="LoadingProgressBar" runat="server">
	<asp:Image ID="Image8" runat="server" AlternateText="Loading" />
	<asp:Image ID="Image9" runat="server" AlternateText="(progress bar)..." />
</rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="LoadingVerticalBar" runat="server"><asp:Image ID="Image10" runat="server" AlternateText="Loading (vertical bar)..." /></rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="AjaxLoadingPanel" runat="server">Loading (text)...</rad:AjaxLoadingPanel>
</form>
</body>
</html>
