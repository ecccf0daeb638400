Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Math

Friend Module GraphicEffects
    Public Sub DrawFlipImage(ByVal gr As Graphics, ByVal bmp As Bitmap, _
        ByVal x As Single, ByVal y As Single, ByVal flipX As Boolean, _
        ByVal flipY As Boolean)

        ' three temp points
        Dim pt1, pt2, pt3 As PointF
        ' The three points are where the source's upper-left, upper-right and lower-left corners
        ' land; DrawImage infers the fourth corner, so any flip just swaps these destinations.
        pt1.X = x
        pt2.X = x + bmp.Width
        pt3.X = x
        pt1.Y = y
        pt2.Y = y
        pt3.Y = y + bmp.Height
        If flipX Then
            ' exchange point 1 and 2, point 3 gets the X of point 1
            pt1.X = x + bmp.Width
            pt2.X = x
            pt3.X = pt1.X
        End If
        If flipY Then
            ' points 1 and 2 get the Y value of the original point 3,
            ' while point 3 gets the original Y value
            pt1.Y = y + bmp.Height
            pt2.Y = pt1.Y
            pt3.Y = y
        End If
        ' create the array of points
        Dim pts() As Point = {New Point(CInt(pt1.X), CInt(pt1.Y)), _
                    New Point(CInt(pt2.X), CInt(pt2.Y)), _
                    New Point(CInt(pt3.X), CInt(pt3.Y))}
        ' use the overload that supports an affine transformation of the bitmap
        gr.DrawImage(bmp, pts)

    End Sub

    Public Sub DrawRotateImage(ByVal gr As Graphics, ByVal bmp As Bitmap, _
        ByVal x As Single, ByVal y As Single, ByVal angle As Single)

        ' convert angle in radians
        angle = angle / (180 / PI)
        ' rotated version of point 2 and point 3 of original image
        Dim pt2x As Single = x + bmp.Width * Cos(angle)
        ' Screen Y grows downward, so a positive angle turns clockwise. At 90 degrees, cos = 0 and
        ' sin = 1, so point 2 is (x, y + Width) and point 3 is (x - Height, y).
        Dim pt2y As Single = y + bmp.Width * Sin(angle)
        Dim pt3x As Single = x - bmp.Height * Sin(angle)
        Dim pt3y As Single = y + bmp.Height * Cos(angle)
        ' create the array of points
        Dim pts1() As Point = {New Point(CInt(x), CInt(y)), _
                    New Point(CInt(pt2x), CInt(pt2y)), _
                    New Point(CInt(pt3x), CInt(pt3y))}
        ' use the overload that supports an affine transformation of the bitmap
        gr.DrawImage(bmp, pts1)

    End Sub

    Public Sub DrawSkewImage(ByVal gr As Graphics, ByVal bmp As Bitmap, _
        ByVal x As Single, ByVal y As Single, ByVal dx As Single, _
        ByVal dy As Single)

        ' dy moves the upper-right corner vertically, dx moves the
        ' lower-left corner horizontally; the image is drawn into
        ' the resulting parallelogram
        Dim pt1x As Single = x + bmp.Width
        Dim pt1y As Single = y + dy
        ' With dx = -50, the lower-left corner moves 50 pixels left while the top edge stays put,
        ' slanting the image into a parallelogram.
        Dim pt2x As Single = x + dx
        Dim pt2y As Single = y + bmp.Height
        ' create the array of points
        Dim pts2() As Point = {New Point(CInt(x), CInt(y)), _
                    New Point(CInt(pt1x), CInt(pt1y)), _
                    New Point(CInt(pt2x), CInt(pt2y))}
        ' use the overload that supports an affine transformation of the bitmap
        gr.DrawImage(bmp, pts2)

    End Sub

    Public Sub MakeBitmapSemiTransparent(ByVal bmp As Bitmap, _
        ByVal transparency As Single)

    End Sub
End Module
