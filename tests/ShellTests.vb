''' <summary>
''' Checks that menu actions and product choices open web pages by capturing what is printed to
''' standard output while they run and comparing it with the expected address. Printed swaps
''' Console.Out for a StringWriter around the action, and each test runs inside Ui.Run so it starts
''' with fresh forms.
''' </summary>
Public Class ShellTests
    ''' <summary>What the action writes to standard output, where the WScript.Shell stand-in writes what it runs.</summary>
    Shared Function Printed(ByVal action As Action) As String
        Dim saved = Console.Out
        Dim captured As New IO.StringWriter()
        Console.SetOut(captured)
        Try
            action()
        Finally
            ' The original writer is restored in Finally, so an exception from the action doesn't
            ' leave later output captured.
            Console.SetOut(saved)
        End Try
        Return captured.ToString()
    End Function

    <Fact>
    Sub AboutPeldevioOpensTheMakersPage()
        Ui.Run(
            Sub()
                Dim main = ValneTra.My.MyProject.Forms.ValneTra
                Assert.Equal("http://www.peldevio.example/" & Environment.NewLine, Printed(Sub() main.AboutPELDEVIOToolStripMenuItem.PerformClick()))
            End Sub)
    End Sub

    <Fact>
    Sub AnUnsupportedProductOffersTheProductsPage()
        Ui.Run(
            Sub()
                Dim forms = ValneTra.My.MyProject.Forms
                forms.ValneTra.Show()
                forms.ValneTra.ConnectToDatabaseToolStripMenuItem.PerformClick()
                Dim said As List(Of String) = Nothing
                ' Answering clicks Yes on the refusal box, and only then is the products page
                ' printed.
                Dim shown = Printed(Sub() said = Ui.Answering("Yes", Sub() forms.ConnDialog.ProductCombo.SelectedItem = "MySQL 5.1"))
                Assert.StartsWith("Sorry, PELDEVIO VALNETRA does not support MySQL 5.1 yet.", said.Single())
                Assert.Equal("http://www.peldevio.example/productscerberus.shtml" & Environment.NewLine, shown)
                ' The refused product leaves cerb_mssqlver at 0.
                Assert.Equal(0, forms.ValneTra.cerb_mssqlver)
                ' When the answer is No, the refusal box still appears once but nothing is
                ' printed.
                shown = Printed(Sub() said = Ui.Answering("No", Sub() forms.ConnDialog.ProductCombo.SelectedItem = "MySQL 5.0"))
                Assert.Single(said)
                Assert.Equal("", shown)
            End Sub)
    End Sub
End Class
