Public Class RefreshTests
    ReadOnly Counters As String() = {
        "counter|SQLServer:Memory Manager|Total Server Memory (KB)|1572864",
        "counter|SQLServer:Memory Manager|Target Server Memory (KB)|2097152",
        "counter|SQLServer:Buffer Manager|Buffer cache hit ratio|9985",
        "counter|SQLServer:Buffer Manager|Buffer cache hit ratio base|10000",
        "counter|SQLServer:Databases|Log Cache Hit Ratio|870",
        "counter|SQLServer:Databases|Log Cache Hit Ratio Base|1000",
        "counter|SQLServer:Access Methods|Index Searches/sec|4500000",
        "counter|SQLServer:Access Methods|Full Scans/sec|3000"}

    Shared Function Cells(ByVal grid As DataGridView) As String
        ' Renders a grid as text: the cells of a row joined by commas and the rows by " / ", with
        ' a Nothing cell value giving an empty string.
        Return String.Join(" / ", From row In grid.Rows.Cast(Of DataGridViewRow)() Select String.Join(",", From cell In row.Cells.Cast(Of DataGridViewCell)() Select Convert.ToString(cell.Value)))
    End Function

    ''' <summary>
    ''' Connects to the stand-in holding state, stops the timer, draws the page once, then checks
    ''' the main form (with the state file's path, to change it) and disconnects.
    ''' </summary>
    Shared Sub DrawnOnce(ByVal state As String(), ByVal check As Action(Of ValneTra.ValneTra, String))
        Server.WithState(state, Sub(path) Ui.Run(
            Sub()
                Dim main = ValneTra.My.MyProject.Forms.ValneTra
                Server.Connect(Server.Sql2008, "localhost", Server.Password)
                main.RefreshTimer.Stop()
                main.CerbDrawPage()
                check(main, path)
                main.dbcon.Close()
            End Sub))
    End Sub

    <Fact>
    Sub EachTickCountsDownAndTheFirstFillsTheDashboard()
        Dim state = Counters.Concat({
            "ringbuffer|RING_BUFFER_SCHEDULER_MONITOR|<Record><SchedulerMonitorEvent><SystemHealth><SystemIdle>60</SystemIdle><ProcessUtilization>23</ProcessUtilization></SystemHealth></SchedulerMonitorEvent></Record>",
            "querystats|5|Sales|dbo|GetOrders|120|900|4500|0|-1|SELECT * FROM Orders",
            "querystats|5|Sales|dbo|AddOrder|45|300|800|16|-1|BEGIN TRAN; INSERT INTO Orders",
            "querystats|6|Stock|||300|150|1200|0|10|UPDATE Items SET Count = 0",
            "querystats|1|master|sys|sp_who|10|5|9000|0|-1|SELECT 1",
            "session|52|0|runnable|monitor|DESK-7|0|master|SELECT|0",
            "session|54|0|sleeping|sales|APP-1|0|Sales|AWAITING COMMAND|0"}).ToArray()
        Server.WithState(state, Sub(path) Ui.Run(
            Sub()
                Dim main = ValneTra.My.MyProject.Forms.ValneTra
                Server.Connect(Server.Sql2008, "localhost", Server.Password)
                Ui.Pump(1500)
                Assert.Equal("Connected to localhost. Refreshing data in 120 Seconds.", main.StatusBarState.Text)
                ' The expected numbers follow from the state: SQL CPU is ProcessUtilization 23 and
                ' total CPU is 100 minus SystemIdle 60; memory of 1572864 and 2097152 KB is 1536
                ' and 2048 MB; 9985 buffer hits of 10000 give 99 and 870 log hits of 1000 give 87
                ' in whole percent; 4500000 index searches over 3000 full scans make 1500.
                Assert.Equal({23, 40, 1536, 2048, 99, 87}, {main.SQLCPU.Value, main.CPU.Value, main.RAM.Value, main.RAM.Maximum, main.BufferHit.Value, main.LogHit.Value})
                Assert.Equal({"23 %", "40 %", "1536/2048 MB", "99 %", "87 %", "1500 Index searches per each full scan"},
                             {main.SQLCPULAB.Text, main.TOTCPULab.Text, main.ServerMemLab.Text, main.BufferHitLab.Text, main.LogHitLab.Text, main.IndexScanLab.Text})
                Assert.Equal(Color.LimeGreen, main.IndexScanLab.ForeColor)
                ' Rows come by physical reads, 4500, 1200 and 800, and the master row of dbid 1 is
                ' absent. Stock has no schema or object, so its name cell is empty; its statement
                ' runs from byte 0 to 10, characters 1 to 6, giving UPDATE. AddOrder's starts at
                ' byte 16, character 9, and runs to the end.
                Assert.Equal("""Sales"".""dbo"".""GetOrders"",120,SELECT * FROM Orders / ,300,UPDATE / ""Sales"".""dbo"".""AddOrder"",45,AN; INSERT INTO Orders", Cells(main.TopSQLView))
                ' Session 54, sleeping and awaiting a command, is absent.
                Assert.Equal("52,0,runnable,monitor,DESK-7,0,master,SELECT,0", Cells(main.ActiveSess))
                Assert.Equal("SPID", main.ActiveSess.Columns(0).HeaderText)
                Ui.Pump(1000)
                Assert.Equal("Connected to localhost. Refreshing data in 119 Seconds.", main.StatusBarState.Text)
                ' A lost connection stops the refresh.
                main.dbcon.Close()
                Ui.Pump(1200)
                Assert.StartsWith("Not connected or database connection lost", main.StatusBarState.Text)
                Assert.False(main.RefreshTimer.Enabled)
            End Sub))
    End Sub

    <Fact>
    Sub FailedPanelsShowNotAvailableAndALowIndexRatioIsRed()
        ' Total memory of 3145728 KB now exceeds the 2097152 KB target, the buffer ratio base is
        ' 0, and 500 index searches over 1 full scan make a ratio of 500.
        Dim state = Counters.Select(Function(c) c.Replace("(KB)|1572864", "(KB)|3145728").Replace("ratio base|10000", "ratio base|0").Replace("Index Searches/sec|4500000", "Index Searches/sec|500").Replace("Full Scans/sec|3000", "Full Scans/sec|1")).ToArray()
        DrawnOnce(state,
            Sub(main, path)
                ' Total memory above target fails after its query: the later panels still show.
                Assert.Equal("N/A", main.ServerMemLab.Text)
                Assert.Equal("N\A", main.BufferHitLab.Text)
                Assert.False(main.BufferHit.Enabled)
                Assert.Equal("87 %", main.LogHitLab.Text)
                Assert.Equal("500 Index searches per each full scan", main.IndexScanLab.Text)
                Assert.Equal(Color.Red, main.IndexScanLab.ForeColor)
                ' With 0 full scans the index ratio cannot be computed, so the label shows N/A.
                Server.Save(path, state.Select(Function(c) c.Replace("Full Scans/sec|1", "Full Scans/sec|0")).ToArray())
                main.CerbDrawPage()
                Assert.Equal("N/A", main.IndexScanLab.Text)
            End Sub)
    End Sub

    <Fact>
    Sub TopStatementsAreTheTenLongestRunningOfEachDatabase()
        ' Eleven statements of one database, the i-th with an elapsed time of i*1000 and i
        ' physical reads. Only Q1, the shortest, falls outside the ten, and the rest appear by
        ' physical reads, highest first.
        Dim state = Enumerable.Range(1, 11).Select(Function(i) $"querystats|5|Sales|dbo|P{i}|1|{i * 1000}|{i}|0|-1|Q{i}").ToArray()
        DrawnOnce(state,
            Sub(main, path)
                Assert.Equal("Q11 Q10 Q9 Q8 Q7 Q6 Q5 Q4 Q3 Q2", String.Join(" ", From row In main.TopSQLView.Rows.Cast(Of DataGridViewRow)() Select row.Cells(2).Value))
            End Sub)
    End Sub
End Class
