<%@ Control Language="vb" %>
<div style="color:white;background-color:blue"><%# DataBinder.Eval(CType(NamingContainer, DataListItem).DataItem, "title") %></div>
