Public Class AboutValnetra

    Private Sub AboutValnetra_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TitleLabel.Text = My.Application.Info.Title & " " & My.Application.Info.Version.ToString
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The main form added 2 to windowsopen when it showed this box.
        ValneTra.windowsopen -= 2
        Me.Close()
    End Sub

End Class
