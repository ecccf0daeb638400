Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Diagnostics
Imports System.Threading
Imports System.Globalization
Imports System.Reflection
Imports System.Xml.Serialization

<WebService(Namespace:="http://services.example/", _
 Description:="A web service with methods for doing tests")> _
Public Class SampleService
    Inherits System.Web.Services.WebService

#Region " Web Services Designer Generated Code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Web Services Designer.
        InitializeComponent()

        'Add your own initialization code after the InitializeComponent() call

    End Sub

    'Required by the Web Services Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Services Designer
    'It can be modified using the Web Services Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

    'Required by the Web Services Designer
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        'CODEGEN: This procedure is required by the Web Services Designer
        'Do not modify it using the code editor.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    <WebMethod(CacheDuration:=10)> _
    Public Function GetTime(ByVal arg As Integer) As Date

        Application.Lock()
        Application("GetTimeCounter") = GetTimeCounter() + 1
        Application.UnLock()
        Return Date.Now

    End Function

    <WebMethod(Description:="The number of times GetTime has been called")> _
    Public Function GetTimeCounter() As Integer

        Dim Result As Object
        Result = Application("GetTimeCounter")
        If Result Is Nothing Then
            Return 0
        Else
            Return CInt(Result)
        End If

    End Function

    <WebMethod(EnableSession:=True)> _
    Public Function IncrementCounter() As Integer

        If Session("counter") Is Nothing Then
            Session.Add("counter", 1)
        Else
            Session("counter") = CInt(Session("counter")) + 1
        End If
        Return CInt(Session("counter"))

    End Function

    <WebMethod(EnableSession:=True)> _
    Public Function GetSessionID() As String

        Return Session.SessionID

    End Function

    <WebMethod(Description:="A lengthy method")> _
    Public Function LengthyMethodCall(ByVal seconds As Integer) As Integer
        Threading.Thread.Sleep(seconds * 1000)
        Return seconds * 1000
    End Function

    <WebMethod()> _
    <SoapDocumentMethod(OneWay:=True)> _
    Public Sub OneWayLengthyMethodCall(ByVal seconds As Integer)
        Threading.Thread.Sleep(seconds * 1000)
    End Sub

    <WebMethod()> _
    <SoapRpcMethod()> _
    <SoapInclude(GetType(Invoice))> _
    <SoapInclude(GetType(PurchaseOrder))> _
    Public Function GetDocument(ByVal docname As String) As Document
        Select Case LCase(docname)
            Case "invoice"
                Return New Invoice
            Case "purchaseorder"
                Return New PurchaseOrder
            Case Else
        End Select
    End Function

    <WebMethod()> _
    Public Sub ThrowAnException()
        Throw New NullReferenceException()
    End Sub

    Public userInfo As UserInfoHeader

    <WebMethod()> _
    <SoapHeader("userInfo", Required:=False)> _
    Public Function GetClientTime() As String
        Dim Now, ClientTime As Date
        Dim CultureInfo As CultureInfo

        If userInfo Is Nothing Then userInfo = New UserInfoHeader
        Now = Date.Now.ToUniversalTime
        ClientTime = Now.AddHours(userInfo.TimeOffset)
        CultureInfo = New CultureInfo(userInfo.Culture)
        Return ClientTime.ToString(CultureInfo)
    End Function

    Public accountInfo As AccountInfoHeader

    <WebMethod()> _
    <SoapHeader("accountInfo")> _
    Public Function ProtectedMethod() As Boolean
        ValidateAccount()
        Return True
    End Function

    <WebMethod()> _
    <SoapHeader("accountInfo")> _
    Public Function AnotherProtectedMethod() As Boolean
        ValidateAccount()
        Return True
    End Function

    'This is a private method called by protected Web methods.
    Private Sub ValidateAccount()
        Dim RequiredSubscriptionLevel, CurrentSubscriptionLevel As Integer
        Dim CurrentMethod As MethodBase
        If accountInfo Is Nothing Then
            Throw New SoapException("Missing account header", _
                SoapException.ClientFaultCode)
        End If

        If (accountInfo.UserName = "") Or (accountInfo.Password = "") Then
            Throw New SoapException("Missing account info", _
                SoapException.ClientFaultCode)
        End If

        'Check subscription level
        CurrentSubscriptionLevel = _
            GetUserSubscriptionLevel(accountInfo.UserName, _
                accountInfo.Password)
        If CurrentSubscriptionLevel < 0 Then
            Throw New SoapException("Unknown user", _
                SoapException.ClientFaultCode)
        End If

        'Determine which method called this routine.
        'This could also be implemented by having each 
        'Web method pass a value to this subroutine.      
        CurrentMethod = (New StackTrace(False)).GetFrame(1).GetMethod
        Select Case CurrentMethod.Name
            Case "ProtectedMethod" : RequiredSubscriptionLevel = 1
            Case "AnotherProtectedMethod" : RequiredSubscriptionLevel = 2
        End Select

        If CurrentSubscriptionLevel < RequiredSubscriptionLevel Then
            Throw New SoapException("Insufficient subscription level", _
                SoapException.ClientFaultCode)
        End If
    End Sub

    ' Custom attribute argument specified in call
    <WebMethod()> _
    <SoapHeader("accountInfo")> _
    <SoapCustomAuthenticationAttribute(1)> _
    Public Function YetAnotherProtectedMethod() As Boolean
        Return True
    End Function
End Class

Public Class AccountInfoHeader
    Inherits SoapHeader
    Public UserName As String
    Public Password As String
End Class

'Assume that a database holds user credentials
Module AuthenticationFunctions
    Function GetUserSubscriptionLevel(ByVal username As String, _
        ByVal password As String) As Integer
        If (username = "SampleUserOne") And (password = "<PASSWORD_1>") Then
            Return 1
        ElseIf (username = "SampleUserTwo") And (password = "<PASSWORD_2>") Then
            Return 2
        End If

        Return -1
    End Function
End Module
