Imports System.Web.Services.Protocols
''' <summary>
''' A SOAP header whose fields start as an empty culture and a zero offset until they are set.
''' </summary>
Public Class UserInfoHeader
    Inherits SoapHeader
    Public Culture As String = ""
    Public TimeOffset As Single = 0
End Class
