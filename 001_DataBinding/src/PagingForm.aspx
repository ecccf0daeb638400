<%@ Page Language="vb" AutoEventWireup="false" Codebehind="PagingForm.aspx.vb" Inherits="DataBinding.PagingForm" %>
<html>
<head><title>PagingForm</title></head>
<body>
<form id="Form1" method="post" runat="server">
<asp:DataGrid id="dgrTitles" runat="server" AllowPaging="True" AllowCustomPaging="True" PageSize="10" AllowSorting="True" CellPadding="3">
<HeaderStyle Font-Bold="True" BackColor="#CCCCFF"></HeaderStyle>
<PagerStyle Visible="False"></PagerStyle>
</asp:DataGrid>
<asp:Panel id="Panel1" runat="server">
<asp:Button id="btnFirst" runat="server" Text="First" CommandName="first"></asp:Button>
<asp:Button id="btnPrevious" runat="server" Text="Prev" CommandName="prev"></asp:Button>
<asp:Button id="btnNext" runat="server" Text="Next" CommandName="next"></asp:Button>
<asp:Button id="btnLast" runat="server" Text="Last" CommandName="last"></asp:Button>
Page <asp:TextBox id="txtPage" runat="server" Columns="4"></asp:TextBox>
<asp:Button id="btnGo" runat="server" Text="Go" CommandName="go"></asp:Button>
</asp:Panel>
</form>
</body>
</html>
