Imports CustomControlDemo
Public Class ExtenderForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Setting the index here also raises cboRole_SelectedIndexChanged, so the role is cleared on
    ''' load.
    ''' </summary>
    Private Sub ExtenderForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' set the combo to index = 0, so that the form shows only
        ' those controls without a user role
        Me.cboRole.SelectedIndex = 0

    End Sub

    Private Sub cboRole_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRole.SelectedIndexChanged
        ' Index 0 is "(unknown)", so it maps to an empty role instead of its text. Other items
        ' pass their text, which must match the names given to SetUserRole, such as "Manager".
        If Me.cboRole.SelectedIndex = 0 Then
            Me.UserPropExtender1.CurrentUserRole = ""
        Else
            Me.UserPropExtender1.CurrentUserRole = Me.cboRole.Text
        End If
    End Sub
End Class
