Partial Class DialogInheritedForm
    Inherits WindowsFormsDemo.DialogBaseForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.Container

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents chkUpperCase As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkUpperCase = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Enabled = False
        '
        'lblMessage
        '
        Me.lblMessage.Text = "Type a string without any spaces in it"
        '
        'chkUpperCase
        '
        Me.chkUpperCase.Location = New System.Drawing.Point(56, 96)
        Me.chkUpperCase.Name = "chkUpperCase"
        Me.chkUpperCase.Size = New System.Drawing.Size(208, 16)
        Me.chkUpperCase.TabIndex = 4
        Me.chkUpperCase.Text = "Convert to UpperCase"
        '
        'DialogInheritedForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(512, 149)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtValue, Me.btnCancel, Me.btnOK, Me.lblMessage, Me.chkUpperCase})
        Me.Name = "DialogInheritedForm"
        Me.Text = "DialogInheritedForm"
        Me.ResumeLayout(False)

    End Sub

End Class
