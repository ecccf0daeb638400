Public Class DialogInheritedForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub txtValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.TextChanged
        ' OK starts disabled in the designer and stays so while the box is empty.
        btnOK.Enabled = (txtValue.Text <> "")
    End Sub

    Private Sub txtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValue.KeyPress
        If Char.IsLower(e.KeyChar) Then
            If chkUpperCase.Checked Then
                ' Make it uppercase and dismiss this keypress
                txtValue.SelectedText = Char.ToUpper(e.KeyChar)
                ' Marking the key handled stops the lower-case letter from also being inserted.
                e.Handled = True
            End If
        End If
    End Sub

    Protected Overrides Sub OnOkClick()
        ' InStr returns 0 when there is no space; only the space character is rejected.
        If InStr(txtValue.Text, " ") = 0 Then
            ' Close the form returning a OK code
            MyBase.OnOkClick()
        Else
            ' Display an error and don't close the form
            MessageBox.Show("Please remove all spaces from this string", _
                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
