<%@ Control Language="C#" AutoEventWireup="false" Inherits="Telerik.AJAXExamplesCSharp.AJAX.Examples.Common.LoadingUserControls.LoginCS" %>
<asp:Label ID="Label1" runat="server" Text="Log in" Font-Bold="true" /><br />
<asp:Label ID="Label3" runat="server" Text="User name:" /> <asp:TextBox ID="tbUserName" runat="server" /><br />
<asp:Label ID="Label4" runat="server" Text="Password:" /> <asp:TextBox ID="tbPassword" runat="server" TextMode="Password" /><br />
<asp:Button ID="btnLogin" runat="server" /> <asp:Label ID="lblStatus" runat="server" /><br />
<asp:Label ID="Label5" runat="server" ForeColor="Red" /><br />
<asp:Label ID="Label2" runat="server" Text="Use user / pass." />
