<%@ Page Language="vb" AutoEventWireup="false" Inherits="CustomControlsDemo.WebForm1" %>
<%@ Register TagPrefix="cc1" Namespace="CustomControlLibrary" Assembly="CustomControlLibrary" %>
<html>
<head><title>Custom controls</title></head>
<body>
  <form id="Form1" method="post" runat="server">
    <p><cc1:FirstControl id="FirstControl1" runat="server" Text="My first control" /></p>
    <p><cc1:Multiplier id="Multiplier1" runat="server" /></p>
    <p><cc1:MultiplierEx id="MultiplierEx1" runat="server" /></p>
    <p><cc1:NavigateRibbon id="NavigateRibbon1" runat="server" />
      <asp:Label id="lblPageNumber" runat="server" /></p>
    <p><cc1:ComboBoxEx id="ComboBoxEx1" runat="server" AutoPostBack="True" />
      <asp:Label id="lblSelIndex" runat="server" /></p>
    <cc1:TableControl id="TableControl1" runat="server" />
  </form>
</body>
</html>
