<%@ Control Language="vb" %>
<div style="color:blue;background-color:white"><%# DataBinder.Eval(CType(NamingContainer, DataListItem).DataItem, "title") %></div>
