''' <summary>
''' Wires four buttons to four countdown labels, so each click starts only its own label's
''' countdown, passing it a different starting value: 5, 8, 10 or 12.
''' </summary>
Public Class CountdownForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        CountdownLabel1.StartCountdown(5)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        CountdownLabel2.StartCountdown(8)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        CountdownLabel3.StartCountdown(10)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The starting values rise in button order, so the fourth label gets the largest one.
        CountdownLabel4.StartCountdown(12)
    End Sub
End Class
