<%@ Control Language="vb" %>
<div style="color:blue;background-color:orange"><%# DataBinder.Eval(CType(NamingContainer, DataListItem).DataItem, "title") %></div>
