<%@ Application Language="vb" Inherits="AspNetSecurity.Global" %>
