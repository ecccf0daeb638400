<%@ Page Language="vb" AutoEventWireup="false" Inherits="AspNetSecurity.WebForm1" %>
<html>
<head><title>User info</title></head>
<body>
  <form id="Form1" method="post" runat="server">
    <asp:Label id="lblUserInfo" runat="server" />
  </form>
</body>
</html>
