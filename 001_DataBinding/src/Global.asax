<%@ Application Codebehind="Global.asax.vb" Inherits="DataBinding.Global" %>
