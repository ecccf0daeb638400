<%@ WebService Language="vb" Codebehind="Converter.asmx.vb" Class="MoneyConverter.Converter" %>
