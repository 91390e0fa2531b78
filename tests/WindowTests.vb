''' <summary>
''' Checks window handling on the main form: the About box and the windowsopen counter, hiding to
''' the tray on minimize, toggling the windows by double-clicking the tray icon, and answering No to
''' the exit question. Ui.Pump between the steps lets the forms handle their messages and timers
''' before any state is read.
''' </summary>
Public Class WindowTests
    <Fact>
    Sub AboutBoxOpensFromTheMenuAndOkClosesIt()
        Ui.Run(
            Sub()
                Dim forms = ValneTra.My.MyProject.Forms
                Dim main = forms.ValneTra
                main.Show()
                main.AboutVALNETRAToolStripMenuItem.PerformClick()
                Dim about = forms.AboutValnetra
                Ui.Pump(200)
                Assert.True(about.Visible)
                Assert.Equal(2, main.windowsopen)
                about.OK_Button.PerformClick()
                Ui.Pump(200)
                Assert.False(about.Visible)
                Assert.Equal(0, main.windowsopen)
            End Sub)
    End Sub

    <Fact>
    Sub MinimizingHidesToTheTrayAndDoubleClickTogglesTheOpenWindows()
        Ui.Run(
            Sub()
                Dim forms = ValneTra.My.MyProject.Forms
                Dim main = forms.ValneTra
                ' The handler is private, so it is found by reflection and then invoked with the
                ' tray icon as sender and a left-button double click.
                Dim doubleClick = GetType(ValneTra.ValneTra).GetMethod("NotifyIcon_MouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                ' Joins the visibility of the three forms into one string; for example, "True
                ' False True" means the main form and connect dialog are shown but the About box
                ' is not.
                Dim shown = Function() main.Visible & " " & forms.AboutValnetra.Visible & " " & forms.ConnDialog.Visible
                main.Show()
                Ui.Pump(200)
                main.AboutVALNETRAToolStripMenuItem.PerformClick()
                main.ConnectToDatabaseToolStripMenuItem.PerformClick()
                Ui.Pump(200)
                main.WindowState = FormWindowState.Minimized
                ' The longer pump gives the minimize handling time to hide all three forms.
                Ui.Pump(500)
                Assert.Equal("False False False", shown())
                doubleClick.Invoke(main, {main.NotifyIcon, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
                Ui.Pump(500)
                Assert.Equal("True True True", shown())
                ' A second double click hides the forms again, which shows that the handler
                ' toggles them.
                doubleClick.Invoke(main, {main.NotifyIcon, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
                Ui.Pump(500)
                Assert.Equal("False False False", shown())
            End Sub)
    End Sub

    ' Only No can be tested: answered Yes, the program ends its process (and the test run) with End.
    <Fact>
    Sub AnsweringNoToTheExitQuestionKeepsTheProgramRunning()
        Ui.Run(
            Sub()
                Dim main = ValneTra.My.MyProject.Forms.ValneTra
                main.Show()
                ' No is clicked on every box the two steps raise. Two boxes are expected, and the
                ' second asks "Are you sure".
                Dim said = Ui.Answering("No", Sub()
                                                  main.ExitToolStripMenuItem.PerformClick()
                                                  main.Close()
            End Sub)
                   Ui.Pump(200)
                   Assert.Equal(2, said.Count)
                   Assert.StartsWith("Are you sure", said(1))
                   Assert.True(main.Visible)
               End Sub)
    End Sub
End Class
