' Collects connection settings for the shared ODBC connection on ValneTra, opens it, and starts
' ValneTra's refresh timer. Load fills in defaults. The two combo handlers record the chosen
' product in ValneTra.cerb_mssqlver and the login mode in cerb_auth. OK reads both values to pick
' a driver and a login form for the connection string. Cancel clears the fields and closes the
' dialog, while a successful OK only hides it. Both paths decrement ValneTra.windowsopen.
Option Explicit On
Imports System.Data.Odbc

Public Class ConnDialog

    ''' <summary>
    ''' 1 means Windows (trusted) login and 0 means SQL Server login; AuthCombo_SelectedIndexChanged
    ''' keeps it in step with the combo.
    ''' </summary>
    Dim cerb_auth As Integer


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' An OdbcConnection's ConnectionString cannot be changed while it is open, so any earlier
        ' connection is closed first.
        If ValneTra.dbcon.State <> ConnectionState.Closed Then
            ValneTra.dbcon.Close()
            ValneTra.StatusBarState.Text = "Not Connected"
        End If
        If ValneTra.cerb_mssqlver <> 0 Then
            If IP.TextLength > 0 Then
                ' Credentials pass if AuthCombo is at index 1, or if both the user name and the
                ' password are non-empty.
                If (AuthCombo.SelectedIndex = 1 Or (UserName.TextLength > 0 And Password.TextLength > 0)) Then

                    If ValneTra.cerb_mssqlver = 1 Then
                        If cerb_auth = 1 Then
                            ValneTra.dbcon.ConnectionString = "Driver={SQL Native Client};Server=" & Braced(IP.Text) & ";Database=master; Trusted_Connection=yes;"
                        Else
                            ValneTra.dbcon.ConnectionString = "Driver={SQL Native Client};Server=" & Braced(IP.Text) & ";Database=master; Uid=" & Braced(UserName.Text) & ";Pwd=" & Braced(Password.Text) & ";"
                        End If
                    ElseIf ValneTra.cerb_mssqlver = 2 Then
                        If cerb_auth = 1 Then
                            ValneTra.dbcon.ConnectionString = "Driver={SQL Server Native Client 10.0};Server=" & Braced(IP.Text) & ";Database=master; Trusted_Connection=yes;"
                        Else
                            ValneTra.dbcon.ConnectionString = "Driver={SQL Server Native Client 10.0};Server=" & Braced(IP.Text) & ";Database=master; Uid=" & Braced(UserName.Text) & ";Pwd=" & Braced(Password.Text) & ";"
                        End If
                    End If
                Else
                    MsgBox("Ilegal login credentials", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            Else
                MsgBox("Ilegal Hostname or IP address", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Else
            MsgBox("No valid product has been chosen", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Try
            ' If opening fails, the sub exits before the timer starts and before windowsopen is
            ' decremented, so the user can correct the entries and press OK again.
            ValneTra.dbcon.Open()
        Catch localex As OdbcException
            MsgBox("ValneTra could not connect to " & IP.Text & vbCrLf + vbCrLf + localex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try

        ' Val reads only a leading number, so text that is not numeric gives 0 and takes the
        ' minimum branch.
        If Val(Refreshrate.Text) >= 1 Then
            If Val(Refreshrate.Text) < 10 Then
                ValneTra.refreshrate = Val(Refreshrate.Text)
            Else
                MsgBox("Refresh rate exceeds the maximal value, it will be set to 10 Mintues", MsgBoxStyle.Information)
            End If
        Else
            MsgBox("Refresh rate exceeds the minimal value or not numeric, it will be set to 1 Mintues", MsgBoxStyle.Information)
        End If

        ' The stored value is always clamped to 1..10, whichever message was shown; for example
        ' "15" gives Min(15,10)=10, "0.5" gives Max(1,0.5)=1, and "4" stays 4.
        ValneTra.refreshrate = Math.Max(1, Math.Min(Val(Refreshrate.Text), 10))
        ' Resetting countdown makes the new interval count from zero.
        ValneTra.countdown = 0
        ValneTra.RefreshTimer.Start()

        ValneTra.windowsopen -= 1

        ' Hidden, not closed (which disposes it): each refresh tick reads the host from IP.
        Me.Hide()

    End Sub

    ''' <summary>
    ''' A typed connection-string value in braces, with } doubled, so that a ; or = in it stays
    ''' part of the value.
    ''' </summary>
    Private Function Braced(ByVal value As String) As String
        ' For example, a}b becomes {a}}b}.
        Return "{" & value.Replace("}", "}}") & "}"
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' Clearing the product makes a later OK refuse to connect until a product is chosen again;
        ' 2 is the default refresh rate.
        ValneTra.cerb_mssqlver = 0
        IP.Text = ""
        UserName.Text = ""
        Password.Text = ""
        Refreshrate.Text = "2"
        ValneTra.windowsopen -= 1
        Me.Close()
    End Sub

    Private Sub ProductCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductCombo.SelectedIndexChanged
        ' These patterns contain no wildcard characters, so each Like compares the whole text.
        If ProductCombo.Text Like "Microsoft SQL Server 2005" Then
            ValneTra.cerb_mssqlver = 1
        ElseIf ProductCombo.Text Like "Microsoft SQL Server 2008" Then
            ValneTra.cerb_mssqlver = 2
        ElseIf ProductCombo.Text Like "Choose a product -->" Or ProductCombo.Text Like "" Then
            ValneTra.cerb_mssqlver = 0
        Else
            ' Any other product text is treated as unsupported, so OK will refuse it.
            ValneTra.cerb_mssqlver = 0
            Call AskToLearnMore()

        End If
    End Sub

    Sub AskToLearnMore()
        Dim msg As String
        Dim answer As Integer
        Dim objShell

        ' Run on a URL opens it with the system's default handler.
        objShell = CreateObject("Wscript.Shell")
        msg = "Sorry, PELDEVIO VALNETRA does not support " & ProductCombo.Text & " yet." & vbCrLf & "For the complete solution please try PELDEVIO CERBERUS™" & vbCrLf & "Would you like to know more?"
        answer = MsgBox(msg, MsgBoxStyle.YesNo)
        If answer = MsgBoxResult.Yes Then
            objShell.Run("http://www.peldevio.example/productscerberus.shtml")
        End If
    End Sub

    Private Sub ConnDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This value is only a starting point, because setting AuthCombo's index below raises its
        ' change handler, which recomputes cerb_auth from the item text.
        cerb_auth = 1
        ValneTra.cerb_mssqlver = 0
        IP.Text = "localhost"
        UserName.Text = ""
        Password.Text = ""
        Password.Enabled = False
        UserName.Enabled = False
        AuthCombo.SelectedIndex = 1
        ' Setting the index raises ProductCombo_SelectedIndexChanged, which sets cerb_mssqlver
        ' from the first item's text.
        ProductCombo.SelectedIndex = 0
    End Sub

    Private Sub AuthCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AuthCombo.SelectedIndexChanged
        If AuthCombo.Text Like "SQL Server Authentication" Then
            cerb_auth = 0
            Password.Enabled = True
            UserName.Enabled = True
        Else
            cerb_auth = 1
            Password.Enabled = False
            UserName.Enabled = False
        End If
    End Sub

End Class
