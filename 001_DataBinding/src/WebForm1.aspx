<%@ Page Language="vb" AutoEventWireup="false" Codebehind="WebForm1.aspx.vb" Inherits="DataBinding.WebForm1" %>
<html>
<head><title>WebForm1</title></head>
<body>
<form id="Form1" method="post" runat="server">
<asp:TextBox id="TextBox1" runat="server" Visible="False"></asp:TextBox>
<table>
<tr><td>Title</td><td><asp:DropDownList id="ddlTitles" runat="server" AutoPostBack="True"></asp:DropDownList></td></tr>
<tr><td>Title name</td><td><asp:TextBox id="txtTitle" runat="server" Columns="60"></asp:TextBox></td></tr>
<tr><td>Price</td><td><asp:TextBox id="txtPrice" runat="server"></asp:TextBox></td></tr>
<tr><td>Type</td><td><asp:TextBox id="txtType" runat="server"></asp:TextBox></td></tr>
<tr><td>Publisher</td><td><asp:DropDownList id="ddlPublishers" runat="server"></asp:DropDownList></td></tr>
</table>
<asp:Button id="btnSave" runat="server" Text="Save"></asp:Button>
</form>
</body>
</html>
