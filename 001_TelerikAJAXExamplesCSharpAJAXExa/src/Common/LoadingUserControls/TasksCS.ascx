<%@ Control Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.LoadingUserControls.NewsCS" %>
<asp:Label ID="Label1" runat="server" Text="Tasks" Font-Bold="true" />
<asp:DataGrid ID="DataGrid1" runat="server">
	<Columns>
		<asp:ButtonColumn CommandName="Delete" Text="Delete" />
	</Columns>
</asp:DataGrid>
<asp:TextBox ID="TextBox1" runat="server" /> <asp:Button ID="Button1" runat="server" Text="Add a task" />
