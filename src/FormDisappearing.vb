Public Class FormDisappearing

    ''' <summary>
    ''' Milliseconds between two fading steps.
    ''' </summary>
    Public TimeInterval As Integer = 100
    Public colorselection As Color = Color.LightYellow

    Private Sub FormDisappearing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = colorselection
        Label1.BackColor = colorselection
        Timer1.Interval = TimeInterval
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' 50 steps of 2 percent, so at 100 ms a step the hint fades out in 5 seconds.
        Me.Opacity -= 0.02
        ' The timer goes on until the window is gone: under Mono, Close does nothing while a
        ' modal dialog is open, so the next tick tries again.
        If Me.Opacity <= 0.02 Then Me.Close()
    End Sub
End Class
