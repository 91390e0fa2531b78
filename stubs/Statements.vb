' Part of the SQL Server stand-in: the server's state, and the answers to ValneTra's statements,
' computed from that state by what each statement's SQL says, as SQL Server would.

''' <summary>
''' The state file: one row a line, fields separated by a tab, the first naming the kind (login,
''' counter, ringbuffer, querystats, session); lines starting with # are comments.
''' </summary>
Friend Class ServerState
    Private ReadOnly kinds As New Dictionary(Of String, List(Of String()))

    Shared Function Load(ByVal path As String) As ServerState
        Dim state As New ServerState()
        For Each line In File.ReadAllLines(path)
            If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
            Dim fields = line.Split(ControlChars.Tab)
            state.Rows(fields(0)).Add(fields.Skip(1).ToArray())
        Next
        Return state
    End Function

    Function Rows(ByVal kind As String) As List(Of String())
        If Not kinds.ContainsKey(kind) Then kinds(kind) = New List(Of String())
        Return kinds(kind)
    End Function
End Class

Friend Class Table
    Public Names As String()
    Public Numeric As Boolean()
    Public Rows As New List(Of Object())
End Class

Friend Class SqlError
    Inherits Exception
    Public ReadOnly Number As Integer
    Public ReadOnly Severity As Byte

    Sub New(ByVal number As Integer, ByVal severity As Byte, ByVal message As String)
        MyBase.New(message)
        Me.Number = number
        Me.Severity = severity
    End Sub
End Class

Friend Module Statements
    Function Answer(ByVal sql As String, ByVal state As ServerState) As Table
        ' Statements are not parsed: after whitespace is collapsed, the first of these substring
        ' tests to match picks the handler, and each handler reads only the fragments its regular
        ' expressions find and ignores the rest of the SQL, unlike SQL Server.
        sql = Regex.Replace(sql, "\s+", " ").Trim()
        If Has(sql, "sys.dm_os_ring_buffers") Then Return RingBuffer(sql, state)
        If Has(sql, "sys.dm_exec_query_stats") Then Return TopStatements(sql, state)
        If Has(sql, "sysperfinfo") AndAlso sql.StartsWith("SELECT cntr_value", StringComparison.OrdinalIgnoreCase) Then Return CounterRows(sql, state)
        If Has(sql, "sysperfinfo") Then Return CounterScalar(sql, state)
        If Has(sql, "exec sp_who") Then Return Who(sql, state)
        Throw New SqlError(102, 15, "The stand-in does not know the statement: " & sql)
    End Function

    Private Function Has(ByVal sql As String, ByVal part As String) As Boolean
        Return sql.IndexOf(part, StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    ''' <summary>SQL's LIKE, case-insensitive: % any run of characters, _ one character.</summary>
    Function SqlLike(ByVal value As String, ByVal pattern As String) As Boolean
        ' Regex.Escape turns [ into a literal, so a bracketed character class in the pattern
        ' matches only the characters as written, unlike SQL Server's LIKE; case is always ignored
        ' here, whatever the collation.
        Dim expression = "^" & Regex.Escape(pattern).Replace("%", ".*").Replace("_", ".") & "$"
        Return Regex.IsMatch(value, expression, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    End Function

    ''' <summary>
    ''' TOP 1 of the ring buffer records of the named type whose record is LIKE the pattern; each
    ''' column is record.value(XPath, 'int'), or a number minus that.
    ''' </summary>
    Private Function RingBuffer(ByVal sql As String, ByVal state As ServerState) As Table
        Dim type = Regex.Match(sql, "ring_buffer_type = N?'([^']*)'", RegexOptions.IgnoreCase).Groups(1).Value
        Dim pattern = Regex.Match(sql, "record LIKE '([^']*)'", RegexOptions.IgnoreCase).Groups(1).Value
        Dim columns = Regex.Matches(sql, "(?:(\d+) - )?record\.value\('([^']*)', 'int'\) AS \[([^\]]*)\]", RegexOptions.IgnoreCase).Cast(Of Match)().ToArray()
        Dim result As New Table With {.Names = columns.Select(Function(c) c.Groups(3).Value).ToArray(),
                                      .Numeric = columns.Select(Function(c) True).ToArray()}
        Dim record = state.Rows("ringbuffer").FirstOrDefault(Function(r) r(0) = type AndAlso SqlLike(r(1), pattern))
        If record IsNot Nothing Then
            Dim document As New Xml.XmlDocument()
            document.LoadXml(record(1))
            result.Rows.Add(columns.Select(Function(c)
                                               Dim node = document.SelectSingleNode(c.Groups(2).Value)
                                               If node Is Nothing Then Return Nothing
                                               Dim value = CLng(node.InnerText)
                                               Return CObj(If(c.Groups(1).Success, CLng(c.Groups(1).Value) - value, value))
                                           End Function).ToArray())
        End If
        Return result
    End Function

    ''' <summary>The counters matched by the LIKE conditions on object_name and counter_name.</summary>
    Private Function Counters(ByVal conditions As String, ByVal state As ServerState, ByVal all As Boolean) As IEnumerable(Of String())
        Dim likes = Regex.Matches(conditions, "(object_name|counter_name)\)? like '([^']*)'", RegexOptions.IgnoreCase).Cast(Of Match)().ToArray()
        Dim matches = Function(counter As String(), condition As Match) SqlLike(If(condition.Groups(1).Value.ToLower() = "object_name", counter(0), counter(1)), condition.Groups(2).Value)
        Return state.Rows("counter").Where(Function(c) If(all, likes.All(Function(l) matches(c, l)), likes.Any(Function(l) matches(c, l))))
    End Function

    ''' <summary>SELECT expression-of-cntr_value FROM sysperfinfo WHERE ... OR ... ORDER BY counter_name.</summary>
    Private Function CounterRows(ByVal sql As String, ByVal state As ServerState) As Table
        Dim expression = Regex.Match(sql, "^SELECT (.*?) from ", RegexOptions.IgnoreCase).Groups(1).Value
        Dim result As New Table With {.Names = {""}, .Numeric = {True}}
        For Each counter In Counters(sql, state, False).OrderBy(Function(c) c(1), StringComparer.OrdinalIgnoreCase)
            result.Rows.Add({Arithmetic.Evaluate(Regex.Replace(expression, "cntr_value", counter(2), RegexOptions.IgnoreCase))})
        Next
        Return result
    End Function

    ''' <summary>
    ''' SELECT of an expression over scalar subqueries on sysperfinfo: each subquery becomes its
    ''' value (max() of the matches, or the one match; NULL for none), then the arithmetic is done.
    ''' </summary>
    Private Function CounterScalar(ByVal sql As String, ByVal state As ServerState) As Table
        Dim expression = sql.Substring("select ".Length)
        Do
            Dim start = expression.IndexOf("(select ", StringComparison.OrdinalIgnoreCase)
            If start < 0 Then Exit Do
            Dim finish = start
            Dim depth = 0
            Do
                If expression(finish) = "("c Then depth += 1
                If expression(finish) = ")"c Then depth -= 1
                finish += 1
            Loop Until depth = 0
            Dim subquery = expression.Substring(start, finish - start)
            Dim values = Counters(subquery, state, True).Select(Function(c) CLng(c(2))).ToList()
            Dim value = "NULL"
            If Has(subquery, "max(") AndAlso values.Count > 0 Then
                value = values.Max().ToString()
            ElseIf values.Count > 1 Then
                Throw New SqlError(512, 16, "Subquery returned more than 1 value. This is not permitted when the subquery follows =, !=, <, <= , >, >= or when the subquery is used as an expression.")
            ElseIf values.Count = 1 Then
                value = values(0).ToString()
            End If
            expression = expression.Substring(0, start) & value & expression.Substring(finish)
        Loop
        Dim result As New Table With {.Names = {""}, .Numeric = {True}}
        result.Rows.Add({Arithmetic.Evaluate(expression)})
        Return result
    End Function

    ''' <summary>
    ''' The statements of the databases past the system ones (dbid > N) ranked up to the limit by
    ''' total_elapsed_time, ascending or DESC, within their database (DENSE_RANK), by physical reads
    ''' then executions.
    ''' </summary>
    Private Function TopStatements(ByVal sql As String, ByVal state As ServerState) As Table
        Dim lowestSystemId = CInt(Regex.Match(sql, "t\.dbid > (\d+)").Groups(1).Value)
        Dim rankLimit = CInt(Regex.Match(sql, "t\.rnk <= (\d+)").Groups(1).Value)
        Dim direction = If(Has(sql, "total_elapsed_time DESC)"), -1, 1)
        ' DBID DATABASE SCHEMA OBJECT EXECUTION_COUNT TOTAL_ELAPSED_TIME TOTAL_PHYSICAL_READS START END TEXT
        Dim stats = state.Rows("querystats").Where(Function(s) CInt(s(0)) > lowestSystemId).ToList()
        Dim ranked = stats.Where(Function(s) stats.Where(Function(o) o(0) = s(0) AndAlso direction * CLng(o(5)) < direction * CLng(s(5))).Select(Function(o) o(5)).Distinct().Count() + 1 <= rankLimit)
        Dim result As New Table With {.Names = {"Full Object Name", "Number of Executions", "SQL Statement"}, .Numeric = {False, True, False}}
        For Each s In ranked.OrderByDescending(Function(o) CLng(o(6))).ThenByDescending(Function(o) CLng(o(4)))
            Dim name As String = Nothing
            If s(2) <> "" AndAlso s(3) <> "" Then name = If(s(1) = "", "", QuoteName(s(1))) & "." & QuoteName(s(2)) & "." & QuoteName(s(3))
            Dim text = s(9)
            Dim startOffset = CInt(s(7))
            Dim endOffset = If(CInt(s(8)) = -1, text.Length * 2, CInt(s(8)))
            Dim first = startOffset \ 2 + 1
            Dim length = (endOffset - startOffset) \ 2 + 1
            result.Rows.Add({name, CLng(s(4)), If(first > text.Length, "", text.Substring(first - 1, Math.Min(length, text.Length - first + 1)))})
        Next
        Return result
    End Function

    Private Function QuoteName(ByVal name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function

    ''' <summary>sp_who; with 'active', less the sessions sleeping and AWAITING COMMAND.</summary>
    Private Function Who(ByVal sql As String, ByVal state As ServerState) As Table
        Dim result As New Table With {.Names = {"spid", "ecid", "status", "loginame", "hostname", "blk", "dbname", "cmd", "request_id"},
                                      .Numeric = {True, True, False, False, False, False, False, False, True}}
        For Each s In state.Rows("session")
            If Has(sql, "'active'") AndAlso s(2).Trim().ToLower() = "sleeping" AndAlso s(7).Trim().ToUpper() = "AWAITING COMMAND" Then Continue For
            result.Rows.Add({CLng(s(0)), CLng(s(1)), s(2), s(3), s(4), s(5), s(6), s(7), CLng(s(8))})
        Next
        Return result
    End Function
End Module

''' <summary>
''' Integer arithmetic as SQL Server does it on bigint: + - * / with integer division, parentheses,
''' NULL, and ROUND(x, n), which leaves an integer as it is for n >= 0.
''' </summary>
Friend Class Arithmetic
    Private ReadOnly tokens As List(Of String)
    Private position As Integer

    Private Sub New(ByVal expression As String)
        ' Characters outside these tokens, a decimal point among them, are dropped, so 1.5 becomes
        ' the tokens 1 and 5 and evaluates to 1, where SQL Server would compute a decimal.
        tokens = Regex.Matches(expression, "\d+|[A-Za-z_]+|[-+*/(),]").Cast(Of Match)().Select(Function(m) m.Value).ToList()
    End Sub

    ''' <summary>The value, or Nothing for NULL.</summary>
    Shared Function Evaluate(ByVal expression As String) As Object
        Return New Arithmetic(expression).Sum()
    End Function

    Private Function Peek() As String
        Return If(position < tokens.Count, tokens(position), "")
    End Function

    Private Function Take() As String
        position += 1
        Return tokens(position - 1)
    End Function

    Private Function Sum() As Object
        Dim value = Product()
        While Peek() = "+" OrElse Peek() = "-"
            Dim op = Take()
            Dim right = Product()
            value = If(value Is Nothing OrElse right Is Nothing, Nothing, If(op = "+", CLng(value) + CLng(right), CLng(value) - CLng(right)))
        End While
        Return value
    End Function

    Private Function Product() As Object
        Dim value = Factor()
        While Peek() = "*" OrElse Peek() = "/"
            Dim op = Take()
            Dim right = Factor()
            If value Is Nothing OrElse right Is Nothing Then
                value = Nothing
            ElseIf op = "*" Then
                value = CLng(value) * CLng(right)
            ElseIf CLng(right) = 0 Then
                Throw New SqlError(8134, 16, "Divide by zero error encountered.")
            Else
                value = CLng(value) \ CLng(right)
            End If
        End While
        Return value
    End Function

    Private Function Factor() As Object
        Dim token = Take()
        If token = "(" Then
            Dim value = Sum()
            Take()
            Return value
        ElseIf token = "-" Then
            Dim value = Factor()
            Return If(value Is Nothing, Nothing, -CLng(value))
        ElseIf token.ToUpper() = "NULL" Then
            Return Nothing
        ElseIf token.ToUpper() = "ROUND" Then
            Take()
            Dim value = Sum()
            Take()
            Dim digits = Sum()
            Take()
            ' SQL Server rounds an integer to tens, hundreds and so on for a negative n
            ' (ROUND(1234, -2) is 1200); here that is an error, while for n >= 0 the value comes
            ' back unchanged, as it does there.
            If CLng(digits) < 0 Then Throw New SqlError(102, 15, "The stand-in rounds integers to n >= 0 digits only.")
            Return value
        ElseIf Char.IsDigit(token(0)) Then
            Return CLng(token)
        End If
        Throw New SqlError(102, 15, "Incorrect syntax near '" & token & "'.")
    End Function
End Class
