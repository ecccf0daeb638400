' Each test opens a window through StartupForm's button, picks Examples menu items by caption and
' reads back from the screen what the handler drew into the window.
Public Class GdiDemoTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new test-class instance for each test, so every test gets a fresh StartupForm
    ''' and a fresh dialog state.
    ''' </summary>
    Private ReadOnly start As New GdiDemo.StartupForm()
    ''' <summary>
    ''' Text for the file-name boxes, taken one item per answered dialog in the order the dialogs
    ''' appear.
    ''' </summary>
    Private ReadOnly answers As New Queue(Of String)
    ''' <summary>
    ''' Each answered dialog's caption and the values of its non-public string fields, so tests can
    ''' check message texts.
    ''' </summary>
    Private ReadOnly seen As New List(Of String)
    ''' <summary>
    ''' The dialog being timed, and the number of ticks since it was first seen.
    ''' </summary>
    Private dialog As Form, ticks As Integer
    Private WithEvents dialogTimer As New Timer With {.Interval = 200}
    ''' <summary>
    ''' The colour the Imaging tests expect where logo.bmp's picture shows.
    ''' </summary>
    Private ReadOnly logo As Integer = Color.FromArgb(140, 195, 247).ToArgb()
    Private ReadOnly white As Integer = Color.White.ToArgb()

    Public Sub New()
        ' Makes the relative names logo.bmp and sample.emf resolve beside the test assembly.
        Environment.CurrentDirectory = IO.Path.GetDirectoryName(GetType(GdiDemoTests).Assembly.Location)
        start.Show()
        dialogTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        dialogTimer.Dispose()
        ' Copies the list first, because disposing a form removes it from OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
    End Sub

    ' Answers a modal dialog after a second (Mono's file dialog deadlocks if closed while making
    ' thumbnails): types the next answer into a file name box, presses Open/Save/OK.
    Private Sub dialogTimer_Tick(sender As Object, e As EventArgs) Handles dialogTimer.Tick
        ' Takes the newest open form. Only visible forms whose type comes from the Windows Forms
        ' assembly itself count, which leaves out the demo's own windows.
        Dim d As Form = Application.OpenForms(Application.OpenForms.Count - 1)
        If d.GetType().Assembly IsNot GetType(Form).Assembly OrElse Not d.Visible Then Return
        ' A new dialog restarts the count, so it gets its full wait.
        If d IsNot dialog Then dialog = d : ticks = 0
        ticks += 1
        ' Acts only on the fifth tick, about one second at 200 ms. Later ticks return here, so
        ' each dialog is answered once.
        If ticks <> 5 Then Return
        seen.Add(d.Text)
        seen.AddRange(d.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Select(Function(x) TryCast(x.GetValue(d), String)))
        For Each c As Control In d.Controls
            ' Only a plain ComboBox with the editable DropDown style takes the answer. Dequeue
            ' throws if no answer is queued.
            If c.GetType() Is GetType(ComboBox) AndAlso DirectCast(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = answers.Dequeue()
        Next
        For Each c As Control In d.Controls
            If {"OK", "Open", "Save"}.Contains(c.Text) AndAlso TypeOf c Is Button Then DirectCast(c, Button).PerformClick()
        Next
    End Sub

    Private Function Open(button As String) As Form
        ' Clicks the start form's button by caption and takes the newest open form as the window
        ' it opened.
        DirectCast(start.Controls.Cast(Of Control)().First(Function(c) c.Text = button), Button).PerformClick()
        Dim f As Form = Application.OpenForms(Application.OpenForms.Count - 1)
        f.Location = Point.Empty ' new windows cascade; keep each on screen
        Dim until As Date = Now.AddSeconds(20)
        Do ' until the window is painted
            Application.DoEvents()
        Loop Until Now > until OrElse (f.Visible AndAlso Px(Shot(f), 2, 2) = f.BackColor.ToArgb())
        Return f
    End Function

    Private Function Run(f As Form, item As String) As Bitmap
        ' Picks the item by caption from the first top-level menu. PerformClick runs the handler
        ' before the screenshot is taken.
        f.Menu.MenuItems(0).MenuItems.Cast(Of MenuItem)().First(Function(m) m.Text = item).PerformClick()
        Return Shot(f)
    End Function

    Private Shared Function Shot(f As Form) As Bitmap
        Dim b As New Bitmap(f.ClientSize.Width, f.ClientSize.Height)
        Using g As Graphics = Graphics.FromImage(b)
            ' Copies the client area from the screen, so the bitmap holds what is actually visible
            ' there.
            g.CopyFromScreen(f.PointToScreen(Point.Empty), Point.Empty, b.Size)
        End Using
        Return b
    End Function

    Private Shared Function Px(b As Bitmap, x As Integer, y As Integer) As Integer
        Return b.GetPixel(x, y).ToArgb()
    End Function

    Private Shared Function Rgb(r As Integer, g As Integer, b As Integer) As Integer
        Return Color.FromArgb(r, g, b).ToArgb()
    End Function

    Private Shared Function Has(b As Bitmap, area As Rectangle, test As Func(Of Color, Boolean)) As Boolean
        ' Right and Bottom are exclusive. The scan returns at the first pixel that passes the
        ' test.
        For x As Integer = area.Left To area.Right - 1
            For y As Integer = area.Top To area.Bottom - 1
                If test(b.GetPixel(x, y)) Then Return True
            Next
        Next
        Return False
    End Function

    Private Shared Function Has(b As Bitmap, c As Color) As Boolean
        ' Needs an exact ARGB match, so blended edge pixels do not count.
        Return Has(b, New Rectangle(Point.Empty, b.Size), Function(p) p.ToArgb() = c.ToArgb())
    End Function

    <Fact>
    Public Sub GraphicPrimitivesDrawsOutlines()
        Dim f As Form = Open("Graphic Primitives")
        Dim b As Bitmap = Run(f, "Lines")
        Assert.True(Has(b, Color.Black) And Has(b, Color.Red))
        b = Run(f, "Polygons, Curves, Bézier")
        ' The black of Lines must be gone, which shows the drawing was cleared. The Gray check at
        ' 434 does the same for Polygons.
        Assert.True(Has(b, Color.Gray) And Has(b, Color.Blue) And Has(b, Color.Green) And Not Has(b, Color.Black))
        b = Run(f, "Rectangles, Ellipses, Arcs, Pie")
        Assert.True(Has(b, Color.Green) And Has(b, Color.Blue) And Has(b, Color.Red) And Not Has(b, Color.Gray))
    End Sub

    ' As the user does: a click on Examples, then on its first item; the drawing stays whole where
    ' the dropdown was.
    <Fact>
    Public Sub MenuChoiceLeavesTheWholeDrawing()
        Dim f As Form = Open("Filled Shapes")
        Dim o As Point = f.PointToScreen(Point.Empty)
        ' xdotool clicks the menu bar (20 px in and half a menu height above the client area),
        ' waits a second, then clicks the first dropdown item at client point (40,10).
        Process.Start("xdotool", String.Format("mousemove {0} {1} click 1 sleep 1 mousemove {2} {3} click 1",
            o.X + 20, o.Y - SystemInformation.MenuHeight \ 2, o.X + 40, o.Y + 10))
        Dim until As Date = Now.AddSeconds(5)
        Do
            Application.DoEvents()
        Loop Until Now > until
        Dim b As Bitmap = Shot(f)
        ' The same two points as the first Filled Shapes check, so the shapes under the closed
        ' dropdown must be intact.
        Assert.Equal({Rgb(0, 128, 0), Color.Blue.ToArgb()}, {Px(b, 120, 60), Px(b, 120, 200)})
    End Sub

    <Fact>
    Public Sub FilledShapesNineExamples()
        Dim f As Form = Open("Filled Shapes")
        Dim b As Bitmap = Run(f, "Rectangles, Ellipses, Pie")
        Assert.Equal({Rgb(0, 128, 0), Color.Blue.ToArgb(), Color.Red.ToArgb(), Color.Pink.ToArgb()}, {Px(b, 120, 60), Px(b, 120, 200), Px(b, 500, 200), Px(b, 330, 200)})
        b = Run(f, "Polygons") ' Alternate leaves the star's inner pentagon empty, Winding fills it
        Assert.Equal({Color.Gray.ToArgb(), white, Color.GreenYellow.ToArgb()}, {Px(b, 200, 115), Px(b, 200, 205), Px(b, 600, 205)})
        Assert.Equal(Rgb(128, 30, 100), Px(Run(f, "Custom Brushes"), 100, 50))
        Assert.True(Has(Run(f, "Hatch Brushes"), Color.Blue))
        b = Run(f, "Linear Gradient Brushes")
        ' The gradient has to run from strong blue at the top left to little blue at (195,95).
        Assert.True(b.GetPixel(5, 5).B > 200 AndAlso b.GetPixel(195, 95).B < 60)
        Assert.Equal(Rgb(190, 150, 90), Px(Run(f, "Textured Brushes"), 30, 30)) ' the image in FilledShapes.resx
        b = Run(f, "Path Gradient Brushes")
        Assert.True(b.GetPixel(110, 60).B < 60 AndAlso b.GetPixel(450, 60).B < 60 AndAlso b.GetPixel(15, 60).B > 150)
        b = Run(f, "Regions") ' square, round hole, no circles in the hole
        Assert.Equal({Color.Aquamarine.ToArgb(), white}, {Px(b, 45, 45), Px(b, 130, 170)})
        b = Run(f, "Alpha Blending") ' half-transparent red over green
        Assert.Equal(Rgb(0, 128, 0), Px(b, 60, 60))
        ' Half-transparent red over green 128 gives about 255/2 = 127 red and 128/2 = 64 green, so
        ' the ranges allow for rounding.
        Assert.InRange(b.GetPixel(150, 110).R, 120, 135)
        Assert.InRange(b.GetPixel(150, 110).G, 55, 70)
    End Sub

    <Fact>
    Public Sub TransformationTranslatesRotatesScales()
        ' libgdiplus ignores PageScale, so the paths come out ten times too large and only the
        ' first, black one falls inside the window
        Assert.True(Has(Run(Open("Transformation"), "Translate and Rotate"), Color.Black))
    End Sub

    <Fact>
    Public Sub ImagingLoadDrawsPictureWithRedSquare()
        ' The answer for the Open dialog this menu item shows.
        answers.Enqueue(IO.Path.GetFullPath("logo.bmp"))
        Dim b As Bitmap = Run(Open("Imaging"), "Load from file")
        Assert.Equal({logo, Color.Red.ToArgb()}, {Px(b, 10, 10), Px(b, 50, 30)})
    End Sub

    <Fact>
    Public Sub ImagingSaveWritesBmpGifTifOnly()
        Dim f As Form = Open("Imaging")
        Dim dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        For Each ext As String In {"bmp", "gif", "tif", "png"}
            answers.Enqueue(IO.Path.GetFullPath("logo.bmp"))
            ' Each save uses two dialogs: one to open logo.bmp and one to name the copy.
            answers.Enqueue(IO.Path.Combine(dir, "copy." & ext))
            Run(f, "Save to File")
        Next
        Dim formats = {Drawing.Imaging.ImageFormat.Bmp, Drawing.Imaging.ImageFormat.Gif, Drawing.Imaging.ImageFormat.Tiff}
        ' Reads the three copies back and compares their RawFormat Guids with Bmp, Gif and Tiff.
        Assert.Equal(formats.Select(Function(x) x.Guid), {"bmp", "gif", "tif"}.Select(Function(x) Image.FromFile(dir & "/copy." & x).RawFormat.Guid))
        ' The .png copy must not be written, and an "Error" message must have appeared.
        Assert.False(IO.File.Exists(dir & "/copy.png"))
        Assert.Contains("Error", seen)
    End Sub

    <Fact>
    Public Sub ImagingClipsAndScales()
        Dim b As Bitmap = Run(Open("Imaging"), "Clipping and scaling")
        Assert.Equal({logo, white, logo, logo}, {Px(b, 30, 30), Px(b, 80, 30), Px(b, 300, 200), Px(b, 160, 340)})
    End Sub

    <Fact>
    Public Sub ImagingMirrorsRotatesSkews()
        Dim b As Bitmap = Run(Open("Imaging"), "Mirror, Rotate, and Skew")
        Assert.Equal({logo, logo, white}, {Px(b, 150, 40), Px(b, 280, 270), Px(b, 320, 270)})
    End Sub

    <Fact>
    Public Sub ImagingSemiTransparentBitmaps()
        Dim b As Bitmap = Run(Open("Imaging"), "Semi-transparent bitmaps")
        Assert.NotEqual(logo, Px(b, 30, 30)) ' background colour made transparent
        Assert.NotEqual(white, Px(b, 250, 30)) ' the ColorMatrix copy
        Assert.Equal(logo, Px(b, 495, 30))
    End Sub

    <Fact>
    Public Sub ImagingIcons()
        Dim b As Bitmap = Run(Open("Imaging"), "Icons")
        Dim icon As Integer = Rgb(255, 200, 0)
        Assert.Equal({icon, icon, icon, white}, {Px(b, 30, 30), Px(b, 220, 140), Px(b, 30, 210), Px(b, 60, 210)})
    End Sub

    <Fact>
    Public Sub ImagingCreateMetafile()
        IO.File.Delete("sample.emf")
        Run(Open("Imaging"), "Create Metafile")
        Assert.Contains("The Sample.emf file has been created", seen)
        Assert.True(IO.File.Exists("sample.emf")) ' libgdiplus records nothing into it
    End Sub

    <Fact>
    Public Sub ImagingDrawMetafileTwice()
        ' an EMF holding one red rectangle 100 x 50: header, brush, select, polygon, end
        Dim recs As Integer() = {1, 88, 0, 0, 99, 49, 0, 0, 2646, 1323, &H464D4520, &H10000, 188, 5, 2, 0, 0, 0, 1024, 768, 271, 203,
            39, 24, 1, 0, &HFF, 0, 37, 12, 1, 86, 44, 0, 0, 100, 50, 4, 0, 100, 3276900, 3276800, 14, 20, 0, 16, 20}
        Using w As New IO.BinaryWriter(IO.File.Create("sample.emf"))
            ' Each Integer is written as four little-endian bytes, in array order.
            Array.ForEach(recs, AddressOf w.Write)
        End Using
        Dim b As Bitmap = Run(Open("Imaging"), "Draw Metafile")
        Assert.Equal({Color.Red.ToArgb(), white, Color.Red.ToArgb()}, {Px(b, 30, 20), Px(b, 230, 20), Px(b, 330, 120)})
    End Sub

    <Fact>
    Public Sub FontsEnumerateFamilies()
        Assert.True(Has(Run(Open("Fonts"), "Enumerate Font Families"), Color.Black))
    End Sub

    <Fact>
    Public Sub FontsStyles()
        Dim b As Bitmap = Run(Open("Fonts"), "Font styles")
        ' A red level below 100 counts as a dark text pixel.
        Assert.True(Has(b, New Rectangle(20, 20, 100, 15), Function(p) p.R < 100) And Has(b, New Rectangle(20, 250, 100, 15), Function(p) p.R < 100))
    End Sub

    <Fact>
    Public Sub FontsTexturedText()
        Assert.True(Has(Run(Open("Fonts"), "Textured Brushes"), Color.FromArgb(70, 130, 80)))
    End Sub

    <Fact>
    Public Sub FontsAlignedText()
        Dim b As Bitmap = Run(Open("Fonts"), "Aligned Text")
        Assert.Equal({Color.Red.ToArgb(), Color.Red.ToArgb()}, {Px(b, 20, 100), Px(b, 420, 100)})
        Assert.True(Has(b, New Rectangle(22, 22, 20, 20), Function(p) p.R < 100)) ' near, top
        Assert.False(Has(b, New Rectangle(422, 22, 130, 20), Function(p) p.R < 100)) ' centred vertically
    End Sub

    <Fact>
    Public Sub FontsVerticalText()
        Dim b As Bitmap = Run(Open("Fonts"), "Vertical Text")
        ' All text must fall inside the strip from x 15 to 45.
        Assert.True(Has(b, New Rectangle(15, 0, 30, b.Height), Function(p) p.R < 100))
        Assert.False(Has(b, New Rectangle(60, 0, 300, b.Height), Function(p) p.R < 100))
    End Sub

    <Fact>
    Public Sub FontsTabStops()
        Dim b As Bitmap = Run(Open("Fonts"), "Tab Stops") ' columns at 100, 240, 440
        Assert.True(Has(b, New Rectangle(440, 20, 60, 60), Function(p) p.R < 100))
        ' No ink may fall just before the tab stop at 440.
        Assert.False(Has(b, New Rectangle(400, 20, 35, 60), Function(p) p.R < 100))
    End Sub

    <Fact>
    Public Sub FontsAntialiasing()
        Dim b As Bitmap = Run(Open("Fonts"), "Anti-aliasing")
        ' Mid greys come only from anti-aliasing. The first sample must have none and the second
        ' must have some.
        Dim gray As Func(Of Color, Boolean) = Function(p) p.R > 30 AndAlso p.R < 220
        Assert.False(Has(b, New Rectangle(15, 15, 110, 70), gray))
        Assert.True(Has(b, New Rectangle(135, 15, 110, 70), gray))
    End Sub

End Class
