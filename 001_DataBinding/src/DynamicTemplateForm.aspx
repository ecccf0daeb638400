<%@ Page Language="vb" AutoEventWireup="false" Codebehind="DynamicTemplateForm.aspx.vb" Inherits="DataBinding.DynamicTemplateForm" %>
<html>
<head><title>DynamicTemplateForm</title></head>
<body>
<form id="Form1" method="post" runat="server">
Item template: <asp:DropDownList id="ddlItemTemplate" runat="server" AutoPostBack="True"></asp:DropDownList>
Alternating item template: <asp:DropDownList id="ddlAlternateTemplate" runat="server" AutoPostBack="True"></asp:DropDownList>
<asp:Button id="btnCustom" runat="server" Text="Custom template"></asp:Button>
<asp:DataList id="DataList1" runat="server">
<ItemTemplate><%# DataBinder.Eval(Container.DataItem, "title") %></ItemTemplate>
</asp:DataList>
</form>
</body>
</html>
