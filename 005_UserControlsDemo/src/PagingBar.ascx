<%@ Control Language="vb" AutoEventWireup="false" Inherits="UserControlsDemo.PagingBar" %>
<asp:Button id="btnFirst" runat="server" Text="First" />
<asp:Button id="btnPrevious" runat="server" Text="Previous" />
Page <asp:Literal id="litPageNumber" runat="server" Text="1" />
<asp:Button id="btnNext" runat="server" Text="Next" />
<asp:Button id="btnLast" runat="server" Text="Last" />
