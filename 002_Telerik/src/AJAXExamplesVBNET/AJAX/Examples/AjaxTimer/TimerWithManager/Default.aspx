<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesVBNET.AJAX.Examples.AjaxTimer.TimerWithManager.DefaultVB" %>
<!DOCTYPE html>
<html>
<head><title>Timer - Chat room</title></head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxManager ID="RadAjaxManager1" runat="server">
	<AjaxSettings>
		<rad:AjaxSetting AjaxControlID="enterButton">
			<UpdatedControls>
				<rad:AjaxUpdatedControl ControlID="userNamePanel" LoadingPanelID="LoadingPanel1" />
				<rad:AjaxUpdatedControl ControlID="chatRoomPanel" />
			</UpdatedControls>
		</rad:AjaxSetting>
		<rad:AjaxSetting AjaxControlID="sendButton">
			<UpdatedControls>
				<rad:AjaxUpdatedControl ControlID="chatBox" LoadingPanelID="LoadingPanel2" />
			</UpdatedControls>
		</rad:AjaxSetting>
	</AjaxSettings>
</rad:RadAjaxManager>
<rad:RadAjaxTimer ID="timer1" runat="server" Interval="5000" />
<asp:Panel ID="userNamePanel" runat="server">
	Your name: <asp:TextBox ID="userName" runat="server" />
	<asp:Button ID="enterButton" runat="server" Text="Enter the room" /><br />
	<asp:Label ID="message" runat="server" />
</asp:Panel>
<asp:Panel ID="chatRoomPanel" runat="server" style="display:none">
	<asp:TextBox ID="userNameHolder" runat="server" style="display:none" />
	<div id="chatBox" runat="server" style="float:left;width:400px;height:200px;overflow:auto;border:1px solid gray"></div>
	<asp:Panel ID="staticPanel" runat="server" style="float:left;margin-left:8px">
		<asp:Label ID="Label1" runat="server" Text="Users in the room:" Visible="false" /><br />
		<asp:ListBox ID="usersList" runat="server" Rows="10" Visible="false" />
	</asp:Panel>
	<div style="clear:both">
		<asp:TextBox ID="messageBox" runat="server" Columns="50" />
		<asp:Button ID="sendButton" runat="server" Text="Send" />
	</div>
</asp:Panel>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server">
	<asp:Image ID="Image1" runat="server" AlternateText="Entering the room..." />
</rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="LoadingPanel2" runat="server">
	<asp:Image ID="Image2" runat="server" AlternateText="Sending..." />
</rad:AjaxLoadingPanel>
</form>
</body>
</html>
