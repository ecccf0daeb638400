<%@ Application Language="vb" Codebehind="Global.asax.vb" Inherits="AdvancedWS.Global" %>
