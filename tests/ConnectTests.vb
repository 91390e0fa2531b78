Public Class ConnectTests
    <Fact>
    Sub ConnectOpensTheConnectionAndStartsTheRefresh()
        Server.WithState({}, Sub(state) Ui.Run(
            Sub()
                Dim main = ValneTra.My.MyProject.Forms.ValneTra
                Assert.Empty(Server.Connect(Server.Sql2008, "localhost", Server.Password, "3"))
                Assert.Equal(ConnectionState.Open, main.dbcon.State)
                Assert.True(main.RefreshTimer.Enabled)
                Assert.Equal(3, main.refreshrate)
                main.dbcon.Close()
            End Sub))
    End Sub

    <Fact>
    Sub RefreshRateIsClampedToOneToTenMinutesWithAMessage()
        Server.WithState({}, Sub(state) Ui.Run(
            Sub()
                Dim main = ValneTra.My.MyProject.Forms.ValneTra
                Dim said = Server.Connect(Server.Sql2008, "localhost", Server.Password, "25")
                Assert.Equal(10, main.refreshrate)
                Assert.Contains("maximal value", said.Single())
                ' Text that is not a number sets the minimum, 1, with the minimal-value message,
                ' as "25" above the range set the maximum, 10.
                said = Server.Connect(Server.Sql2008, "localhost", Server.Password, "ab")
                Assert.Equal(1, main.refreshrate)
                Assert.Contains("minimal value", said.Single())
                main.dbcon.Close()
            End Sub))
    End Sub

    <Fact>
    Sub RefusedConnectionsShowTheirMessagesAndLeaveNoConnection()
        Server.WithState({}, Sub(state) Ui.Run(
            Sub()
                Dim forms = ValneTra.My.MyProject.Forms
                Assert.Equal({"No valid product has been chosen"}, Server.Connect("Choose a product -->", "localhost", Server.Password))
                Assert.Equal({"Ilegal Hostname or IP address"}, Server.Connect(Server.Sql2008, "", Server.Password))
                Assert.Equal({"Ilegal login credentials"}, Server.Connect(Server.Sql2008, "localhost", ""))
                Dim said = Server.Connect(Server.Sql2008, "localhost", "wrong").Single()
                Assert.StartsWith("ValneTra could not connect to localhost", said)
                Assert.Contains("Login failed for user 'monitor", said)
                Assert.Equal(ConnectionState.Closed, forms.ValneTra.dbcon.State)
                Assert.False(forms.ValneTra.RefreshTimer.Enabled)
                ' Cancel resets the dialog and the chosen product.
                forms.ConnDialog.Cancel_Button.PerformClick()
                Assert.Equal(0, forms.ValneTra.cerb_mssqlver)
                Assert.Equal("", forms.ConnDialog.IP.Text)
            End Sub))
    End Sub
End Class
