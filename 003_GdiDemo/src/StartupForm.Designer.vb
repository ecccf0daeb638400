Partial Class StartupForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.Container

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(16, 272)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(136, 48)
        Me.Button4.TabIndex = 0
        Me.Button4.Text = "Fonts"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(136, 48)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Graphic Primitives"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(16, 80)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(136, 48)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "Filled Shapes"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(16, 208)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(136, 48)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "Imaging"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(16, 152)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(136, 48)
        Me.Button5.TabIndex = 0
        Me.Button5.Text = "Transformation"
        '
        'StartupForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(160, 333)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button5, Me.Button4, Me.Button3, Me.Button2, Me.Button1})
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "StartupForm"
        Me.Text = "StartupForm"
        Me.ResumeLayout(False)

    End Sub
End Class
