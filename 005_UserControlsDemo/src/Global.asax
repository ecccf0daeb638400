<%@ Application Language="vb" Inherits="UserControlsDemo.Global" %>
