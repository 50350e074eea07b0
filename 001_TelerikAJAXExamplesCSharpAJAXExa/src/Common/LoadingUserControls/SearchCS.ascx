<%@ Control Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.LoadingUserControls.UserCS" %>
Task name: <asp:TextBox ID="TextBox1" runat="server" /> <asp:Button ID="Button1" runat="server" Text="Search" />
<asp:DataGrid ID="DataGrid1" runat="server" />
