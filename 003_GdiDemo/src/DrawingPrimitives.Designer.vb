Partial Public Class DrawingPrimitives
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
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLines As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRectangles As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPolygons As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuLines = New System.Windows.Forms.MenuItem()
        Me.mnuRectangles = New System.Windows.Forms.MenuItem()
        Me.mnuPolygons = New System.Windows.Forms.MenuItem()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLines, Me.mnuRectangles, Me.mnuPolygons})
        Me.MenuItem1.Text = "Examples"
        '
        'mnuLines
        '
        Me.mnuLines.Index = 0
        Me.mnuLines.Text = "Lines"
        '
        'mnuRectangles
        '
        Me.mnuRectangles.Index = 1
        Me.mnuRectangles.Text = "Rectangles, Ellipses, Arcs, Pie"
        '
        'mnuPolygons
        '
        Me.mnuPolygons.Index = 2
        Me.mnuPolygons.Text = "Polygons, Curves, Bézier"
        '
        'DrawingPrimitives
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(624, 373)
        Me.Menu = Me.MainMenu1
        Me.Name = "DrawingPrimitives"
        Me.Text = "Graphic Primitives"
        Me.ResumeLayout(False)

    End Sub

End Class
