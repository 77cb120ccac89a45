''' <summary>
''' The start-up splash that Form1.StartSplash runs on its own thread: a blank, borderless window
''' in the middle of the screen (no art ships with it). Its timer counts how long it has been up.
''' </summary>
Public Class SplashForm
    Inherits System.Windows.Forms.Form

    Private WithEvents Timer1 As New System.Windows.Forms.Timer
    Private upMilliseconds As Integer

    Sub New(ByVal updateInterval_ms As Integer)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Timer1.Interval = updateInterval_ms
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        upMilliseconds += Timer1.Interval
    End Sub

    Public Function GetUpMilliseconds() As Integer
        Return upMilliseconds
    End Function
End Class
