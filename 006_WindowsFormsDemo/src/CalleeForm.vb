Public Class CalleeForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public ReadOnly Property UserName() As String
        Get
            Return txtName.Text
        End Get
    End Property

    Public ReadOnly Property AliasName() As String
        Get
            Return txtAlias.Text
        End Get
    End Property

    ' Setting DialogResult ends a modal form; a modeless one is closed here too.
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
