<%@ Control Language="vb" %>
<div style="color:black;background-color:yellow"><%# DataBinder.Eval(CType(NamingContainer, DataListItem).DataItem, "title") %></div>
