<%@ Page Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.FileUpload.DefaultCS" %>
<!DOCTYPE html>
<html>
<head><title>File upload</title></head>
<body>
<form id="form1" runat="server" enctype="multipart/form-data">
<rad:RadAjaxPanel ID="RadAjaxPanel1" runat="server" LoadingPanelID="LoadingPanel1">
	<asp:Label ID="Label1" runat="server" Text="Nick name:" />
	<asp:TextBox ID="NickTextBox" runat="server" /><br />
	<asp:Label ID="Label2" runat="server" Text="File:" />
	<input type="file" id="FileUpload1" runat="server" /><br />
	<asp:Button ID="ButtonSend" runat="server" Text="Send" />
	<div id="UploadedFileLog" runat="server"></div>
</rad:RadAjaxPanel>
<rad:AjaxLoadingPanel ID="LoadingPanel1" runat="server">
	<asp:Image ID="Image1" runat="server" AlternateText="Uploading..." />
</rad:AjaxLoadingPanel>
</form>
</body>
</html>
