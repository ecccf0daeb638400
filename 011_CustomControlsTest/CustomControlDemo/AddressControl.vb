''' <summary>
''' A UserControl holding a labelled text box for each line of a postal address.
''' </summary>
Public Class AddressControl
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()
        Dim top As Integer = 8
        For Each caption As String In New String() {"Name", "Street", "City", "State", "Zip"}
            Dim lbl As New Label
            lbl.Text = caption
            lbl.Location = New Point(8, top + 3)
            lbl.Size = New Size(72, 24)
            Dim txt As New TextBox
            txt.Name = "txt" & caption
            txt.Location = New Point(88, top)
            txt.Size = New Size(296, 24)
            txt.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            Me.Controls.AddRange(New Control() {lbl, txt})
            top += 38
        Next
    End Sub

End Class
