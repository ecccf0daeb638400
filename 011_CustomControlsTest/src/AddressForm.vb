#Region " Imports "

Imports CustomControlDemo

#End Region

''' <summary>
''' Hosts a single AddressControl; its layout and font are set in the designer file.
''' </summary>
Public Class AddressForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
