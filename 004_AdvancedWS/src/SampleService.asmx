<%@ WebService Language="vb" Codebehind="SampleService.asmx.vb" Class="AdvancedWS.SampleService" %>
