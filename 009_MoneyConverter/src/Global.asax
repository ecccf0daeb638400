<%@ Application Language="vb" Codebehind="Global.asax.vb" Inherits="MoneyConverter.Global" %>
