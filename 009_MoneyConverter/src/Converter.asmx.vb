Imports System.Web.Services

<WebService(Namespace := "http://services.example/",
      Description:="A web service for converting currencies")> _
Public Class Converter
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

    <WebMethod(Description:="Convert from Euro to Dollar currency")> _
    Public Function EuroToDollar(ByVal amount As Decimal) As Decimal
        'Amount in Dollars = Amount in Euros x Conversion Rate
        Return amount * GetEuroToDollarConversionRate()
    End Function

    <WebMethod(Description:="Convert from Dollar to Euro currency")> _
    Public Function DollarToEuro(ByVal amount As Decimal) As Decimal
        ' Amount in Euros = Amount in Dollars ÷ Conversion Rate
        Return amount / GetEuroToDollarConversionRate()
    End Function

    Private Function GetEuroToDollarConversionRate() As Decimal
        Return 0.9D
    End Function

End Class
