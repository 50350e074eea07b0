<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Functionality.Validation.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>Validation</title></head>
<body>
<form id="form1" runat="server">
<asp:RadioButtonList ID="RadioButtonList1" runat="server" AutoPostBack="true">
	<asp:ListItem Selected="True">Client-side validation on</asp:ListItem>
	<asp:ListItem>Client-side validation off</asp:ListItem>
</asp:RadioButtonList>
<rad:RadAjaxPanel ID="RadAjaxPanel1" runat="server" LoadingPanelID="LoadingPanel1">
	<asp:Panel ID="Panel1" runat="server">
		<asp:Label ID="Label1" runat="server" Text="First name:" AssociatedControlID="tbFirstName" />
		<asp:TextBox ID="tbFirstName" runat="server" />
		<asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="tbFirstName" ErrorMessage="The first name is required." Text="*" />
	</asp:Panel>
	<asp:Panel ID="Panel2" runat="server">
		<asp:Label ID="Label2" runat="server" Text="Last name:" AssociatedControlID="tbLastName" />
		<asp:TextBox ID="tbLastName" runat="server" />
		<asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="tbLastName" ErrorMessage="The last name is required." Text="*" />
	</asp:Panel>
	<asp:Label ID="RequiredLabel" runat="server" Text="* required" />
	<asp:ValidationSummary ID="ValidationSummary1" runat="server" />
	<asp:Panel ID="Panel3" runat="server">
		<asp:Button ID="RegisterButton" runat="server" Text="Register" />
		<asp:Label ID="Label3" runat="server" /><asp:Label ID="Label4" runat="server" />
	</asp:Panel>
</rad:RadAjaxPanel>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server">
	<asp:Image ID="Image2" runat="server" AlternateText="Loading..." />
</rad:AjaxLoadingPanel>
</form>
</body>
</html>
