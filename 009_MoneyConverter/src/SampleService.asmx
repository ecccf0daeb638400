<%@ WebService Language="vb" Codebehind="SampleService.asmx.vb" Class="MoneyConverter.SampleService" %>
