<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.FormValues.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>Form values</title></head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxManager ID="RadAjaxManager1" runat="server">
	<AjaxSettings>
		<rad:AjaxSetting AjaxControlID="contactsFilterDropDown">
			<UpdatedControls>
				<rad:AjaxUpdatedControl ControlID="contactsGrid" LoadingPanelID="bigLoadingPanel" />
			</UpdatedControls>
		</rad:AjaxSetting>
		<rad:AjaxSetting AjaxControlID="contactsGrid">
			<UpdatedControls>
				<rad:AjaxUpdatedControl ControlID="leftPanel" LoadingPanelID="LoadingPanel1" />
			</UpdatedControls>
		</rad:AjaxSetting>
		<rad:AjaxSetting AjaxControlID="leftPanel">
			<UpdatedControls>
				<rad:AjaxUpdatedControl ControlID="contactsGrid" LoadingPanelID="progressBarLoadingPanel" />
			</UpdatedControls>
		</rad:AjaxSetting>
	</AjaxSettings>
</rad:RadAjaxManager>
<asp:Panel ID="leftPanel" runat="server" style="float:left;width:300px">
	Name: <asp:TextBox ID="nameBox" runat="server" /><br />
	Email: <asp:TextBox ID="emailBox" runat="server" /><br />
	<asp:RadioButton ID="personalRadioButton" runat="server" GroupName="type" Text="Personal" Checked="true" AutoPostBack="true" />
	<asp:RadioButton ID="workRadioButton" runat="server" GroupName="type" Text="Work" AutoPostBack="true" /><br />
	Group: <asp:DropDownList ID="groupDropDown" runat="server" /><br />
	Avatar: <asp:DropDownList ID="avatarDropDown" runat="server" /><br />
	<asp:ImageButton ID="saveButton" runat="server" AlternateText="Save" />
	<asp:ImageButton ID="cancelButton" runat="server" AlternateText="Cancel" />
</asp:Panel>
<div style="float:left">
	Show: <asp:DropDownList ID="contactsFilterDropDown" runat="server" AutoPostBack="true">
		<asp:ListItem>All</asp:ListItem>
		<asp:ListItem>Personal</asp:ListItem>
		<asp:ListItem>Work</asp:ListItem>
	</asp:DropDownList>
	<asp:DataGrid ID="contactsGrid" runat="server" AutoGenerateColumns="false">
		<Columns>
			<asp:BoundColumn DataField="Name" HeaderText="Name" />
			<asp:BoundColumn DataField="Email" HeaderText="Email" />
			<asp:BoundColumn DataField="Type" HeaderText="Type" />
			<asp:ButtonColumn CommandName="Edit" Text="Edit" />
			<asp:ButtonColumn CommandName="Delete" Text="Delete" />
		</Columns>
	</asp:DataGrid>
</div>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server"><img id="Img1" runat="server" alt="Loading..." /></rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="bigLoadingPanel" runat="server">Loading the contacts...</rad:AjaxLoadingPanel>
<rad:AjaxLoadingPanel ID="progressBarLoadingPanel" runat="server"><img id="Img2" runat="server" alt="Saving..." /></rad:AjaxLoadingPanel>
</form>
</body>
</html>
