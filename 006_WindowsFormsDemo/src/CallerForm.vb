' Shows four ways of opening a second window from button clicks: a modeless CalleeForm, an owned
' CalleeForm, a modal CalleeForm and a MessageBox. The modeless and owned paths attach
' CalleeForm_Closing, which writes the closing form's caption, UserName and AliasName into
' lblMessage. The modal and message-box paths instead read their result right after the blocking
' call returns.
Imports System.ComponentModel
Public Class CallerForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnShowModeless_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowModeless.Click
        ShowTheModelessForm()
    End Sub

    Private Sub btnShowOwned_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowOwned.Click
        ShowTheOwnedForm()
    End Sub

    Private Sub btnMessageBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMessageBox.Click
        ShowTheMessageBox()
    End Sub

    Private Sub btnShowModal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowModal.Click
        ShowTheModalForm()
    End Sub

    Public Sub ShowTheModelessForm()
        Dim frm As New CalleeForm
        ' The handler is attached because Show returns at once, so the closing event is the only
        ' point where this form learns the callee's values.
        AddHandler frm.Closing, _
                New CancelEventHandler(AddressOf CalleeForm_Closing)
        frm.Show()
    End Sub

    Private Sub CalleeForm_Closing(ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs)

        Dim frm As CalleeForm = DirectCast(sender, CalleeForm)
        lblMessage.Text = frm.Text & " is closing" & vbCrLf
        lblMessage.Text += "  Name = " & frm.UserName & vbCrLf & _
                            "  Alias = " & frm.AliasName
    End Sub

    Public Sub ShowTheOwnedForm()
        Dim frm As New CalleeForm
        ' Count the number of owned forms
        Static n As Integer
        n += 1
        frm.Text = "Callee Form #" & n
        ' Create the new form as an owned form
        AddOwnedForm(frm)
        AddHandler frm.Closing, _
                New CancelEventHandler(AddressOf CalleeForm_Closing)
        ' Show this form and all the owned forms.
        frm.Show()
    End Sub

    Public Sub ShowTheModalForm()
        Dim frm As New CalleeForm
        If frm.ShowDialog() = DialogResult.OK Then
            lblMessage.Text = "Name = " & frm.UserName & vbCrLf & _
                                "Alias = " & frm.AliasName
        Else
            lblMessage.Text = "The end user canceled the action"
        End If
        ' A form shown with ShowDialog is only hidden when it closes, so it is disposed explicitly
        ' once its values have been read.
        frm.Dispose()

    End Sub

    Public Sub ShowTheMessageBox()
        Dim result As DialogResult
        result = MessageBox.Show("File not found", _
            "A MessageBox example", MessageBoxButtons.AbortRetryIgnore, _
            MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, _
            MessageBoxOptions.DefaultDesktopOnly)
        lblMessage.Text = "The user pressed " & result.ToString
    End Sub

End Class
