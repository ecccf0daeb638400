Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Globalization
Imports System.Xml.Serialization
Imports System.Web.Services.Description
Imports System.Security.Principal
Imports System.Reflection
Imports System.IO

<WebService(Namespace:="http://www.sampletests.example/", _
    Description:="A web service with methods for doing tests")> _
Public Class SampleService
    Inherits System.Web.Services.WebService

#Region " Web Services Designer Generated Code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Web Services Designer.
        InitializeComponent()

    End Sub

    'Required by the Web Services Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Services Designer
    'It can be modified using the Web Services Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        'CODEGEN: This procedure is required by the Web Services Designer
        'Do not modify it using the code editor.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    <WebMethod(CacheDuration:=10)> Public Function GetTime(ByVal arg As Integer) As DateTime
        ' Increment counter
        Application.Lock()
        Application("GetTimeCounter") = GetTimeCounter() + 1
        Application.UnLock()

        Return DateTime.Now
    End Function

    <WebMethod(Description:="The number of times GetTime has been called")> Public Function GetTimeCounter() As Integer
        ' Get the Application-level counter
        Dim v As Object = Application("GetTimeCounter")
        If v Is Nothing Then
            Return 0
        Else
            Return CInt(v)
        End If
    End Function

    <WebMethod(EnableSession:=True)> Public Function IncrementCounter() As Integer
        ' Increment counter
        Dim v As Object = Session("counter")
        If v Is Nothing Then
            Session.Add("counter", 1)
        Else
            Session("counter") = CInt(v) + 1
        End If

        ' Return the current counter value
        Return CInt(Session("counter"))
    End Function

    <WebMethod(EnableSession:=True)> Public Function GetSessionID() As String
        Return Session.SessionID
    End Function

    <WebMethod(Description:="A lengthy method")> Public Function LengthyMethodCall(ByVal seconds As Integer) As Integer
        ' Do an operation that takes a few minutes to perform
        Threading.Thread.Sleep(seconds * 1000)

        Return seconds * 1000
    End Function

    <WebMethod, SoapDocumentMethod(OneWay:=True)> Public Sub OneWayLengthyMethodCall(ByVal seconds As Integer)
        ' Perform a lengthy task
        Threading.Thread.Sleep(seconds * 1000)
    End Sub

    <WebMethod, SoapRpcMethod, SoapInclude(GetType(Invoice)), SoapInclude(GetType(PurchaseOrder))> _
    Public Function GetDocument(ByVal docname As String) As Document
        ' Return the appropriate Invoice or PurchaseOrder object
        Dim d As Document
        Select Case LCase(docname)
            Case "invoice"
                d = New Invoice
            Case "purchaseorder"
                d = New PurchaseOrder
            Case Else
                ' assume existing var points to Nothing
        End Select
        Return (d)
    End Function

    <WebMethod()> Public Sub ThrowAnException()
        ' Throw a NullReferenceException exception
        Throw New NullReferenceException
    End Sub

    ' Implement the web method that returns client info
    <WebMethod(), SoapHeader("userInfo", Required:=False)> Public Function GetClientTime() As String
        ' Create a default instance of the header object if one wasn't passed
        If userInfo Is Nothing Then
            userInfo = New UserInfoHeader
        End If


        ' Return the time string in the client's culture and timezone
        Dim timeUtc As DateTime = DateTime.Now.ToUniversalTime()
        Dim time As DateTime = timeUtc.AddHours(userInfo.TimeOffset)
        Dim culture As New CultureInfo(userInfo.Culture)
        Return time.ToString(culture)
    End Function

    ' Declare the public fields accessed through SOAP header elements
    Public userInfo As UserInfoHeader
    Public accountInfo As AccountInfoHeader

    ' Implement two protected Web methods
    ' NOTE: User account info in <accountInfo> is validated
    <WebMethod(), SoapHeader("accountInfo")> Public Function ProtectedMethod() As Boolean
        ' If you get here, user account info was validated
        ValidateAccount()

        ' Do something here
        Return True
    End Function

    <WebMethod(), SoapHeader("accountInfo")> Public Function AnotherProtectedMethod() As Boolean
        ' If you get here, user account info was validated
        ValidateAccount()

        ' Do something here
        Return True
    End Function

    ' Ensure user info in the accountInfo header is legitimate
    ' Throws a SoapException if it doesn't meet requirements
    Private Sub ValidateAccount()
        ' Ensure that accountInfo header is present
        If accountInfo Is Nothing Then
            Throw New SoapException("Missing account header", SoapException.ClientFaultCode)
        End If

        ' Ensure that username and password are present
        If accountInfo.UserName = "" Or accountInfo.Password = "" Then
            Throw New SoapException("Missing account info", SoapException.ClientFaultCode)
        End If

        ' Throw an exception if user doesn't have a valid account
        Dim level As Integer = GetUserSubscriptionLevel(accountInfo.UserName, accountInfo.Password)
        ' level < 0, users isn't recognized
        If level < 0 Then
            Throw New SoapException("Unknown user", SoapException.ClientFaultCode)
        End If

        ' The required level depends on the calling method
        Dim reqLevel As Integer
        ' Get a StackFrame object to get the name of the caller function
        Dim st As New Diagnostics.StackTrace(False)
        Dim sf As Diagnostics.StackFrame = st.GetFrame(1)
        Dim mb As MethodBase = sf.GetMethod()
        Select Case mb.Name
            Case "ProtectedMethod"
                ' This method requires at least a basic subscription
                reqLevel = 1
            Case "AnotherProtectedMethod"
                ' This method is only for premium users
                reqLevel = 2
        End Select
        If level < reqLevel Then
            Throw New SoapException("Insufficient subscription level", SoapException.ClientFaultCode)
        End If
    End Sub

    ' This method uses a SOAP extension for Authentication
    <WebMethod(), SoapHeader("accountInfo"), _
        SoapCustomAuthentication(2)> _
    Public Function YetAnotherProtectedMethod() As Boolean
        ' Do something here
        Return True
    End Function

End Class

Public Class Document
    Public [Date] As DateTime
    Public Number As Integer
End Class

' This class is serializable automatically
Public Class Invoice
    Inherits Document
    Public Total As Decimal
End Class

Public Class PurchaseOrder
    Inherits Document
    Public AuthorizedBy As String
End Class

' The SoapHeader for user info
Public Class UserInfoHeader
    Inherits SoapHeader
    Public Culture As String = ""
    Public TimeOffset As Single = 0  ' GMT
End Class

' The SoapHeader for user account info
Public Class AccountInfoHeader
    Inherits SoapHeader
    Public UserName As String
    Public Password As String
End Class

' A module with a cryptic authentication function
Module AuthenticationFunctions
    Public Function GetUserSubscriptionLevel(ByVal username As String, _
        ByVal password As String) As Integer
        If username = "JoeDoe" And password = "jdpwd" Then
            Return 1    ' basic subscription
        ElseIf username = "AnnSmith" And password = "aspwd" Then
            Return 2    ' premium subscription
        Else
            Return -1   ' unknown user
        End If
    End Function
End Module

' The SOAP extension that implements custom authentication
<AttributeUsage(AttributeTargets.Method)> _
Public Class SoapCustomAuthenticationAttribute
    Inherits SoapExtensionAttribute

    Private m_Priority As Integer
    Private m_RequiredSubscriptionLevel As Integer

    ' Pass in the required subscription level
    Sub New(ByVal requiredSubscriptionLevel As Integer)
        Me.RequiredSubscriptionLevel = requiredSubscriptionLevel
    End Sub

    Public Overrides Property Priority() As Integer
        Get
            Return m_Priority
        End Get
        Set(ByVal Value As Integer)
            m_Priority = Value
        End Set
    End Property

    Public Overrides ReadOnly Property ExtensionType() As System.Type
        Get
            Return GetType(SoapCustomAuthentication)
        End Get
    End Property

    Public Property RequiredSubscriptionLevel() As Integer
        Get
            Return m_RequiredSubscriptionLevel
        End Get
        Set(ByVal Value As Integer)
            m_RequiredSubscriptionLevel = Value
        End Set
    End Property
End Class

Friend Class SoapCustomAuthentication
    Inherits SoapExtension

    Private RequiredSubscriptionLevel As Integer

    Private oldStream As Stream
    Private newStream As Stream

    Public Overrides Function GetInitializer(ByVal serviceType As System.Type) As Object
        ' Can be called with both WebService and WebServiceMethod
        If serviceType Is GetType(SoapCustomAuthentication) Then
            Return 1
        End If
    End Function

    Public Overrides Function GetInitializer(ByVal methodInfo As LogicalMethodInfo, _
        ByVal attribute As SoapExtensionAttribute) As Object
        ' Return the required subscription level
        Dim ext As SoapCustomAuthenticationAttribute = _
            DirectCast(attribute, SoapCustomAuthenticationAttribute)
        Return ext.RequiredSubscriptionLevel
    End Function

    ' Initialize is called immediately after GetInitializer
    Public Overrides Sub Initialize(ByVal initializer As Object)
        ' The parameter is the object returned by GetInitializer
        RequiredSubscriptionLevel = CInt(initializer)
    End Sub

    Public Overrides Function ChainStream(ByVal stream As System.IO.Stream) As System.IO.Stream
        ' Save a refence to the old stream
        oldStream = stream

        ' Create and remember a new stream for subsequent writes
        newStream = New MemoryStream
        Return newStream
    End Function

    Private Sub CopyStream(ByVal source As Stream, ByVal dest As Stream, _
        Optional ByVal resetSource As Boolean = True)
        ' Copy the contents of one stream into the other stream
        Dim reader As StreamReader = New StreamReader(source)
        Dim writer As StreamWriter = New StreamWriter(dest)
        writer.WriteLine(reader.ReadToEnd())
        writer.Flush()
    End Sub

    Public Overrides Sub ProcessMessage(ByVal message As SoapMessage)
        Select Case message.Stage
            Case SoapMessageStage.BeforeDeserialize
                ' Copy the old stream to the new stream
                ' Set the stream position to 0 to read the incoming SOAP
                CopyStream(oldStream, newStream, True)
                newStream.Position = 0
            Case SoapMessageStage.AfterDeserialize
                ' Retrieve the subscription level of the caller
                Dim level As Integer = EvalSubscriptionLevel(message)

                ' Throw an exception if the caller isn't in the proper subscription level
                If level < RequiredSubscriptionLevel Then
                    Throw New SoapException("Invalid account or insufficient subscription level", _
                        SoapException.ClientFaultCode)
                End If
            Case SoapMessageStage.BeforeSerialize
                ' NOTE: nothing to do here
            Case SoapMessageStage.AfterSerialize
                ' Load the reply into our memory stream
                ' and then copy this stream on the old stream
                newStream.Position = 0
                CopyStream(newStream, oldStream, True)

        End Select
    End Sub

    Private Function EvalSubscriptionLevel(ByVal message As SoapMessage) As Integer
        ' Analyze the content of the AccountInfoHeader header (if found)
        ' Return the subscription level of the user
        Dim header As SoapHeader

        For Each header In message.Headers
            If TypeOf header Is AccountInfoHeader Then
                ' Retrieve the level from the user account info
                Dim accountInfo As AccountInfoHeader = CType(header, AccountInfoHeader)
                Dim level As Integer = AuthenticationFunctions.GetUserSubscriptionLevel(accountInfo.UserName, accountInfo.Password)
                Return level
            End If
        Next header
        ' If you get here, something is wrong with the incoming SOAP
        Return -1
    End Function

End Class
