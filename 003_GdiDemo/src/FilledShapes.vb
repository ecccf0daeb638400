' Each menu handler on this form paints a demonstration of GDI+ filled shapes and brushes straight
' onto the form's surface. Every handler follows the same order: pause, let pending messages run,
' get a Graphics from CreateGraphics, clear it to white, fill shapes, then dispose of the brushes,
' paths, regions and Graphics it created. No state is shared between handlers, and each click
' replaces the previous picture. The drawing is not done in a Paint handler, so the form does not
' redraw it after it is covered or resized.
Imports System.Drawing.Drawing2D

Partial Public Class FilledShapes

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub mnuRectangles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRectangles.Click
        ' The short wait and DoEvents let the closed menu's area repaint first, so that repaint
        ' does not wipe the new drawing.
        System.Threading.Thread.Sleep(400)
        Application.DoEvents()
        Dim g As Graphics = Me.CreateGraphics()
        g.Clear(Color.White)
        g.FillRectangle(Brushes.Green, New Rectangle(20, 10, 200, 100))
        g.FillEllipse(Brushes.Blue, 20, 150, 200, 100)
        ' Angles are in degrees, clockwise from the x axis. The first wedge sweeps from -45 to 45,
        ' the right-hand quarter, and the second starts at 45 and sweeps 270, so together they
        ' fill the whole ellipse.
        g.FillPie(Brushes.Red, 320, 150, 200, 100, -45, 90)
        g.FillPie(Brushes.Pink, 320, 150, 200, 100, 45, 270)
        g.Dispose()
    End Sub

    Private Sub mnuPolygons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPolygons.Click
        System.Threading.Thread.Sleep(400)
        Application.DoEvents()
        Dim g As Graphics = Me.CreateGraphics()
        g.Clear(Color.White)
        g.FillPolygon(Brushes.Gray, New Point() {New Point(200, 100), New Point(300, 300), _
            New Point(50, 170), New Point(350, 170), New Point(100, 300)}, FillMode.Alternate)
        g.FillPolygon(Brushes.GreenYellow, New Point() {New Point(600, 100), New Point(700, 300), _
            New Point(450, 170), New Point(750, 170), New Point(500, 300)}, FillMode.Winding)
        g.Dispose()
    End Sub

    Private Sub mnuBrushes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBrushes.Click
        System.Threading.Thread.Sleep(400)
        Application.DoEvents()
        Dim g As Graphics = Me.CreateGraphics()
        g.Clear(Color.White)
        ' Three arguments mean red, green and blue, so the colour is fully opaque.
        Dim myBrush As SolidBrush = New SolidBrush(Color.FromArgb(128, 30, 100))
        g.FillRectangle(myBrush, New Rectangle(10, 10, 200, 100))
        myBrush.Dispose()
        g.Dispose()
    End Sub

    Private Sub mnuHatchBrushes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHatchBrushes.Click
        System.Threading.Thread.Sleep(400)
        Application.DoEvents()
        Dim g As Graphics = Me.CreateGraphics()
        g.Clear(Color.White)
        ' One variable is reused for all six brushes, so each brush is disposed before the
        ' variable is reassigned. The first colour is the hatch lines and the second is the
        ' background, which gives white patterns on blue.
        Dim myHBrush As HatchBrush

        ' Backward Diagonal
        myHBrush = New HatchBrush(HatchStyle.BackwardDiagonal, Color.White, Color.Blue)
        g.FillRectangle(myHBrush, New Rectangle(10, 10, 200, 100))
        myHBrush.Dispose()

        ' Dark Vertical
        myHBrush = New HatchBrush(HatchStyle.DarkVertical, Color.White, Color.Blue)
        g.FillRectangle(myHBrush, New Rectangle(10, 130, 200, 100))
        myHBrush.Dispose()

        ' Horizontal Brick
        myHBrush = New HatchBrush(HatchStyle.HorizontalBrick, Color.White, Color.Blue)
        g.FillRectangle(myHBrush, New Rectangle(10, 250, 200, 100))
        myHBrush.Dispose()

        ' Large Checker Board
        myHBrush = New HatchBrush(HatchStyle.LargeCheckerBoard, Color.White, Color.Blue)
        g.FillRectangle(myHBrush, New Rectangle(310, 10, 200, 100))
        myHBrush.Dispose()

        ' Wave
        myHBrush = New HatchBrush(HatchStyle.Wave, Color.White, Color.Blue)
        g.FillRectangle(myHBrush, New Rectangle(310, 130, 200, 100))
        myHBrush.Dispose()

        ' Sphere
        myHBrush = New HatchBrush(HatchStyle.Sphere, Color.White, Color.Blue)
        g.FillRectangle(myHBrush, New Rectangle(310, 250, 200, 100))
        myHBrush.Dispose()

        g.Dispose()
    End Sub

    Private Sub mnuLinearGradientBrushes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLinearGradientBrushes.Click
        System.Threading.Thread.Sleep(400)
        Application.DoEvents()
        Dim g As Graphics = Me.CreateGraphics()
        g.Clear(Color.White)
        ' The gradient runs from blue at the top-left to black at the bottom-right of the 200 by
        ' 100 rectangle, in form coordinates. The rectangle at x 220 shows the tiled pattern
        ' starting 20 pixels into its next repeat, not at its own corner.
        Dim linGrBrush As LinearGradientBrush = New LinearGradientBrush(New Rectangle(0, 0, 200, 100), Color.Blue, Color.Black, LinearGradientMode.ForwardDiagonal)
        g.FillRectangle(linGrBrush, 0, 0, 200, 100)
        g.FillRectangle(linGrBrush, 220, 0, 200, 100)
        linGrBrush.Dispose()
        g.Dispose()
    End Sub

    Private Sub mnuTextureBrushes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTextureBrushes.Click
        System.Threading.Thread.Sleep(400)
        Application.DoEvents()
        Dim g As Graphics = Me.CreateGraphics()
        g.Clear(Color.White)
        ' Needs PictureBox1 to hold an image. The default wrap tiles the image unchanged, and the
        ' later brushes mirror alternate tiles along Y, X or both. Tiles are anchored to the form
        ' origin, not to each rectangle.
        Dim brTx As TextureBrush = New TextureBrush(PictureBox1.Image)
        g.FillRectangle(brTx, New Rectangle(20, 20, 250, 150))
        brTx.Dispose()
        Dim brTx2 As TextureBrush = New TextureBrush(PictureBox1.Image, WrapMode.TileFlipY)
        g.FillRectangle(brTx2, New Rectangle(300, 20, 250, 150))
        brTx2.Dispose()
        Dim brTx3 As TextureBrush = New TextureBrush(PictureBox1.Image, WrapMode.TileFlipX)
        g.FillRectangle(brTx3, New Rectangle(20, 220, 250, 150))
        brTx3.Dispose()
        Dim brTx4 As TextureBrush = New TextureBrush(PictureBox1.Image, WrapMode.TileFlipXY)
        g.FillRectangle(brTx4, New Rectangle(300, 220, 250, 150))
        brTx4.Dispose()
        g.Dispose()
    End Sub

    Private Sub mnuPathGradientBrushes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPathGradientBrushes.Click
        System.Threading.Thread.Sleep(400)
        Application.DoEvents()
        Dim g As Graphics = Me.CreateGraphics()
        g.Clear(Color.White)
        Dim path As GraphicsPath = New GraphicsPath()
        path.AddEllipse(10, 10, 200, 100)
        Dim pthGrBrush As PathGradientBrush = New PathGradientBrush(path)
        pthGrBrush.CenterColor = Color.Yellow
        ' A single surround colour is used for every boundary point, so the ellipse fades from
        ' yellow at its centre to blue at its edge.
        Dim colors As Color() = New Color() {Color.Blue}
        pthGrBrush.SurroundColors = colors
        g.FillPath(pthGrBrush, path)
        pthGrBrush.Dispose()
        path.Dispose()
        Dim path2 As GraphicsPath = New GraphicsPath()
        path2.AddLines(New Point() {New Point(300, 10), New Point(500, 10), _
            New Point(500, 210), New Point(300, 210)})
        ' Closing the figure joins the last point back to the first, which makes a square from
        ' (300,10) to (500,210).
        path2.CloseFigure()
        Dim pthGrBrush2 As PathGradientBrush = New PathGradientBrush(path2)
        pthGrBrush2.CenterColor = Color.Yellow
        ' This moves the yellow centre from the square's middle (400,110) up and right to
        ' (450,60).
        pthGrBrush2.CenterPoint = New PointF(450.0F, 60.0F)
        ' Colours match the points in the order they were added: blue at (300,10), green at
        ' (500,10), red at (500,210), black at (300,210).
        Dim colors2 As Color() = New Color() {Color.Blue, Color.Green, Color.Red, Color.Black}
        pthGrBrush2.SurroundColors = colors2
        g.FillPath(pthGrBrush2, path2)
        pthGrBrush2.Dispose()
        path2.Dispose()
        g.Dispose()
    End Sub

    Private Sub mnuRegions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegions.Click
        System.Threading.Thread.Sleep(400)
        Application.DoEvents()
        Dim g As Graphics = Me.CreateGraphics()
        g.Clear(Color.White)
        Dim rg As Region = New Region(New Rectangle(20, 20, 300, 300))
        Dim myPath As GraphicsPath = New GraphicsPath()
        myPath.AddEllipse(120, 120, 100, 100)
        ' This removes the 100-pixel circle spanning 120 to 220, and the union puts back a
        ' 40-pixel square centred on the same point, 170.
        rg.Exclude(myPath)
        rg.Union(New Rectangle(150, 150, 40, 40))
        g.FillRegion(Brushes.Aquamarine, rg)
        ' All later drawing is clipped to the region, so only the parts of the circles inside it
        ' appear.
        g.SetClip(rg, CombineMode.Replace)

        Dim myR As Random = New Random()
        Dim x, y As Integer
        Dim myBr As SolidBrush
        ' x and y each take eight values, 10, 50 and so on up to 290, because 330 passes 320. This
        ' gives 64 circles of 30 pixels.
        For x = 10 To 320 Step 40
            For y = 10 To 320 Step 40
                ' The upper bound of Next is exclusive, so each component is 0 to 254, and the
                ' colour is opaque.
                myBr = New SolidBrush(Color.FromArgb(myR.Next(0, 255), myR.Next(0, 255), myR.Next(0, 255)))
                g.FillEllipse(myBr, x, y, 30, 30)
                myBr.Dispose()
            Next y
        Next x

        myPath.Dispose()
        rg.Dispose()
        g.Dispose()
    End Sub

    Private Sub mnuAlphaBlending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAlphaBlending.Click
        System.Threading.Thread.Sleep(400)
        Application.DoEvents()
        Dim g As Graphics = Me.CreateGraphics()
        g.Clear(Color.White)
        g.FillRectangle(Brushes.Green, 20, 20, 200, 200)
        ' Alpha 128 makes red about half transparent over the green square. Alpha 30 on blue is
        ' faint, and each shape blends over the ones drawn before it.
        Dim brz1 As SolidBrush = New SolidBrush(Color.FromArgb(128, 255, 0, 0))
        g.FillEllipse(brz1, 120, 50, 200, 120)
        Dim brz2 As SolidBrush = New SolidBrush(Color.FromArgb(30, 0, 0, 255))
        g.FillRectangle(brz2, 160, 80, 120, 200)
        ' The outline is a half-transparent gray, 5 pixels wide, so the fills show through it.
        Dim myP As Pen = New Pen(Color.FromArgb(128, 128, 128, 128), 5)
        g.DrawEllipse(myP, 100, 100, 200, 200)
        brz1.Dispose()
        brz2.Dispose()
        myP.Dispose()
        g.Dispose()
    End Sub

End Class
