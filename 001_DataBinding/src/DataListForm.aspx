<%@ Page Language="vb" AutoEventWireup="false" Codebehind="DataListForm.aspx.vb" Inherits="DataBinding.DataListForm" %>
<html>
<head><title>DataListForm</title></head>
<body>
<form id="Form1" method="post" runat="server">
<asp:DataList id="dlstBooks" runat="server" CellPadding="2">
<ItemTemplate>
<asp:LinkButton runat="server" CommandName="select" Text="Select"></asp:LinkButton>
<asp:LinkButton runat="server" CommandName="edit" Text="Edit"></asp:LinkButton>
<asp:LinkButton runat="server" CommandName="delete" Text="Delete"></asp:LinkButton>
<%# DataBinder.Eval(Container.DataItem, "title") %>
</ItemTemplate>
<SelectedItemTemplate>
<asp:LinkButton runat="server" CommandName="edit" Text="Edit"></asp:LinkButton>
<b><%# DataBinder.Eval(Container.DataItem, "title") %></b><br>
Type: <%# DataBinder.Eval(Container.DataItem, "type") %><br>
Price: <%# DataBinder.Eval(Container.DataItem, "price") %><br>
Publisher: <%# DataBinder.Eval(Container.DataItem, "pub_name") %>
</SelectedItemTemplate>
<SelectedItemStyle BackColor="#FFFFCC"></SelectedItemStyle>
<EditItemTemplate>
Title: <asp:TextBox id="txtTitle" runat="server" Columns="60" Text='<%# DataBinder.Eval(Container.DataItem, "title") %>'></asp:TextBox><br>
Type: <asp:TextBox id="txtType" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "type") %>'></asp:TextBox><br>
Price: <asp:TextBox id="txtPrice" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "price") %>'></asp:TextBox><br>
Publisher: <asp:DropDownList id="ddlPublishers" runat="server"></asp:DropDownList>
<asp:Literal id="litPubId" runat="server" Visible="False" Text='<%# DataBinder.Eval(Container.DataItem, "pub_id") %>'></asp:Literal><br>
<asp:LinkButton runat="server" CommandName="update" Text="Update"></asp:LinkButton>
<asp:LinkButton runat="server" CommandName="cancel" Text="Cancel"></asp:LinkButton>
</EditItemTemplate>
</asp:DataList>
<hr>
Folder: <asp:TextBox id="txtPath" runat="server" Columns="50"></asp:TextBox>
<asp:Button id="btnDisplay" runat="server" Text="Display image files"></asp:Button>
<asp:DataList id="dlstFiles" runat="server" RepeatColumns="4">
<ItemTemplate>
<asp:CheckBox id="chkFile" runat="server" Text='<%# System.IO.Path.GetFileName(Container.DataItem) %>'></asp:CheckBox><br>
<asp:Image id="imgFile" runat="server" ImageUrl='<%# Container.DataItem %>'></asp:Image>
</ItemTemplate>
</asp:DataList>
<asp:Button id="btnDisplayFileNames" runat="server" Text="Display selected file names"></asp:Button>
<asp:Repeater id="rptFilenames" runat="server">
<ItemTemplate><br><%# Container.DataItem %></ItemTemplate>
</asp:Repeater>
</form>
</body>
</html>
