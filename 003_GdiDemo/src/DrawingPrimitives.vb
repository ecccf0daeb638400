Imports System.Drawing.Drawing2D

Partial Public Class DrawingPrimitives

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub mnuLines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLines.Click
        System.Threading.Thread.Sleep(400)
        Application.DoEvents()
        Dim g As Graphics = Me.CreateGraphics()
        g.Clear(Color.White)
        g.DrawLine(Pens.Black, 20, 20, 300, 20)
        ' A pen sets the width and the dash style.
        Dim myPen As Pen = New Pen(Color.Red, 5)
        g.DrawLine(myPen, 20, 60, 300, 60)
        myPen.DashStyle = DashStyle.Dash
        g.DrawLine(myPen, 20, 100, 300, 100)
        myPen.DashStyle = DashStyle.Solid
        myPen.Width = 12
        g.DrawLine(myPen, 40, 150, 280, 150)
        myPen.Dispose()
        g.Dispose()
    End Sub

    Private Sub mnuRectangles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRectangles.Click
        System.Threading.Thread.Sleep(400)
        Application.DoEvents()
        Dim g As Graphics = Me.CreateGraphics()
        g.Clear(Color.White)
        Dim myPen As Pen = New Pen(Color.Green, 3)
        g.DrawRectangle(myPen, New Rectangle(20, 10, 200, 100))
        g.DrawEllipse(Pens.Blue, 20, 150, 200, 100)
        ' An arc is the outline of a pie without its two radii; angles as in FillPie.
        g.DrawArc(Pens.Red, 320, 10, 200, 100, -45, 90)
        g.DrawPie(Pens.Red, 320, 150, 200, 100, -45, 90)
        myPen.Dispose()
        g.Dispose()
    End Sub

    Private Sub mnuPolygons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPolygons.Click
        System.Threading.Thread.Sleep(400)
        Application.DoEvents()
        Dim g As Graphics = Me.CreateGraphics()
        g.Clear(Color.White)
        Dim pts As Point() = New Point() {New Point(20, 100), New Point(100, 20), _
            New Point(180, 100), New Point(140, 180), New Point(60, 180)}
        ' DrawPolygon closes the figure, DrawCurve passes a smooth line through the same points.
        g.DrawPolygon(Pens.Gray, pts)
        g.DrawCurve(Pens.Blue, pts)
        g.DrawClosedCurve(Pens.Green, New Point() {New Point(220, 100), New Point(300, 20), _
            New Point(380, 100), New Point(300, 180)})
        ' A Bézier curve starts and ends at the first and fourth points; the two middle ones only
        ' pull the curve toward them.
        g.DrawBezier(Pens.Red, New Point(420, 180), New Point(450, 20), New Point(550, 20), New Point(600, 180))
        g.Dispose()
    End Sub

End Class
