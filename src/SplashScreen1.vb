''' <summary>
''' Starts its timer on load; the first tick hides this form, shows and focuses ValneTra, then stops
''' the timer.
''' </summary>
Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Visible = False
        ValneTra.Visible = True
        ValneTra.Focus()
        ' Stopping the timer here keeps the switch from repeating on later ticks.
        Timer1.Enabled = False
    End Sub
End Class
