Partial Class Typography
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEnumerateFonts As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAntialiasing As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFontStyles As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTextureBrush As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAlignedText As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVerticalText As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTabStops As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mnuFontStyles = New System.Windows.Forms.MenuItem
        Me.mnuTabStops = New System.Windows.Forms.MenuItem
        Me.mnuVerticalText = New System.Windows.Forms.MenuItem
        Me.mnuEnumerateFonts = New System.Windows.Forms.MenuItem
        Me.mnuTextureBrush = New System.Windows.Forms.MenuItem
        Me.mnuAlignedText = New System.Windows.Forms.MenuItem
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuAntialiasing = New System.Windows.Forms.MenuItem
        '
        'mnuFontStyles
        '
        Me.mnuFontStyles.Index = 1
        Me.mnuFontStyles.Text = "Font styles"
        '
        'mnuTabStops
        '
        Me.mnuTabStops.Index = 5
        Me.mnuTabStops.Text = "Tab Stops"
        '
        'mnuVerticalText
        '
        Me.mnuVerticalText.Index = 4
        Me.mnuVerticalText.Text = "Vertical Text"
        '
        'mnuEnumerateFonts
        '
        Me.mnuEnumerateFonts.Index = 0
        Me.mnuEnumerateFonts.Text = "Enumerate Font Families"
        '
        'mnuTextureBrush
        '
        Me.mnuTextureBrush.Index = 2
        Me.mnuTextureBrush.Text = "Textured Brushes"
        '
        'mnuAlignedText
        '
        Me.mnuAlignedText.Index = 3
        Me.mnuAlignedText.Text = "Aligned Text"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEnumerateFonts, Me.mnuFontStyles, Me.mnuTextureBrush, Me.mnuAlignedText, Me.mnuVerticalText, Me.mnuTabStops, Me.mnuAntialiasing})
        Me.MenuItem1.Text = "Examples"
        '
        'mnuAntialiasing
        '
        Me.mnuAntialiasing.Index = 6
        Me.mnuAntialiasing.Text = "Anti-aliasing"
        '
        'Typography
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(680, 353)
        Me.Menu = Me.MainMenu1
        Me.Name = "Typography"
        Me.Text = "Typography"

    End Sub

#End Region

End Class
