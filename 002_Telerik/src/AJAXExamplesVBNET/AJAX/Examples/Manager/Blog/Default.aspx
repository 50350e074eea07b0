<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesVBNET.AJAX.Examples.Manager.Blog.DefaultVB" %>
<!DOCTYPE html>
<html>
<head><title>Manager - Blog</title>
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
				<rad:AjaxUpdatedControl ControlID="DataList1" LoadingPanelID="LoadingPanel1" />
			</UpdatedControls>
		</rad:AjaxSetting>
	</AjaxSettings>
</rad:RadAjaxManager>
<asp:Calendar ID="Calendar1" runat="server" />
<asp:DataList ID="DataList1" runat="server">
	<ItemTemplate>
		<h2><%# DataBinder.Eval(Container.DataItem, "Title") %></h2>
		<p><%# DataBinder.Eval(Container.DataItem, "PublishDate") %>, <%# DataBinder.Eval(Container.DataItem, "Author") %></p>
		<p><%# DataBinder.Eval(Container.DataItem, "Body") %></p>
	</ItemTemplate>
</asp:DataList>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server">
	<asp:Image ID="Image1" runat="server" AlternateText="Loading..." />
</rad:AjaxLoadingPanel>
</form>
</body>
</html>
