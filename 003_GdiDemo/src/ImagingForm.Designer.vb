Partial Public Class Imaging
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
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.mnuClipping = New System.Windows.Forms.MenuItem
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
		Me.mnuLoad = New System.Windows.Forms.MenuItem
		Me.MainMenu1 = New System.Windows.Forms.MainMenu
		Me.MenuItem1 = New System.Windows.Forms.MenuItem
		Me.mnuSave = New System.Windows.Forms.MenuItem
		Me.mnuRotate = New System.Windows.Forms.MenuItem
		Me.mnuTransparentBitmaps = New System.Windows.Forms.MenuItem
		Me.mnuIcons = New System.Windows.Forms.MenuItem
		Me.mnuMetafiles = New System.Windows.Forms.MenuItem
		Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
		Me.mnuDrawMetafile = New System.Windows.Forms.MenuItem
		'
		'mnuClipping
		'
		Me.mnuClipping.Index = 2
		Me.mnuClipping.Text = "Clipping and scaling"
		'
		'mnuLoad
		'
		Me.mnuLoad.Index = 0
		Me.mnuLoad.Text = "Load from file"
		'
		'MainMenu1
		'
		Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 0
		Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLoad, Me.mnuSave, Me.mnuClipping, Me.mnuRotate, Me.mnuTransparentBitmaps, Me.mnuIcons, Me.mnuMetafiles, Me.mnuDrawMetafile})
		Me.MenuItem1.Text = "Examples"
		'
		'mnuSave
		'
		Me.mnuSave.Index = 1
		Me.mnuSave.Text = "Save to File"
		'
		'mnuRotate
		'
		Me.mnuRotate.Index = 3
		Me.mnuRotate.Text = "Mirror, Rotate, and Skew"
		'
		'mnuTransparentBitmaps
		'
		Me.mnuTransparentBitmaps.Index = 4
		Me.mnuTransparentBitmaps.Text = "Semi-transparent bitmaps"
		'
		'mnuIcons
		'
		Me.mnuIcons.Index = 5
		Me.mnuIcons.Text = "Icons"
		'
		'mnuMetafiles
		'
		Me.mnuMetafiles.Index = 6
		Me.mnuMetafiles.Text = "Create Metafile"
		'
		'SaveFileDialog1
		'
		Me.SaveFileDialog1.FileName = "doc1"
		'
		'mnuDrawMetafile
		'
		Me.mnuDrawMetafile.Index = 7
		Me.mnuDrawMetafile.Text = "Draw Metafile"
		'
		'Imaging
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
		Me.ClientSize = New System.Drawing.Size(664, 365)
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Menu = Me.MainMenu1
		Me.Name = "Imaging"
		Me.Text = "Imaging"

	End Sub

    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLoad As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuClipping As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRotate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTransparentBitmaps As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIcons As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDrawMetafile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMetafiles As System.Windows.Forms.MenuItem

End Class
