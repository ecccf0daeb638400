<%@ Page Language="vb" AutoEventWireup="false" Codebehind="RepeaterForm.aspx.vb" Inherits="DataBinding.RepeaterForm" %>
<html>
<head><title>RepeaterForm</title></head>
<body>
<form id="Form1" method="post" runat="server">
<asp:Repeater id="Repeater1" runat="server">
<HeaderTemplate><h3>Publishers</h3></HeaderTemplate>
<ItemTemplate><br><%# DataBinder.Eval(Container.DataItem, "Name") %></ItemTemplate>
<FooterTemplate><br><br></FooterTemplate>
</asp:Repeater>
<hr>
<asp:Repeater id="Repeater2" runat="server">
<ItemTemplate><asp:Button runat="server" CommandName="moreinfo" CommandArgument='<%# DataBinder.Eval(Container.DataItem, "PubID") %>' Text='<%# DataBinder.Eval(Container.DataItem, "Name") %>'></asp:Button> </ItemTemplate>
</asp:Repeater>
<p><asp:Label id="Label1" runat="server"></asp:Label></p>
</form>
</body>
</html>
