''' <summary>
''' A Label that counts down by one each second to 0; each label has its own timer.
''' </summary>
Public Class CountdownLabel
    Inherits System.Windows.Forms.Label

    Private WithEvents m_Timer As New Timer
    Private m_Count As Integer

    ' Shows the number at once; a new call restarts the countdown.
    Public Sub StartCountdown(ByVal seconds As Integer)
        m_Timer.Stop()
        m_Count = seconds
        Me.Text = m_Count.ToString()
        m_Timer.Interval = 1000
        m_Timer.Enabled = m_Count > 0
    End Sub

    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
        m_Count -= 1
        Me.Text = m_Count.ToString()
        m_Timer.Enabled = m_Count > 0
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then m_Timer.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
