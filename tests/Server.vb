''' <summary>The SQL Server stand-in on a state of the test's own, and the connect dialog filled as a user fills it.</summary>
Module Server
    Public Const User = "monitor"
    Public Const Password = "Secret#1"
    Public Const Sql2008 = "Microsoft SQL Server 2008"

    Sub WithState(ByVal lines As String(), ByVal body As Action(Of String))
        Dim path = IO.Path.GetTempFileName()
        Save(path, lines)
        Dim listener = Stubs.SqlServerStandIn.Start(path)
        Try
            body(path)
        Finally
            listener.Stop()
            IO.File.Delete(path)
        End Try
    End Sub

    ''' <summary>Writes the state, with the test's login; the stand-in reads it for each statement.</summary>
    Sub Save(ByVal path As String, ByVal lines As String())
        IO.File.WriteAllLines(path, {"login" & vbTab & User & vbTab & Password}.Concat(lines.Select(Function(l) l.Replace("|", vbTab))))
    End Sub

    ''' <summary>Opens ConnDialog from the main form's File menu, fills it, presses Connect and returns the messages shown.</summary>
    Function Connect(ByVal product As String, ByVal host As String, ByVal password As String, Optional ByVal rate As String = "2") As List(Of String)
        Dim forms = ValneTra.My.MyProject.Forms
        forms.ValneTra.Show()
        forms.ValneTra.ConnectToDatabaseToolStripMenuItem.PerformClick()
        Dim dialog = forms.ConnDialog
        dialog.ProductCombo.SelectedItem = product
        dialog.IP.Text = host
        dialog.AuthCombo.SelectedItem = "SQL Server Authentication"
        dialog.UserName.Text = User
        dialog.Password.Text = password
        dialog.Refreshrate.Text = rate
        Return Ui.Answering("OK", Sub() dialog.OK_Button.PerformClick())
    End Function
End Module
