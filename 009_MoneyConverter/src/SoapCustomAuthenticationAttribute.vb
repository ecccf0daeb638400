Imports System.IO
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

''' <summary>
''' Applied to a web method, this attribute makes ASP.NET run SoapCustomAuthentication around that
''' method's calls, and it carries the constructor's level through to that extension.
''' </summary>
<AttributeUsage(AttributeTargets.Method)> _
Public Class SoapCustomAuthenticationAttribute
        Inherits SoapExtensionAttribute

#Region "Declarations"

    ''' <summary>
    ''' Sets the order of this extension relative to other SOAP extensions on the same method; it is
    ''' read and written through the Priority property.
    ''' </summary>
    Private m_Priority As Integer
    Private m_RequiredSubscriptionLevel As Integer

#End Region

    ''' <summary>
    ''' The level given here is what GetInitializer later hands to Initialize; for example,
    ''' &lt;SoapCustomAuthentication(2)&gt; requires a level of 2.
    ''' </summary>
    Public Sub New(ByVal requiredSubscriptionLevel As Integer)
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

    ''' <summary>
    ''' Tells the runtime which SoapExtension type to create for the marked method.
    ''' </summary>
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

''' <summary>
''' Buffers the message streams. After the request is deserialized, it compares the caller's level,
''' taken from the AccountInfoHeader, with the level that the attribute requires.
''' </summary>
Friend Class SoapCustomAuthentication
        Inherits SoapExtension

#Region " Declarations "

    Dim RequiredSubscriptionLevel As Integer
    Private oldStream As Stream
    Private newStream As Stream

#End Region

#Region "Implementing GetInitializer and Initialize"

    Public Overloads Overrides Function GetInitializer(ByVal serviceType As System.Type) As Object
        If serviceType Is GetType(SoapCustomAuthentication) Then
            Return 1
        End If
    End Function

    ''' <summary>
    ''' The value returned here is cached for each method and passed to Initialize on each call.
    ''' </summary>
    Public Overloads Overrides Function GetInitializer(ByVal methodInfo As LogicalMethodInfo, _
         ByVal attribute As SoapExtensionAttribute) As Object
        Dim attr As SoapCustomAuthenticationAttribute = _
            CType(attribute, SoapCustomAuthenticationAttribute)
        Return attr.RequiredSubscriptionLevel 'return the parametr passed to the attribute

    End Function

    Public Overrides Sub Initialize(ByVal initializer As Object)
        RequiredSubscriptionLevel = CInt(initializer)
    End Sub
#End Region

#Region "Overriding ChainStream"
    ''' <summary>
    ''' The runtime reads and writes through the returned MemoryStream. Keeping the original stream
    ''' lets ProcessMessage copy the request in and the response out.
    ''' </summary>
    Public Overrides Function ChainStream(ByVal stream As Stream) As Stream
        oldStream = stream
        ' Insert empty stream.
        newStream = New MemoryStream
        Return newStream
    End Function

#End Region

#Region "Overriding ProcessMessage"
    Public Overrides Sub ProcessMessage(ByVal message As SoapMessage)
        Select Case message.Stage
            ' The request has to be copied into the buffer and rewound before deserialization
            ' reads it; otherwise the deserializer would see an empty stream.
            Case SoapMessageStage.BeforeDeserialize
                CopyStream(oldStream, newStream)
                'Return position to start of stream.
                newStream.Position = 0
            Case SoapMessageStage.AfterDeserialize
                ' Example: with a required level of 2, a header whose user has level 1 gives 1 < 2
                ' and raises a client fault. A request with no AccountInfoHeader yields -1, so it
                ' fails any required level of 0 or more.
                If EvalSubscriptionLevel(message) < RequiredSubscriptionLevel Then
                    Throw New SoapException _
                      ("Invalid account or insufficient subscription level", _
                    SoapException.ClientFaultCode)
                End If
            Case SoapMessageStage.BeforeSerialize
            ' The serialized response sits in the buffer, and rewinding and copying it sends it to
            ' the real output stream.
            Case SoapMessageStage.AfterSerialize
                'Return position to start of stream before copying it back
                newStream.Position = 0
                CopyStream(newStream, oldStream)

        End Select
    End Sub
#End Region

#Region " Helper Functions "

    'Copy stream to modify pre/post services 
    Private Sub CopyStream(ByVal source As Stream, _
      ByVal dest As Stream, Optional ByVal resetSource As Boolean = True)

        ' Reads the whole source as text from its current position and writes it to dest, followed
        ' by a line break.
        Dim reader As StreamReader = New StreamReader(source)
        Dim writer As StreamWriter = New StreamWriter(dest)
        Dim xml As String = reader.ReadToEnd()
        writer.WriteLine(xml)
        writer.Flush()

    End Sub

    'Perform authentication
    Private Function EvalSubscriptionLevel(ByVal message As SoapMessage) As Integer
        Dim h As SoapHeader
        Dim writer As StreamWriter = New StreamWriter(Path.Combine(Path.GetTempPath(), "yyyy.txt"), True)
        writer.WriteLine("headers = " & message.Headers.Count)
        writer.Flush()
        writer.Close()
        Dim account As AccountInfoHeader

        ' The first AccountInfoHeader found decides the level, and any later ones are ignored.
        For Each h In message.Headers
            If TypeOf h Is AccountInfoHeader Then
                account = CType(h, AccountInfoHeader)
                Return GetUserSubscriptionLevel(account.UserName, account.Password)
            End If
        Next

        Return -1
    End Function

#End Region
End Class
