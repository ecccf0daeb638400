<%@ Page Language="vb" AutoEventWireup="false" Inherits="AspNetSecurity.LoginPage" %>
<html>
<head><title>Login</title></head>
<body>
  <form id="Form3" method="post" runat="server">
    <p>User name: <asp:TextBox id="txtUsername" runat="server" /></p>
    <p>Password: <asp:TextBox id="txtPassword" runat="server" TextMode="Password" /></p>
    <p><asp:CheckBox id="chkRemember" runat="server" Text="Remember me" /></p>
    <p><asp:Button id="btnLogin" runat="server" Text="Login" /></p>
    <p><asp:Label id="lblMessage" runat="server" /></p>
    <p><asp:HyperLink id="hprNewUser" runat="server" NavigateUrl="RegisterPage.aspx" Text="New user? Register here" /></p>
  </form>
</body>
</html>
