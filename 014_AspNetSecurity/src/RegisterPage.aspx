<%@ Page Language="vb" AutoEventWireup="false" Inherits="AspNetSecurity.RegisterPage" %>
<html>
<head><title>Register</title></head>
<body>
  <form id="Form1" method="post" runat="server">
    <p>User name: <asp:TextBox id="txtUsername" runat="server" /></p>
    <p>Password: <asp:TextBox id="txtPassword" runat="server" TextMode="Password" /></p>
    <p>Confirm password: <asp:TextBox id="txtPassword2" runat="server" TextMode="Password" /></p>
    <p><asp:CheckBox id="chkRemember" runat="server" Text="Remember me" /></p>
    <p><asp:Button id="btnLogin" runat="server" Text="Register" /></p>
  </form>
</body>
</html>
