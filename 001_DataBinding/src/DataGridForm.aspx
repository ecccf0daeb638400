<%@ Page Language="vb" AutoEventWireup="false" Codebehind="DataGridForm.aspx.vb" Inherits="DataBinding.DataGridForm" %>
<html>
<head><title>DataGridForm</title></head>
<body>
<form id="Form1" method="post" runat="server">
<asp:DataGrid id="dgrTitles" runat="server" AutoGenerateColumns="False" AllowSorting="True" CellPadding="3">
<HeaderStyle Font-Bold="True" BackColor="#CCCCFF"></HeaderStyle>
<Columns>
<asp:TemplateColumn><ItemTemplate><asp:CheckBox id="chkSelect" runat="server"></asp:CheckBox></ItemTemplate></asp:TemplateColumn>
<asp:BoundColumn DataField="title" HeaderText="Title" SortExpression="title"></asp:BoundColumn>
<asp:TemplateColumn HeaderText="Publisher" SortExpression="pub_id">
<ItemTemplate><%# CType(Container.DataItem, System.Data.DataRowView).Row.GetParentRow("PubsTitles")("pub_name") %></ItemTemplate>
<EditItemTemplate><asp:DropDownList id="ddlPublishers" runat="server"></asp:DropDownList></EditItemTemplate>
</asp:TemplateColumn>
<asp:BoundColumn DataField="type" HeaderText="Type" SortExpression="type"></asp:BoundColumn>
<asp:BoundColumn DataField="price" HeaderText="Price" SortExpression="price"></asp:BoundColumn>
<asp:EditCommandColumn EditText="Edit" UpdateText="Update" CancelText="Cancel"></asp:EditCommandColumn>
<asp:ButtonColumn Text="Delete" CommandName="Delete"></asp:ButtonColumn>
</Columns>
</asp:DataGrid>
<asp:Button id="btnEval" runat="server" Text="Eval"></asp:Button>
<asp:Label id="lblTotal" runat="server"></asp:Label><br>
<asp:Button id="btnUpdate" runat="server" Text="Update"></asp:Button>
</form>
</body>
</html>
