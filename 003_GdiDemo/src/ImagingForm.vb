Option Explicit On 

Imports System.Threading
Imports System.IO
Imports System.Drawing.Imaging
Imports System.ComponentModel

Partial Public Class Imaging
    Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

    Private Sub mnuLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoad.Click

        With OpenFileDialog1
            .Filter = "Image files|*.bmp;*.jpg;*.jpeg;*.gif;*.png;*.exif;*.tif;*.tiff"
            If .ShowDialog() <> DialogResult.OK Then Exit Sub

            Dim bmp As Bitmap = Bitmap.FromFile(.FileName)

            ' we can create a Graphics object from a bitmap object
            ' for drawing into that bitmap
            Dim gr As Graphics = Graphics.FromImage(bmp)
            ' The red square changes only the bitmap in memory; the file on disk is not written.
            gr.FillRectangle(Brushes.Red, 20, 20, 100, 100)
            gr.Dispose()

            ' display the bitmap on the form's client area
            Dim grfrm As Graphics = Me.CreateGraphics()
            grfrm.DrawImage(bmp, 0, 0)
            bmp.Dispose()
            grfrm.Dispose()
        End With

    End Sub


    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click

        ' create a Graphics object for drawing on the form
        Dim gr As Graphics
        gr = Me.CreateGraphics()
        Dim bmp As Bitmap

        With OpenFileDialog1
            .Title = "Select source image"
            .Filter = "Image files|*.bmp;*.jpg;*.jpeg;*.gif;*.png;*.exif;*.tif;*.tiff"
            If .ShowDialog() <> DialogResult.OK Then gr.Dispose() : Exit Sub

            bmp = New Bitmap(.FileName)
            gr.DrawImage(bmp, 0, 0)
        End With

        ' now we must save the Bitmap object to another file
        With SaveFileDialog1
            Dim extension As String
            .Title = "Select target image and format"
            .Filter = "Bitmap|*.bmp|GIF|*.gif|TIFF|*.tif"
            .OverwritePrompt = True
            If .ShowDialog() = DialogResult.OK Then
                ' Converting to upper case makes the extension check ignore case. A typed name
                ' with any other extension reaches the error message and nothing is saved.
                extension = Path.GetExtension(.FileName).ToUpper
                If extension = ".BMP" Then
                    bmp.Save(.FileName, ImageFormat.Bmp)
                ElseIf extension = ".GIF" Then
                    bmp.Save(.FileName, ImageFormat.Gif)
                ElseIf extension = ".TIF" Then
                    bmp.Save(.FileName, ImageFormat.Tiff)
                Else
                    MessageBox.Show("Unrecognized extension", "Error", _
                         MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If
            End If
        End With

        ' cleanup
        bmp.Dispose()
        gr.Dispose()

    End Sub

    Private Sub mnuClipping_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles mnuClipping.Click

        ' this slows down a bit execution to avoid clearing
        ' the form immediately after clicking on the menu
        Thread.Sleep(400)
        Application.DoEvents()

        Dim gr As Graphics
        gr = Me.CreateGraphics()
        ' Drawing through CreateGraphics is not kept, so the next repaint of the form erases it.
        gr.Clear(Color.White)

        ' load the bitmap from disk
        Dim bmp As Bitmap = New Bitmap("logo.bmp")

        ' draw the left half of the bitmap to the form
        gr.DrawImage(bmp, 20.0F, 20.0F, New RectangleF(0, 0, bmp.Width / 2, bmp.Height), GraphicsUnit.Pixel)

        ' now triple the width and double the height of the bitmap
        Dim target As New RectangleF(20, 120, bmp.Width * 3, bmp.Height * 2)
        ' The bitmap is stretched to fill the rectangle; a 100x50 bitmap becomes 300x100 at
        ' (20,120).
        gr.DrawImage(bmp, target)

        ' finally, draw the top left quadrant of the bitmap
        ' stretched into the target rectangle
        target = New RectangleF(20, 320, bmp.Width * 1.5, bmp.Height)
        Dim source As New RectangleF(0, 0, bmp.Width / 2, bmp.Height / 2)
        ' The 50% by 50% source quadrant is stretched into a target 1.5 times the width and 1
        ' times the height. That is 3x horizontally and 2x vertically, the same scale as the
        ' previous drawing.
        gr.DrawImage(bmp, target, source, GraphicsUnit.Pixel)

        ' release resources
        bmp.Dispose()
        gr.Dispose()

    End Sub

    Private Sub mnuRotate_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles mnuRotate.Click

        ' this slows down a bit execution to avoid clearing
        ' the form immediately after clicking on the menu
        Thread.Sleep(400)
        Application.DoEvents()

        Dim gr As Graphics
        gr = Me.CreateGraphics()
        gr.Clear(Color.White)

        ' load the bitmap from disk
        Dim bmp As Bitmap = New Bitmap("logo.bmp")

        ' now call GraphicEffects to show different effects

        ' 1) flip
        DrawFlipImage(gr, bmp, 100, 20, False, False)
        ' Flipping both ways, as in the fourth call, gives the same result as a 180-degree
        ' rotation.
        DrawFlipImage(gr, bmp, 300, 20, True, False)
        DrawFlipImage(gr, bmp, 100, 120, False, True)
        DrawFlipImage(gr, bmp, 300, 120, True, True)

        '2) rotation
        DrawRotateImage(gr, bmp, 100, 220, 45)
        ' Each image turns clockwise about its upper-left corner at the given position.
        DrawRotateImage(gr, bmp, 300, 220, 90)
        DrawRotateImage(gr, bmp, 500, 220, 135)

        ' 3) skewing
        DrawSkewImage(gr, bmp, 100, 400, -50, 0)
        DrawSkewImage(gr, bmp, 300, 400, 0, 50)
        DrawSkewImage(gr, bmp, 500, 400, -50, 50)

        ' release resources
        bmp.Dispose()
        gr.Dispose()

    End Sub

    Private Sub mnuTransparentBitmaps_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles mnuTransparentBitmaps.Click

        ' this slows down a bit execution to avoid clearing
        ' the form immediately after clicking on the menu
        Thread.Sleep(400)
        Application.DoEvents()

        Dim gr As Graphics
        gr = Me.CreateGraphics()
        gr.Clear(Color.White)

        ' load the bitmap from disk
        Dim bmp As Bitmap = New Bitmap("logo.bmp")

        ' draw a grid to show that we can see through the bitmaps
        Dim gridPen As New Pen(Color.Green, 4)
        Dim x As Single
        ' The lines are 40 pixels apart, starting at the edge of the client area.
        For x = 0 To Me.ClientSize.Width Step 40
            gr.DrawLine(gridPen, x, 0, x, Me.ClientSize.Height)
        Next x
        Dim y As Single
        For y = 0 To Me.ClientSize.Height Step 40
            gr.DrawLine(gridPen, 0, y, Me.ClientSize.Width, y)
        Next y

        ' clone the bitmap and make its background color transparent
        Dim bmp2 As Bitmap = DirectCast(bmp.Clone(), Bitmap)
        ' The clone is changed so that the original bmp can still be drawn with its background
        ' intact below. Every pixel of exactly this color becomes transparent, so the grid shows
        ' through.
        bmp2.MakeTransparent( _
            Color.FromArgb(140, 195, 247))
        gr.DrawImage(bmp2, 20, 20)

        ' solution using the ColorMatrix object
        Dim fact As Single = 0.8

        ' In a 5x5 ColorMatrix, row 3 scales the alpha channel, so 0.8 turns an opaque 255 into
        ' 204. Row 4 is the translation row and its last 1 must stay for the matrix to be valid.
        Dim mtx(0 To 4)() As Single
        mtx(0) = New Single() {1, 0, 0, 0, 0}
        mtx(1) = New Single() {0, 1, 0, 0, 0}
        mtx(2) = New Single() {0, 0, 1, 0, 0}
        mtx(3) = New Single() {0, 0, 0, fact, 0}
        mtx(4) = New Single() {0, 0, 0, 0, 1}

        ' Create color matrix object
        Dim clrMatrix As New ColorMatrix(mtx)

        ' Create image attributes
        Dim imgAttribs As New ImageAttributes()

        ' Set color matrix
        imgAttribs.SetColorMatrix(clrMatrix, ColorMatrixFlag.Default, ColorAdjustType.Bitmap)

        ' now draw the bitmap by using the ColorMatrix object
        Dim destRect As Rectangle _
            = New Rectangle(200, 20, bmp.Width, bmp.Height)
        ' Only this DrawImage overload accepts ImageAttributes, so the source rectangle must be
        ' given explicitly in pixels.
        gr.DrawImage(bmp, destRect, 0, 0, bmp.Width, _
                     bmp.Height, GraphicsUnit.Pixel, imgAttribs)

        ' another way: update the pixel color directly
        ' this is slower and limited to 256 fading steps
        Dim bmp3 As Bitmap = DirectCast(bmp.Clone(), Bitmap)
        ' GetPixel and SetPixel are called once per pixel, which makes this loop slow on large
        ' images.
        For x = 0 To bmp3.Width - 1
            For y = 0 To bmp3.Height - 1
                Dim oldClr As Color = bmp3.GetPixel(x, y)
                Dim newClr As Color = Color.FromArgb( _
                        x * 256 \ bmp3.Width, oldClr)
                bmp3.SetPixel(x, y, newClr)
            Next
        Next
        gr.DrawImage(bmp3, 400, 20)

        ' release resources
        bmp.Dispose()
        bmp2.Dispose()
        bmp3.Dispose()
        gr.Dispose()

    End Sub

    Private Sub mnuIcons_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles mnuIcons.Click

        ' this slows down a bit execution to avoid clearing
        ' the form immediately after clicking on the menu
        Thread.Sleep(400)
        Application.DoEvents()

        Dim gr As Graphics
        gr = Me.CreateGraphics()
        gr.Clear(Color.White)

        ' let's load and draw an icon to position (20,20)
        Dim clockIcon As New Icon("W95MBX01.ICO")
        gr.DrawIcon(clockIcon, 20, 20)

        ' draw the icon scaled four times
        Dim rect As New Rectangle(100, 20, _
                clockIcon.Width * 4, clockIcon.Height * 4)
        ' The icon is drawn stretched to four times its size, so a 32x32 icon fills 128x128.
        gr.DrawIcon(clockIcon, rect)

        ' now convert the icon to a bitmap
        Dim clockBmp As Bitmap = clockIcon.ToBitmap()
        ' Besides the areas already transparent in the icon, every pure red pixel also becomes
        ' transparent.
        clockBmp.MakeTransparent(Color.Red)
        ' and draw it
        gr.DrawImage(clockBmp, 20, 200)

        ' release GDI+ resources
        clockIcon.Dispose()
        clockBmp.Dispose()
        gr.Dispose()

    End Sub

    Private Sub mnuMetafiles_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles mnuMetafiles.Click

        ' this slows down a bit execution to avoid clearing
        ' the form immediately after clicking on the menu
        Thread.Sleep(400)
        Application.DoEvents()

        ' in this example we don't clear the client area of this form
        Dim gr As Graphics
        ' This form's device context is the reference device for the metafile, which takes its
        ' resolution from it.
        gr = Me.CreateGraphics()

        ' create a Metafile object tied to the screen HDC
        Dim mf As New Metafile("sample.emf", gr.GetHdc())

        ' to draw something on a metafile you need yet another
        ' Graphics object
        Dim grmf As Graphics = Graphics.FromImage(mf)
        grmf.DrawLine(System.Drawing.Pens.Blue, 20, 20, 200, 200)
        grmf.DrawRectangle(System.Drawing.Pens.Red, 50, 50, 200, 120)
        grmf.FillEllipse(System.Drawing.Brushes.Green, 70, 20, 200, 120)
        ' draw a string
        Dim fnt As New Font("Arial", 20, FontStyle.Bold Or FontStyle.Italic)
        grmf.DrawString("Test String ", fnt, Brushes.Yellow, 120, 100)
        fnt.Dispose()
        ' release resources
        grmf.Dispose()
        grmf = Nothing
        ' Graphics that record into a metafile must be disposed before the metafile itself, so
        ' that every drawing record is written to sample.emf.
        mf.Dispose()
        mf = Nothing
        gr.ReleaseHdc()
        gr.Dispose()

        MessageBox.Show("The Sample.emf file has been created")

    End Sub

    Private Sub mnuDrawMetafile_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles mnuDrawMetafile.Click

        ' this slows down a bit execution to avoid clearing
        ' the form immediately after clicking on the menu
        Thread.Sleep(400)
        Application.DoEvents()

        Dim gr As Graphics
        gr = Me.CreateGraphics()
        gr.Clear(Color.White)

        ' take for granted that the sample.emf file has already been created
        Dim mf As New Metafile("sample.emf")
        ' The metafile replays its recorded drawing commands, so each copy is drawn at the size it
        ' was recorded with.
        gr.DrawImage(mf, 0, 0)

        ' draw it a second time at another position
        gr.DrawImage(mf, 300, 100)

        ' release resources
        mf.Dispose()
        gr.Dispose()

    End Sub

End Class
