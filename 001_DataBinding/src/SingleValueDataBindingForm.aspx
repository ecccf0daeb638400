<%@ Page Language="vb" AutoEventWireup="false" Codebehind="SingleValueDataBindingForm.aspx.vb" Inherits="DataBinding.SingleValueDataBindingForm" %>
<html>
<head><title>SingleValueDataBindingForm</title></head>
<body>
<form id="Form1" method="post" runat="server">
<table>
<tr><td>Title</td><td><asp:DropDownList id="ddlTitles" runat="server" AutoPostBack="True"></asp:DropDownList></td></tr>
<tr><td>Title name</td><td><asp:TextBox id="txtTitle" runat="server" Columns="60" Text='<%# Titles("title") %>'></asp:TextBox></td></tr>
<tr><td>Price</td><td><asp:TextBox id="txtPrice" runat="server" Text='<%# Titles("price") %>'></asp:TextBox></td></tr>
<tr><td>Type</td><td><asp:TextBox id="txtType" runat="server" Text='<%# Titles("type") %>'></asp:TextBox></td></tr>
</table>
</form>
</body>
</html>
