''' <summary>
''' Base dialog that exposes its text box through InputValue and routes the OK and Cancel clicks
''' through overridable methods. Setting DialogResult closes a form shown with ShowDialog, so a
''' subclass can keep the dialog open.
''' </summary>
Public Class DialogBaseForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property InputValue() As String
        Get
            Return txtValue.Text
        End Get
        Set(ByVal Value As String)
            txtValue.Text = Value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        OnOkClick()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        OnCancelClick()
    End Sub

    ''' <summary>
    ''' An override that does not call this leaves DialogResult unset, and the dialog stays open.
    ''' </summary>
    Protected Overridable Sub OnOkClick()
        Me.DialogResult = DialogResult.OK
    End Sub

    Protected Overridable Sub OnCancelClick()
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
