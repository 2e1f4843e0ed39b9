Public Class uc__tod
    ' Shows the current time of day in the control's ForeColor, kept current by Timer1.

    Private Sub uc__tod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _show()
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        _show()
    End Sub

    Private Sub _show()
        lTime.Text = Now.ToString("h:mm:ss tt")
    End Sub

End Class
