<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesVBNET.AJAX.Examples.Manager.FirstLook.DefaultVB" %>
<!DOCTYPE html>
<html>
<head><title>Manager - First look</title>
<script runat="server">
// Mono cannot compile a date set in markup, so the calendar is turned to the selected date's month here.
protected override void OnLoad(EventArgs e) { base.OnLoad(e); if (!IsPostBack) Calendar1.VisibleDate = Calendar1.SelectedDate; }
</script>
</head>
<body>
<form id="form1" runat="server">
<rad:RadAjaxManager ID="RadAjaxManager1" runat="server">
	<AjaxSettings>
		<rad:AjaxSetting AjaxControlID="Calendar1">
			<UpdatedControls>
				<rad:AjaxUpdatedControl ControlID="EmailGrid" LoadingPanelID="LoadingPanel1" />
				<rad:AjaxUpdatedControl ControlID="MessageBody" />
			</UpdatedControls>
		</rad:AjaxSetting>
		<rad:AjaxSetting AjaxControlID="EmailGrid">
			<UpdatedControls>
				<rad:AjaxUpdatedControl ControlID="MessageBody" LoadingPanelID="LoadingPanel1" />
			</UpdatedControls>
		</rad:AjaxSetting>
	</AjaxSettings>
</rad:RadAjaxManager>
<asp:Calendar ID="Calendar1" runat="server" />
<asp:DataGrid ID="EmailGrid" runat="server" AutoGenerateColumns="false">
	<Columns>
		<asp:BoundColumn DataField="sender" HeaderText="From" />
		<asp:TemplateColumn HeaderText="Subject">
			<ItemTemplate>
				<asp:LinkButton ID="Subject" runat="server" CommandArgument='<%# DataBinder.Eval(Container.DataItem, "id") %>' Text='<%# DataBinder.Eval(Container.DataItem, "subject") %>' />
			</ItemTemplate>
		</asp:TemplateColumn>
		<asp:BoundColumn DataField="date" HeaderText="Received" />
	</Columns>
</asp:DataGrid>
<div id="MessageBody" runat="server"></div>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server">
	<asp:Image ID="Image1" runat="server" AlternateText="Loading..." />
</rad:AjaxLoadingPanel>
</form>
</body>
</html>
