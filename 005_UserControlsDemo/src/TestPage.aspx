<%@ Page Language="vb" AutoEventWireup="false" Inherits="UserControlsDemo.TestPage" %>
<%@ Register TagPrefix="uc1" TagName="PagingBar" Src="PagingBar.ascx" %>
<html>
<head><title>TestPage</title></head>
<body>
  <form id="Form1" method="post" runat="server">
    <uc1:PagingBar id="PagingBar1" runat="server" />
    <asp:Label id="lblPageData" runat="server" />
    <p>Pages: <asp:TextBox id="txtPages" runat="server" />
      <asp:Button id="btnUpdate" runat="server" Text="Update" /></p>
    <p><asp:CheckBox id="chkShowControl" runat="server" AutoPostBack="True" Text="Show a second paging bar" /></p>
    <asp:PlaceHolder id="PlaceHolder1" runat="server" />
  </form>
</body>
</html>
