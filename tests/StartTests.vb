''' <summary>
''' Runs the program's own startup through My.Application.Run and samples once a second which forms
''' are visible. After three samples it records the status bar text and closes the splash.
''' </summary>
Public Class StartTests
    <Fact>
    Sub SplashHidesItselfAndShowsTheMainForm()
        Ui.Run(
            Sub()
                Dim forms = ValneTra.My.MyProject.Forms
                Dim seen As New List(Of String)
                Dim check As New Timer With {.Interval = 1000}
                AddHandler check.Tick,
                    Sub()
                        seen.Add(String.Join(",", From f In Application.OpenForms.Cast(Of Form)() Where f.Visible Select f.Name))
                        If seen.Count = 3 Then
                            check.Stop()
                            seen.Add(forms.ValneTra.StatusBarState.Text)
                            forms.SplashScreen1.Close()
                        End If
                    End Sub
                check.Start()
                ValneTra.My.MyProject.Application.Run(New String() {})
                ' The second sample is never compared; only the first, the third and the status
                ' text are checked.
                Assert.Equal({"SplashScreen1", "ValneTra", "Not Connected"}, {seen(0), seen(2), seen(3)})
            End Sub)
    End Sub
End Class
