Imports System.Threading
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D

Partial Public Class Typography

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub mnuEnumerateFonts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEnumerateFonts.Click
        Application.DoEvents()
        ' create a Graphics object and clear the form
        Dim g As Graphics = CreateGraphics()
        ' Output drawn through CreateGraphics is not kept by the form. The next repaint, such as
        ' after a resize or uncovering, erases it.
        g.Clear(Color.White)
        ' retrieve the array of FontFamily objects
        Dim installedFonts As New Drawing.Text.InstalledFontCollection
        Dim fontFamilies() As FontFamily = installedFonts.Families
        ' for convenience, put all family names in a single string
        Dim message As String
        Dim fontFamily As FontFamily
        For Each fontFamily In fontFamilies
            ' In Visual Basic a Nothing string compares equal to "", so no separator is added
            ' before the first family name.
            If message <> "" Then message = message & ", "
            message = message & fontFamily.Name
        Next
        ' create a Font object (use the Dispose method when done)
        Dim arialFont As New Font("Arial", 10, FontStyle.Regular)
        ' print the string inside the usable area of this form
        g.DrawString(message, arialFont, Brushes.Black, New RectangleF(0, 0, _
            Me.ClientRectangle.Width, Me.ClientRectangle.Height))
        ' release all resources
        arialFont.Dispose()
        g.Dispose()
    End Sub

    Private Sub mnuFontStyles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFontStyles.Click
        ' create a Graphics object and clear the form
        Thread.Sleep(500)
        Application.DoEvents()
        Dim g As Graphics = CreateGraphics()
        g.Clear(Color.White)

        ' you need four Font objects (use the Dispose method when done)
        Dim arialFont12 As New Font("Arial", 12, GraphicsUnit.Pixel)
        Dim arialBoldFont As New Font("Arial", 14, FontStyle.Bold)
        Dim arialItalicAndUnderlineFont As New Font("Arial", 16, _
            FontStyle.Italic Or FontStyle.Underline)
        ' At 96 DPI, 10 millimeters is about 37.8 pixels.
        Dim arialInMillimetersFont As New Font("Arial", 10, _
            FontStyle.Regular, GraphicsUnit.Millimeter)

        ' to create a Font object from an existing FontFamily object, use
        ' the class constructor
        Dim courierFontFamily As New FontFamily("Courier New")
        Dim courierFont As New Font(courierFontFamily, 18, FontStyle.Italic)

        ' print the string with the given font
        g.DrawString("Arial 12 Regular", arialFont12, Brushes.Black, 20, 20)
        g.DrawString("Arial 14 Bold", arialBoldFont, Brushes.Black, 20, 60)
        g.DrawString("Arial 16 Italic & Underline", arialItalicAndUnderlineFont, _
            Brushes.Black, 20, 100)
        g.DrawString("Arial 10 millimeters", arialInMillimetersFont, Brushes.Black, _
            20, 140)
        g.DrawString("Courier 18 Italic", courierFont, Brushes.Black, New _
            PointF(20, 200))

        Dim yPos As Integer
        yPos = 250
        g.DrawString("Arial 12 Regular", arialFont12, Brushes.Black, 20, yPos)
        ' adjust yPos according to the height of the string we've just printed
        yPos = CInt(yPos + arialFont12.GetHeight(g))
        g.DrawString("Arial 14 Bold", arialBoldFont, Brushes.Black, 20, yPos)
        yPos = CInt(yPos + arialBoldFont.GetHeight(g))
        g.DrawString("Arial 16 Italic & Underline", arialItalicAndUnderlineFont, _
            Brushes.Black, 20, yPos)
        yPos = CInt(yPos + arialItalicAndUnderlineFont.GetHeight(g))
        g.DrawString("Arial 10 millimeters", arialInMillimetersFont, Brushes.Black, _
            20, yPos)
        yPos = CInt(yPos + arialInMillimetersFont.GetHeight(g))
        g.DrawString("Courier 18 Italic", courierFont, Brushes.Black, _
            New PointF(20, yPos))
        yPos = CInt(yPos + courierFont.GetHeight(g))

        ' release all resources
        arialFont12.Dispose()
        arialBoldFont.Dispose()
        arialItalicAndUnderlineFont.Dispose()
        arialInMillimetersFont.Dispose()
        courierFont.Dispose()
        courierFontFamily.Dispose()
        g.Dispose()

        ' *** The GetHeight method takes an optional DPI parameter that defaults to 
        '     the resolution of the current graphic device. This value is the same 
        '     for both the font object and the Graphics object, i.e. font.GetHeight() = 
        '     font.GetHeight(g.DpiY). (Actually, Font.GetHeight() is equivalent to passing the 
        '     Graphics.DpiY value only if the font's unit isn't Millimeter.) 
        '     If you are using a metafile for drawing, the GetHeight() value should be
        '     computed with font.GetHeight(m.DpiY), where m is the metafile graphic object.
        '******************************************************************************
    End Sub

    Private Sub mnuTextureBrush_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTextureBrush.Click
        ' create a Graphics object and clear the form
        Thread.Sleep(500)
        Application.DoEvents()
        Dim g As Graphics = CreateGraphics()
        g.Clear(Color.White)

        ' create a TextureBrush object
        Dim img As Image = Image.FromFile("greenstone.bmp")
        Dim tb As New TextureBrush(img)
        ' create a font
        Dim f As New Font("Arial", 50, FontStyle.Bold, GraphicsUnit.Millimeter)

        ' print some test with the given brush and font
        g.DrawString("Textured", f, tb, 20, 20)
        g.DrawString("Text", f, tb, 20, 200)

        ' release all resources
        f.Dispose()
        tb.Dispose()
        img.Dispose()
        g.Dispose()
    End Sub

    Private Sub mnuAlignedText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAlignedText.Click
        ' create a Graphics object and clear the form
        Thread.Sleep(500)
        Application.DoEvents()
        Dim g As Graphics = CreateGraphics()
        g.Clear(Color.White)

        'Create a string variable
        Dim str As String = _
            "This is a long string whose purpose is to show how you can " & _
            "format a message inside a rectangle."
        ' create a Font object
        Dim defFont As New Font("Arial", 12)

        ' the string will be aligned to the form's upper-left corner
        g.DrawString(str, defFont, Brushes.Black, New RectangleF(20, 20, 140, 160))
        ' draw the rectangle that marks the drawing area
        g.DrawRectangle(Pens.Red, 20, 20, 140, 160)

        ' this StringFormat object allows you to align text horizontally
        Dim format1 As New StringFormat
        format1.Alignment = StringAlignment.Far
        g.DrawString(str, defFont, Brushes.Black, New RectangleF(220, 20, 140, 160), format1)
        g.DrawRectangle(Pens.Red, 220, 20, 140, 160)

        ' The same format object is reused. Alignment changes from Far to Center, and
        ' LineAlignment, which was Near until now, also becomes Center. Only the third box centers
        ' text vertically.
        format1.Alignment = StringAlignment.Center
        format1.LineAlignment = StringAlignment.Center
        g.DrawString(str, defFont, Brushes.Black, New RectangleF(420, 20, 140, 160), format1)
        g.DrawRectangle(Pens.Red, 420, 20, 140, 160)

        ' release all resources
        defFont.Dispose()
        g.Dispose()
    End Sub

    Private Sub mnuVerticalText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuVerticalText.Click
        ' create a Graphics object and clear the form
        Thread.Sleep(500)
        Application.DoEvents()
        Dim g As Graphics = CreateGraphics()
        g.Clear(Color.White)

        'Create a string variable
        Dim str As String = "A vertical string"
        ' create  a Font object
        Dim defFont As New Font("Arial", 12)
        ' this StringFormat object aligns text vertically
        Dim vertFormat As New StringFormat
        ' With DirectionVertical the text runs top to bottom.
        vertFormat.FormatFlags = StringFormatFlags.DirectionVertical
        ' print the string inside the usable area
        g.DrawString(str, defFont, Brushes.Black, New RectangleF(20, 20, _
            Me.ClientSize.Width - 20, Me.ClientSize.Height - 20), vertFormat)

        ' release all resources
        defFont.Dispose()
        g.Dispose()
    End Sub

    Private Sub mnuTabStops_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTabStops.Click
        ' create a Graphics object and clear the form
        Thread.Sleep(500)
        Application.DoEvents()
        Dim g As Graphics = CreateGraphics()
        g.Clear(Color.White)

        ' create a string that contains some tabstops
        Dim tab As Char = ControlChars.Tab
        Dim newline As String = ControlChars.CrLf
        ' The leading tab pushes the header labels into the same columns as the cells below,
        ' leaving the first column for row labels.
        Dim message As String = tab & "Column 1" & tab & "Column 2" & tab & _
            "Column 3" & newline & "Row 1" & tab & "Cell (1,1)" & tab & _
            "Cell (1,2)" & tab & "Cell (1,3)" & newline & "Row 2" & tab & _
            "Cell (2,1)" & tab & "Cell (2,2)" & tab & "Cell (2,3)" & newline

        ' create a Font object and a StringFormat object
        Dim arialFont As New Font("Arial", 12)
        Dim format1 As New StringFormat
        ' create an array of interesting tab stops
        Dim tabs() As Single = {80, 140, 200}
        ' SetTabStops takes the offset before the first stop, then each value as the distance from
        ' the previous stop. So with 0 and {80, 140, 200}, stops fall 80, 220 and 420 units from
        ' the layout origin. Tabs past the last stop repeat the last interval.
        format1.SetTabStops(0, tabs)

        ' print test and release resources
        g.DrawString(message, arialFont, Brushes.Black, 20, 20, format1)
        arialFont.Dispose()
        g.Dispose()
    End Sub

    Private Sub mnuAntialiasing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAntialiasing.Click
        ' create a Graphics object and clear the form
        Thread.Sleep(500)
        Application.DoEvents()
        Dim g As Graphics = Me.CreateGraphics()
        g.Clear(Color.White)

        ' draw two ellipses with and without antialiasing
        g.DrawEllipse(Pens.Black, 20, 20, 100, 60)
        ' SmoothingMode affects only shapes drawn after it is set, so the first ellipse stays
        ' aliased.
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.DrawEllipse(Pens.Black, 140, 20, 100, 60)

        ' this font will be used throughout the code
        Dim arial14 As New Font("Arial", 14)

        ' draw two strings with and without text antialiasing
        g.DrawString("Regular Text", arial14, Brushes.Black, 20, 200)
        ' TextRenderingHint is separate from SmoothingMode, so "Regular Text" was drawn with the
        ' default hint even though shapes are already smoothed.
        g.TextRenderingHint = TextRenderingHint.AntiAlias
        g.DrawString("Standard Anti-aliasing", arial14, Brushes.Black, 20, 260)
        g.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        g.DrawString("ClearType Anti-aliasing", arial14, Brushes.Black, 20, 320)

        ' release all resources
        arial14.Dispose()
        g.Dispose()
    End Sub

End Class
