Imports System.Drawing.Drawing2D

Public Class Transformations

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub mnuTranslateRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTranslateRotate.Click
        System.Threading.Thread.Sleep(400) ' freeze while menu disappears
        Application.DoEvents()

        ' Drawing outside Paint is erased by the next repaint.
        Dim g As Graphics = CreateGraphics()
        g.Clear(Color.White)

        ' Use millimeters as the unit of measure
        g.PageUnit = GraphicsUnit.Millimeter
        ' with a page scale of one tenth
        g.PageScale = 0.1F

        ' Set up a path
        Dim cPath As New GraphicsPath()
        ' Units are tenths of a millimetre, so this rectangle is 20 mm by 10 mm.
        cPath.AddRectangle(New Rectangle(20, 20, 200, 100))
        cPath.AddEllipse(New Rectangle(30, 30, 180, 80))

        ' Draw the path
        g.DrawPath(Pens.Black, cPath)

        ' Draw it again offset by (30, 200)
        g.TranslateTransform(30, 200)
        g.DrawPath(Pens.Red, cPath)

        ' Reset the current transform 
        g.ResetTransform()

        ' Draw the path rotated 30 degrees
        g.TranslateTransform(400, 0)
        g.RotateTransform(30)
        g.DrawPath(Pens.Green, cPath)

        ' Clear the rotation so it does not reach the scaled copies.
        g.ResetTransform()
        g.TranslateTransform(300, 200)
        Dim i As Integer
        Dim f1 As Single = 1.0
        Dim f2 As Single = 1.0
        ' Draw the path with different scales
        For i = 1 To 6
            ' Scales accumulate: the third pass draws at 1.05*1.1 by 1.1*1.2, about 1.16 by
            ' 1.32, still anchored at (300, 200).
            g.ScaleTransform(f1, f2)
            g.DrawPath(Pens.Blue, cPath)
            f1 = f1 + 0.05
            f2 = f2 + 0.1
        Next i

        cPath.Dispose()
        g.Dispose()

    End Sub
End Class
