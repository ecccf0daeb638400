<%@ Page Language="vb" AutoEventWireup="false" Codebehind="StartForm.aspx.vb" Inherits="DataBinding.StartForm" %>
<html>
<head><title>StartForm</title></head>
<body>
<form id="Form1" method="post" runat="server">
<h2><asp:Label id="Label1" runat="server">Data binding demos</asp:Label></h2>
<asp:HyperLink id="HyperLink1" runat="server" NavigateUrl="WebForm1.aspx">Titles and publishers (SqlClient)</asp:HyperLink><br>
<asp:HyperLink id="HyperLink2" runat="server" NavigateUrl="SingleValueDataBindingForm.aspx">Single-value data binding</asp:HyperLink><br>
<asp:HyperLink id="HyperLink3" runat="server" NavigateUrl="DataGridForm.aspx">DataGrid: sort, edit, delete, select</asp:HyperLink><br>
<asp:HyperLink id="HyperLink4" runat="server" NavigateUrl="DataListForm.aspx">DataList: select, edit, delete; image files</asp:HyperLink><br>
<asp:HyperLink id="HyperLink5" runat="server" NavigateUrl="DynamicTemplateForm.aspx">Templates loaded at run time</asp:HyperLink><br>
<asp:HyperLink id="HyperLink7" runat="server" NavigateUrl="PagingForm.aspx">Custom paging and sorting (BIBLIO)</asp:HyperLink><br>
<asp:HyperLink id="HyperLink8" runat="server" NavigateUrl="RepeaterForm.aspx">Repeater (BIBLIO publishers)</asp:HyperLink>
</form>
</body>
</html>
