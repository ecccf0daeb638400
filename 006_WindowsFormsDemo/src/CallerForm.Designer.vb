Partial Class CallerForm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnShowModeless As System.Windows.Forms.Button
    Friend WithEvents btnShowModal As System.Windows.Forms.Button
    Friend WithEvents btnMessageBox As System.Windows.Forms.Button
    Friend WithEvents btnShowOwned As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnMessageBox = New System.Windows.Forms.Button
        Me.btnShowModal = New System.Windows.Forms.Button
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btnShowOwned = New System.Windows.Forms.Button
        Me.btnShowModeless = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnMessageBox
        '
        Me.btnMessageBox.Location = New System.Drawing.Point(32, 120)
        Me.btnMessageBox.Name = "btnMessageBox"
        Me.btnMessageBox.Size = New System.Drawing.Size(280, 40)
        Me.btnMessageBox.TabIndex = 0
        Me.btnMessageBox.Text = "Show Message Box"
        '
        'btnShowModal
        '
        Me.btnShowModal.Location = New System.Drawing.Point(32, 168)
        Me.btnShowModal.Name = "btnShowModal"
        Me.btnShowModal.Size = New System.Drawing.Size(280, 40)
        Me.btnShowModal.TabIndex = 0
        Me.btnShowModal.Text = "Show Modal Form"
        '
        'lblMessage
        '
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(32, 232)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(280, 56)
        Me.lblMessage.TabIndex = 1
        '
        'btnShowOwned
        '
        Me.btnShowOwned.Location = New System.Drawing.Point(32, 72)
        Me.btnShowOwned.Name = "btnShowOwned"
        Me.btnShowOwned.Size = New System.Drawing.Size(280, 40)
        Me.btnShowOwned.TabIndex = 0
        Me.btnShowOwned.Text = "Show Modeless Owned Form"
        '
        'btnShowModeless
        '
        Me.btnShowModeless.Location = New System.Drawing.Point(32, 24)
        Me.btnShowModeless.Name = "btnShowModeless"
        Me.btnShowModeless.Size = New System.Drawing.Size(280, 40)
        Me.btnShowModeless.TabIndex = 0
        Me.btnShowModeless.Text = "Show Modeless Form"
        '
        'CallerForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(344, 309)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnShowOwned, Me.btnMessageBox, Me.btnShowModal, Me.lblMessage, Me.btnShowModeless})
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "CallerForm"
        Me.Text = "CallerForm"
        Me.ResumeLayout(False)

    End Sub

End Class
