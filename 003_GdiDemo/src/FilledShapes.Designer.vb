Partial Public Class FilledShapes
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
    Friend WithEvents mnuAlphaBlending As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRegions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPathGradientBrushes As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTextureBrushes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRectangles As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPolygons As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLinearGradientBrushes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBrushes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHatchBrushes As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FilledShapes))
        Me.mnuPathGradientBrushes = New System.Windows.Forms.MenuItem()
        Me.mnuRectangles = New System.Windows.Forms.MenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.mnuPolygons = New System.Windows.Forms.MenuItem()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuBrushes = New System.Windows.Forms.MenuItem()
        Me.mnuHatchBrushes = New System.Windows.Forms.MenuItem()
        Me.mnuLinearGradientBrushes = New System.Windows.Forms.MenuItem()
        Me.mnuTextureBrushes = New System.Windows.Forms.MenuItem()
        Me.mnuRegions = New System.Windows.Forms.MenuItem()
        Me.mnuAlphaBlending = New System.Windows.Forms.MenuItem()
        Me.SuspendLayout()
        '
        'mnuPathGradientBrushes
        '
        Me.mnuPathGradientBrushes.Index = 6
        Me.mnuPathGradientBrushes.Text = "Path Gradient Brushes"
        '
        'mnuRectangles
        '
        Me.mnuRectangles.Index = 0
        Me.mnuRectangles.Text = "Rectangles, Ellipses, Pie"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Bitmap)
        Me.PictureBox1.Location = New System.Drawing.Point(424, 64)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(144, 56)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'mnuPolygons
        '
        Me.mnuPolygons.Index = 1
        Me.mnuPolygons.Text = "Polygons"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRectangles, Me.mnuPolygons, Me.mnuBrushes, Me.mnuHatchBrushes, Me.mnuLinearGradientBrushes, Me.mnuTextureBrushes, Me.mnuPathGradientBrushes, Me.mnuRegions, Me.mnuAlphaBlending})
        Me.MenuItem1.Text = "Examples"
        '
        'mnuBrushes
        '
        Me.mnuBrushes.Index = 2
        Me.mnuBrushes.Text = "Custom Brushes"
        '
        'mnuHatchBrushes
        '
        Me.mnuHatchBrushes.Index = 3
        Me.mnuHatchBrushes.Text = "Hatch Brushes"
        '
        'mnuLinearGradientBrushes
        '
        Me.mnuLinearGradientBrushes.Index = 4
        Me.mnuLinearGradientBrushes.Text = "Linear Gradient Brushes"
        '
        'mnuTextureBrushes
        '
        Me.mnuTextureBrushes.Index = 5
        Me.mnuTextureBrushes.Text = "Textured Brushes"
        '
        'mnuRegions
        '
        Me.mnuRegions.Index = 7
        Me.mnuRegions.Text = "Regions"
        '
        'mnuAlphaBlending
        '
        Me.mnuAlphaBlending.Index = 8
        Me.mnuAlphaBlending.Text = "Alpha Blending"
        '
        'FilledShapes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(624, 373)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PictureBox1})
        Me.Menu = Me.MainMenu1
        Me.Name = "FilledShapes"
        Me.Text = "Filled Shapes"
        Me.ResumeLayout(False)

    End Sub

End Class
