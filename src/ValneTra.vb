' Monitors a SQL Server instance over ODBC, filling progress bars, labels and two grids, and hides
' to the system tray. RefreshTimer_Tick counts ticks down in countdown and, when it runs out,
' calls CerbDrawPage, which runs each draw method in turn. Each method sets dbcmd.CommandText and
' reads one or two values through the shared dbReader, or fills a new DataSet through adapter, so
' a reader must be closed before the next query runs. Every query is skipped unless cerb_mssqlver
' is 1 or 2. windowsopen records which dialogs were opened so a double click on the tray icon can
' bring them back.
Imports System.Data.Odbc
Public Class ValneTra
    ''' <summary>
    ''' Minutes between refreshes; RefreshTimer_Tick multiplies it by 60 to reload countdown.
    ''' </summary>
    Public refreshrate As Short
    ''' <summary>
    ''' Gates every draw method: only 1 or 2 lets the queries run, and ValneTra_Load sets it to 0.
    ''' </summary>
    Public cerb_mssqlver As Short
    ''' <summary>
    ''' Ticks left before the next redraw; the status bar reports it as seconds.
    ''' </summary>
    Public countdown As Integer
    Public windowsopen As Short
    Private dbReader As OdbcDataReader                     'we use this to read data from the server
    Private adapter As OdbcDataAdapter
    Private ds As DataSet
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal Sender As System.Object, _
                ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' MsgBox returns the button as an Integer, compared with MsgBoxResult.Yes; any other
        ' answer leaves the program running.
        Dim result As Integer = MsgBox("Are you sure you you want to exit" & ControlChars.CrLf & _
                                   "PELDEVIO Valnetra?", MsgBoxStyle.YesNo)
        If result = MsgBoxResult.Yes Then
            If dbcon.State <> ConnectionState.Closed Then
                dbcon.Close()
            End If
            NotifyIcon.Visible = False
            End
        End If
    End Sub

    Private Sub AboutVALNETRAToolStripMenuItem_Click(ByVal Sender As System.Object, _
                ByVal e As System.EventArgs) Handles AboutVALNETRAToolStripMenuItem.Click
        ' windowsopen works as a sum: ConnDialog adds 1 and AboutValnetra adds 2, once while open.
        ' NotifyIcon_MouseDoubleClick reads 1, 2 and 3 to decide which windows to show again.
        If Not AboutValnetra.Visible Then windowsopen = windowsopen + 2
        AboutValnetra.Visible = True
    End Sub

    Private Sub ConnectToDatabaseToolStripMenuItem_Click(ByVal Sender As System.Object, _
                ByVal e As System.EventArgs) Handles ConnectToDatabaseToolStripMenuItem.Click
        If Not ConnDialog.Visible Then windowsopen = windowsopen + 1
        ConnDialog.Visible = True
        ConnDialog.Focus()
    End Sub
    ''' <summary>
    ''' Runs the seven panels in a fixed order over the one dbcmd and dbcon; each method traps its
    ''' own errors, so one failing query does not stop the panels after it.
    ''' </summary>
    Public Sub CerbDrawPage()
        drawCPU()
        drawRAM()
        drawCacheHit()
        drawLogHit()
        DrawIndexSearchFullScan()
        drawTopSQL()
        drawActiveSess()
    End Sub

    Public Sub drawCPU()
        If cerb_mssqlver = 1 Or cerb_mssqlver = 2 Then
            ' Takes one SchedulerMonitorEvent record from the ring buffer: column 0 is SQL
            ' Server's own CPU share and column 1 is 100 minus the idle share, the total CPU in
            ' use.
            dbcmd.CommandText = "SELECT top 1 record.value('(./Record/SchedulerMonitorEvent/SystemHealth/" & _
            "ProcessUtilization)[1]', 'int') AS [SQLProcessUtilization]," & _
            " 100 - record.value('(./Record/SchedulerMonitorEvent/SystemHealth/SystemIdle)[1]', 'int') " & _
            "as [CPU USAGE] FROM (SELECT [timestamp], CONVERT(xml, record) AS [record] FROM sys.dm_os_ring_buffers WHERE ring_bu" & _
            "ffer_type = N'RING_BUFFER_SCHEDULER_MONITOR' AND record LIKE '%<SystemHealth>%') as rec"
            Try
                dbReader = dbcmd.ExecuteReader
                If dbReader.HasRows Then
                    dbReader.Read()
                    SQLCPU.Enabled = True
                    ' Math.Min holds the value at 100, the top of a percentage.
                    SQLCPU.Value = Math.Min(100, dbReader.GetValue(0))
                    CPU.Enabled = True
                    CPU.Value = Math.Min(100, dbReader.GetValue(1))

                Else
                    SQLCPU.Enabled = False
                    SQLCPU.Value = 0
                    CPU.Enabled = False
                    CPU.Value = 0
                    dbReader.Close()
                    Exit Sub
                End If
                dbReader.Close()
                SQLCPULAB.Text = SQLCPU.Value.ToString + " %"
                TOTCPULab.Text = CPU.Value.ToString + " %"
            Catch ex As Exception
                ' A reader left open by the failure would make every later query fail.
                dbReader?.Close()
                SQLCPU.Enabled = False
                SQLCPU.Value = 0
                CPU.Enabled = False
                CPU.Value = 0
                SQLCPULAB.Text = "N/A"
                TOTCPULab.Text = "N/A"
            End Try
        End If
    End Sub

    Private Sub drawRAM()
        If cerb_mssqlver = 1 Or cerb_mssqlver = 2 Then
            ' Sorted by counter_name, "Target Server Memory (KB)" comes before "Total Server
            ' Memory (KB)", so the first row is the target and the second the total, both divided
            ' by 1024 into MB.
            dbcmd.CommandText = "SELECT cntr_value/1024 from master.dbo.sysperfinfo where counter_name like '%Total Server Memory (KB)%' or counter_name like '%Target Server Memory (KB)%' order by counter_name asc"
            Try
                dbReader = dbcmd.ExecuteReader
                dbReader.Read()
                If dbReader.HasRows Then
                    ' The target becomes the bar's Maximum and the total its Value: a target of
                    ' 8388608 KB and a total of 4194304 KB read as 8192 and 4096, shown as
                    ' "4096/8192 MB". A total above the target makes the Value setter throw, and
                    ' the catch shows N/A.
                    RAM.Maximum = dbReader.GetValue(0)
                    dbReader.Read()
                    If dbReader.HasRows Then
                        RAM.Value = dbReader.GetValue(0)
                        ' A step of one hundredth of the maximum, but at least 1: a maximum of
                        ' 8192 gives Round(81.92) = 82.
                        RAM.Step = Math.Max(1, Math.Round(RAM.Maximum / 100))
                        RAM.Enabled = True
                    Else
                        RAM.Value = 0
                        RAM.Enabled = False
                        dbReader.Close()
                        Exit Sub
                    End If
                Else
                    RAM.Value = 0
                    RAM.Enabled = False
                    dbReader.Close()
                    Exit Sub
                End If
                dbReader.Close()
                ServerMemLab.Text = RAM.Value.ToString + "/" + RAM.Maximum.ToString + " MB"
            Catch ex As Exception
                dbReader?.Close()
                RAM.Value = 0
                RAM.Enabled = False
                ServerMemLab.Text = "N/A"
            End Try
        End If
    End Sub

    Private Sub drawCacheHit()
        If cerb_mssqlver = 1 Or cerb_mssqlver = 2 Then
            ' Divides the Buffer Cache Hit Ratio counter by its Base counter and scales to
            ' percent: 990 over a base of 1000 gives 99. A base of 0 raises a divide error, which
            ' lands in the catch.
            dbcmd.CommandText = "select round((select max(cntr_value) from master..sysperfinfo where " & _
        "(RTRIM(object_name) LIKE '%:Buffer Manager') and (RTRIM(counter_name) LIKE '%Buffer Cache Hit Ratio'))*100/" & _
        "(select max(cntr_value) from master..sysperfinfo where (RTRIM(object_name)" & _
        " LIKE '%:Buffer Manager') and " & _
        "(RTRIM(counter_name) LIKE '%Buffer Cache Hit Ratio Base%')),1)"
            Try
                dbReader = dbcmd.ExecuteReader
                dbReader.Read()
                If dbReader.HasRows Then
                    ' Values over 100 are cut to 100 before they reach the bar.
                    BufferHit.Value = Math.Min(100, dbReader.GetValue(0))
                    BufferHit.Enabled = True
                Else
                    BufferHit.Value = 0
                    BufferHit.Enabled = False
                    dbReader.Close()
                    Exit Sub
                End If
                dbReader.Close()
                BufferHitLab.Text = BufferHit.Value.ToString + " %"
            Catch ex As Exception
                dbReader?.Close()
                BufferHit.Value = 0
                BufferHit.Enabled = False
                BufferHitLab.Text = "N\A"
            End Try
        End If
    End Sub

    Private Sub drawLogHit()
        If cerb_mssqlver = 1 Or cerb_mssqlver = 2 Then
            ' Same ratio-over-base calculation as drawCacheHit, on the Log Cache Hit Ratio
            ' counters of the Databases object.
            dbcmd.CommandText = "select round((select max(cntr_value) from master..sysperfinfo " & _
        "where (RTRIM(object_name) LIKE '%:Databases') and (RTRIM(counter_name) LIKE '%Log Ca" & _
        "che Hit Ratio'))*100/(select max(cntr_value) from master..sysperfinfo where " & _
        "(RTRIM(object_name) LIKE '%:Databases') and (RTRIM(counter_name) LIKE '%Log Cache Hit Ratio Base%')),1)"
            Try
                dbReader = dbcmd.ExecuteReader
                dbReader.Read()
                If dbReader.HasRows Then
                    LogHit.Value = Math.Min(100, dbReader.GetValue(0))
                    LogHit.Enabled = True
                Else
                    LogHit.Value = 0
                    LogHit.Enabled = False
                    dbReader.Close()
                End If
                dbReader.Close()
                LogHitLab.Text = LogHit.Value.ToString + " %"
            Catch ex As Exception
                dbReader?.Close()
                LogHit.Value = 0
                LogHit.Enabled = False
                LogHitLab.Text = "N\A"
            End Try
        End If
    End Sub

    Private Sub DrawIndexSearchFullScan()
        If cerb_mssqlver = 1 Or cerb_mssqlver = 2 Then
            ' Index Searches/sec divided by Full Scans/sec gives searches per full scan: 45000
            ' over 50 is 900. Full Scans at 0 raises a divide error, and the catch shows N/A.
            dbcmd.CommandText = "select round((select max(cntr_value) from master..sysperfinfo " & _
            "where (RTRIM(object_name) like '%:Access Methods') and (RTRIM(counter_name) LIKE '" & _
            "Index Searches/sec'))/" & _
            "(select (cntr_value)" & vbTab & "from master..sysperfinfo" & vbTab & "where (RTRIM(object_name) like '%:" & _
            "Access Methods') " & vbTab & "and (RTRIM(counter_name) LIKE 'Full Scans/sec')),1)"
            Try
                dbReader = dbcmd.ExecuteReader
                dbReader.Read()
                If dbReader.HasRows Then
                    IndexScanLab.Text = dbReader.GetValue(0)
                Else
                    IndexScanLab.Text = 0
                    dbReader.Close()
                End If
                dbReader.Close()
                ' Val reads the number at the front of the label text; below 900 the label turns
                ' red and the tray icon warns for 3000 ms, so 800 warns and 900 stays green.
                If Val(IndexScanLab.Text) < 900 Then
                    IndexScanLab.ForeColor = Color.Red
                    NotifyIcon.ShowBalloonTip(3000, "PELDEVIO ValneTra", "Index Searches/Full Scans ratio is too low" & ControlChars.CrLf & _
                    "your database will surely benefit from tuning", ToolTipIcon.Warning)
                Else
                    IndexScanLab.ForeColor = Color.LimeGreen
                End If
                IndexScanLab.Text = IndexScanLab.Text + " Index searches per each full scan"
            Catch ex As Exception
                dbReader?.Close()
                IndexScanLab.Text = "N/A"
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The query text is explained above the adapter; any failure is swallowed, so the grid keeps
    ''' its last data.
    ''' </summary>
    Private Sub drawTopSQL()
        Try
            If cerb_mssqlver = 1 Or cerb_mssqlver = 2 Then
                ' dbid > 4 leaves out master, tempdb, model and msdb. DENSE_RANK orders by
                ' total_elapsed_time, longest first, within each database, and ties can return more
                ' than ten rows per database. The statement offsets are byte offsets into nvarchar
                ' text, hence the /2, and an end offset of -1 means the end of the batch.
                adapter = New OdbcDataAdapter( _
                "select coalesce(QUOTENAME(DB_NAME(t.dbid), '""'), '') + " & _
                "N'.'+ QUOTENAME(OBJECT_SCHEMA_NAME(t.objectid, t.dbid), '""')" & _
                "+ N'.'+ QUOTENAME(OBJECT_NAME(t.objectid, t.dbid), '""') as [Full Object Name],  " & _
                "t.execution_count as [Number of Executions],  " & _
                "SUBSTRING(t.text, (t.statement_start_offset/2)+1,  " & _
                "((CASE t.statement_end_offset WHEN -1 THEN DATALENGTH(t.text) " & _
                "ELSE t.statement_end_offset END - t.statement_start_offset)/2) + 1) AS [SQL Statement] " & _
                "from (select *, DENSE_RANK() OVER(PARTITION BY t.dbid " & _
                "ORDER BY qs.total_elapsed_time DESC) as rnk  from sys.dm_exec_query_stats as qs  " & _
                "cross apply sys.dm_exec_sql_text(qs.sql_handle) as t " & _
                "where t.dbid > 4) as t where t.rnk <= 10 order by " & _
                "t.total_physical_reads DESC,t.execution_count DESC", dbcon)

                ' A new DataSet each refresh replaces the grid's source outright, with no merging
                ' of rows from the last run.
                ds = New DataSet()
                adapter.Fill(ds)
                TopSQLView.DataSource = ds.Tables(0)

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub drawActiveSess()
        Try
            If cerb_mssqlver = 1 Or cerb_mssqlver = 2 Then
                ' sp_who with 'active' lists only sessions that are not idle.
                adapter = New OdbcDataAdapter("exec sp_who 'active'", dbcon)
                ds = New DataSet()
                adapter.Fill(ds)
                ActiveSess.DataSource = ds.Tables(0)
                ' Headers are set by position, so they follow sp_who's column order: spid, ecid,
                ' status, loginame, hostname, blk, dbname, cmd, request_id.
                ActiveSess.Columns(0).HeaderText = "SPID"
                ActiveSess.Columns(1).HeaderText = "ECID"
                ActiveSess.Columns(2).HeaderText = "Status"
                ActiveSess.Columns(3).HeaderText = "Login"
                ActiveSess.Columns(4).HeaderText = "Hostname"
                ActiveSess.Columns(5).HeaderText = "Blocking"
                ActiveSess.Columns(6).HeaderText = "DB"
                ActiveSess.Columns(7).HeaderText = "Command"
                ActiveSess.Columns(8).HeaderText = "Request ID"
                ActiveSess.Refresh()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same confirmation as the Exit menu; End stops the process at once, so the connection and
    ''' tray icon must be dealt with before it.
    ''' </summary>
    Private Sub ValneTra_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim result As Integer = MsgBox("Are you sure you you want to exit" & ControlChars.CrLf & _
                                   "PELDEVIO Valnetra?", MsgBoxStyle.YesNo)
        If result = MsgBoxResult.Yes Then
            If dbcon.State <> ConnectionState.Closed Then
                dbcon.Close()
            End If
            NotifyIcon.Visible = False
            End
        ElseIf e.CloseReason <> CloseReason.WindowsShutDown Then
            ' A "No" cancels the close, except during a Windows shutdown, where the close goes
            ' ahead anyway.
            e.Cancel = True
        End If

    End Sub

    Private Sub ValneTra_Load(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' With cerb_mssqlver at 0 every draw method skips its query, and the stopped timer runs no
        ' refresh until it is started again.
        cerb_mssqlver = 0
        countdown = 0
        windowsopen = 0
        RefreshTimer.Stop()
        ' Joined here, not by Handles: Resize also fires inside InitializeComponent.
        AddHandler Resize, AddressOf ValneTra_Resize
    End Sub

    Private Sub RefreshTimer_Tick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles RefreshTimer.Tick
        countdown = countdown - 1
        ' countdown starts at 0, so the first tick takes it to -1 and redraws at once; after that,
        ' a refreshrate of 5 gives 300 ticks between redraws.
        If countdown < 1 Then
            CerbDrawPage()
            countdown = refreshrate * 60
        End If
        ' Open, Executing and Fetching all count as connected; any other state stops the timer, so
        ' refreshing ends until it is started again.
        If dbcon.State = ConnectionState.Open Or dbcon.State = ConnectionState.Executing Or dbcon.State = ConnectionState.Fetching Then
            StatusBarState.Text = "Connected to " + ConnDialog.IP.Text _
            + ". " + "Refreshing data in " + countdown.ToString + " Seconds."
        Else
            StatusBarState.Text = "Not connected or database connection lost. Please reconnect to database"
            RefreshTimer.Stop()
        End If
    End Sub

    Private Sub AboutPELDEVIOToolStripMenuItem_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles AboutPELDEVIOToolStripMenuItem.Click
        Dim objShell

        ' Late-bound COM call through Wscript.Shell; Run passes the address to the handler Windows
        ' has registered for it.
        objShell = CreateObject("Wscript.Shell")
        objShell.Run("http://www.peldevio.example/")
    End Sub

    ''' <summary>
    ''' Joined to Resize in ValneTra_Load, as Resize fires on minimize. The form and its dialogs go
    ''' to the tray, and only the icon stays visible.
    ''' </summary>
    Private Sub ValneTra_Resize(ByVal Sender As Object, ByVal e As EventArgs)
        If WindowState = FormWindowState.Minimized Then
            Hide()
            AboutValnetra.Hide()
            ConnDialog.Hide()
            NotifyIcon.ShowBalloonTip(3000, "PELDEVIO ValneTra", "PELDEVIO ValneTra is still running" & ControlChars.CrLf & _
                    "click icon to start it again", ToolTipIcon.Info)
        Else
            ' Any resize that does not leave the form minimized makes it visible again.
            Show()
        End If
    End Sub

    Private Sub NotifyIcon_MouseDoubleClick(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles NotifyIcon.MouseDoubleClick
        ' A double click toggles: from the tray it restores the form and the dialogs windowsopen
        ' records, otherwise it sends everything back to the tray.
        If WindowState = FormWindowState.Minimized Then
            Show()
            WindowState = FormWindowState.Normal
            ' 1 means only ConnDialog was opened, 2 only AboutValnetra, 3 both; with both,
            ' ConnDialog gets the focus.
            If windowsopen = 1 Then
                ConnDialog.Show()
                ConnDialog.Focus()
            ElseIf windowsopen = 2 Then
                AboutValnetra.Show()
                AboutValnetra.Focus()
            ElseIf windowsopen = 3 Then
                AboutValnetra.Show()
                ConnDialog.Show()
                ConnDialog.Focus()
            Else
                Focus()
            End If
        Else
            ' The dialogs are hidden along with the form so none stays on screen while only the
            ' icon shows.
            Hide()
            ConnDialog.Hide()
            AboutValnetra.Hide()
            WindowState = FormWindowState.Minimized
            NotifyIcon.ShowBalloonTip(3000, "PELDEVIO ValneTra", "PELDEVIO ValneTra is still running" & ControlChars.CrLf + _
                    "double click icon show it", ToolTipIcon.Info)
        End If
    End Sub
End Class
