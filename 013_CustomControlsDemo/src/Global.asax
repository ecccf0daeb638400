<%@ Application Language="vb" Inherits="CustomControlsDemo.Global" %>
