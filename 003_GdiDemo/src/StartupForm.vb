''' <summary>
''' Starts the program with this form as the main window, so closing it ends the application, and
''' its five buttons each open a new copy of one demo window, shown without blocking so several can
''' be open at once.
''' </summary>
Public Class StartupForm

    ''' <summary>
    ''' Windows Forms needs the UI thread to run in a single-threaded apartment.
    ''' </summary>
    <STAThread()> _
    Shared Sub Main()
        Application.Run(New StartupForm())
    End Sub

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A new form is created on every click, so repeated clicks open more copies.
        Dim dpfm As New DrawingPrimitives()
        dpfm.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim fsfm As New FilledShapes()
        fsfm.Show()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim imgfm As New Imaging()
        imgfm.Show()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim tpfm As New Typography()
        tpfm.Show()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim tfm As New Transformations()
        tfm.Show()
    End Sub
End Class
