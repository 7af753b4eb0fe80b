' Part of the SQL Server stand-in for ClickOnceManager (see Program.vb).
''' <summary>
''' Runs T-SQL batches on one in-memory SQLite database, rewriting the T-SQL that the program and
''' the schema use: (nolock) hints, SELECT TOP n, ISNULL, getdate(), + beside a text literal,
''' int IDENTITY keys, text columns (which ignore letter case), DECLARE with SELECT @v = ...,
''' several statements in a batch, CREATE PROCEDURE with EXEC of it, and GO between batches.
''' </summary>
Public Class TSql

    ''' <summary>
    ''' One statement's outcome: a result set (Columns, their declared Types and Rows) or, with
    ''' Columns Nothing, a row count; Counted tells whether Count goes to the client.
    ''' </summary>
    Public Class Result
        Public Columns As List(Of String)
        Public Types As List(Of String)
        Public Rows As New List(Of Object())
        Public Count As Long
        Public Counted As Boolean
    End Class

    Private Class Procedure
        Public Parameters As New List(Of String)
        Public Types As New List(Of String)
        Public Body As String
    End Class

    Private Shared ReadOnly StatementStart As New Regex("^(select|insert|update|delete|declare|exec|execute|create|drop)$", RegexOptions.IgnoreCase)
    Private ReadOnly connection As New SqliteConnection("Data Source=:memory:")
    Private ReadOnly procedures As New Dictionary(Of String, Procedure)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Opens the database with SQL Server's default case-insensitive collation for text columns
    ''' and a LOWER that lowers every letter, not only A to Z as SQLite's does.
    ''' </summary>
    Public Sub New()
        connection.Open()
        connection.CreateCollation("CI", Function(x As String, y As String) String.Compare(x, y, StringComparison.InvariantCultureIgnoreCase))
        connection.CreateFunction("lower", Function(value As Object) If(TypeOf value Is String, CStr(value).ToLowerInvariant(), value))
    End Sub

    ''' <summary>
    ''' Runs a script file whose batches are separated by lines holding only GO.
    ''' </summary>
    Public Sub RunScript(ByVal script As String)
        For Each batch As String In Regex.Split(script, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            Execute(batch, New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), New List(Of Result))
        Next
    End Sub

    ''' <summary>
    ''' Runs one batch, adding a Result per statement; the first failing statement throws.
    ''' </summary>
    Public Sub Execute(ByVal sql As String, ByVal parameters As Dictionary(Of String, Object), ByVal results As List(Of Result))
        Dim literals As New List(Of String)
        Dim masked As String = Mask(sql, literals)
        SyncLock connection
            Dim create As Match = Regex.Match(masked, "^\s*create\s+proc(edure)?\s+(\[?dbo\]?\.)?\[?(\w+)\]?(.*?)\bas\b(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If create.Success Then
                Dim proc As New Procedure With {.Body = Unmask(create.Groups(5).Value, literals)}
                For Each p As Match In Regex.Matches(create.Groups(4).Value, "@(\w+)\s+(\w+)")
                    proc.Parameters.Add("@" & p.Groups(1).Value)
                    proc.Types.Add(p.Groups(2).Value)
                Next
                procedures(create.Groups(3).Value) = proc
                results.Add(New Result)
                Return
            End If
            Dim variables As New Dictionary(Of String, Object)(parameters, StringComparer.OrdinalIgnoreCase)
            For Each statement As String In Split(masked)
                RunStatement(statement, literals, variables, results)
            Next
        End SyncLock
    End Sub

    Private Sub RunStatement(ByVal statement As String, ByVal literals As List(Of String), ByVal variables As Dictionary(Of String, Object), ByVal results As List(Of Result))
        Dim m As Match = Regex.Match(statement, "^\s*declare\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If m.Success Then
            For Each v As Match In Regex.Matches(m.Groups(1).Value, "(@\w+)\s+\w+(\s*\(\s*\w+\s*\))?")
                variables(v.Groups(1).Value) = DBNull.Value
            Next
            results.Add(New Result)
            Return
        End If

        m = Regex.Match(statement, "^\s*exec(ute)?\s+(\[?dbo\]?\.)?\[?(\w+)\]?(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If m.Success Then
            If Not procedures.ContainsKey(m.Groups(3).Value) Then Throw New InvalidOperationException("Could not find stored procedure '" & m.Groups(3).Value & "'.")
            Dim proc As Procedure = procedures(m.Groups(3).Value)
            Dim arguments As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            Dim args As String() = If(m.Groups(4).Value.Trim() = "", New String() {}, m.Groups(4).Value.Split(","c))
            For i As Integer = 0 To args.Length - 1
                Dim value As Object = ValueOf(Unmask(args(i).Trim(), literals), variables)
                If proc.Types(i).ToLower().Contains("int") AndAlso TypeOf value Is String Then value = CLng(value)
                arguments(proc.Parameters(i)) = value
            Next
            Dim inner As New List(Of String)
            For Each bodyStatement As String In Split(Mask(proc.Body, inner))
                RunStatement(bodyStatement, inner, arguments, results)
            Next
            Return
        End If

        ' SELECT @a = x, @b = y FROM ... assigns the last row's values, as SQL Server does.
        Dim assigned As New List(Of String)
        m = Regex.Match(statement, "^\s*select\s+@\w+\s*=", RegexOptions.IgnoreCase)
        If m.Success Then
            statement = Regex.Replace(statement, "(?<=^\s*select\s+|,\s*)(@\w+)\s*=\s*", Function(a)
                                                                                      assigned.Add(a.Groups(1).Value)
                                                                                      Return ""
                                                                                  End Function, RegexOptions.IgnoreCase)
        End If

        Dim result As Result = Query(Unmask(Rewrite(statement), literals), variables)
        If assigned.Count > 0 Then
            For i As Integer = 0 To assigned.Count - 1
                If result.Rows.Count > 0 Then variables(assigned(i)) = result.Rows.Last()(i)
            Next
            result = New Result With {.Count = result.Rows.Count, .Counted = True}
        End If
        results.Add(result)
    End Sub

    Private Function Query(ByVal sql As String, ByVal variables As Dictionary(Of String, Object)) As Result
        Dim result As New Result With {.Counted = True}
        Using cmd As SqliteCommand = connection.CreateCommand()
            cmd.CommandText = sql
            For Each name As String In Regex.Matches(Mask(sql, New List(Of String)), "@\w+").Select(Function(p) p.Value).Distinct()
                If Not variables.ContainsKey(name) Then Throw New InvalidOperationException("Must declare the scalar variable """ & name & """.")
                cmd.Parameters.AddWithValue(name, variables(name))
            Next
            Using reader As SqliteDataReader = cmd.ExecuteReader()
                If reader.FieldCount > 0 Then
                    result.Columns = New List(Of String)
                    result.Types = New List(Of String)
                    For i As Integer = 0 To reader.FieldCount - 1
                        result.Columns.Add(reader.GetName(i))
                        result.Types.Add(reader.GetDataTypeName(i))
                    Next
                    Do While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        reader.GetValues(row)
                        result.Rows.Add(row)
                    Loop
                    result.Count = result.Rows.Count
                Else
                    result.Count = Math.Max(reader.RecordsAffected, 0)
                    result.Counted = reader.RecordsAffected >= 0
                End If
            End Using
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Rewrites one statement, its text literals masked, from T-SQL to SQLite.
    ''' </summary>
    Private Shared Function Rewrite(ByVal sql As String) As String
        Dim top As Match = Regex.Match(sql, "^(\s*select\s+)top\s+(\d+)", RegexOptions.IgnoreCase)
        If top.Success Then sql = top.Groups(1).Value & sql.Substring(top.Length) & " LIMIT " & top.Groups(2).Value
        sql = Regex.Replace(sql, "\(\s*nolock\s*\)", "", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bisnull\s*\(", "ifnull(", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bgetdate\s*\(\s*\)", "(datetime('now','localtime'))", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "(?<=\x01\d+\x01\s*)\+|\+(?=\s*\x01)", "||")
        If Regex.IsMatch(sql, "^\s*create\s+table\b", RegexOptions.IgnoreCase) Then sql = Regex.Replace(sql, "\bnvarchar\s*\(\s*\d+\s*\)", "$0 COLLATE CI", RegexOptions.IgnoreCase)
        Return Regex.Replace(sql, "\bint\s+identity\s*\(\s*\d+\s*,\s*\d+\s*\)\s*primary\s+key", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
    End Function

    ''' <summary>
    ''' Drops comments and replaces each text literal by a marker, so that rewriting and splitting
    ''' never look inside one.
    ''' </summary>
    Private Shared Function Mask(ByVal sql As String, ByVal literals As List(Of String)) As String
        Dim s As New StringBuilder()
        Dim i As Integer = 0
        Do While i < sql.Length
            If sql(i) = "'"c Then
                Dim j As Integer = i + 1
                Do While j < sql.Length AndAlso (sql(j) <> "'"c OrElse (j + 1 < sql.Length AndAlso sql(j + 1) = "'"c))
                    j += If(sql(j) = "'"c, 2, 1)
                Loop
                literals.Add(sql.Substring(i, Math.Min(j + 1, sql.Length) - i))
                s.Append(ChrW(1) & (literals.Count - 1) & ChrW(1))
                i = j + 1
            ElseIf sql(i) = "-"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "-"c Then
                Do While i < sql.Length AndAlso sql(i) <> vbLf
                    i += 1
                Loop
            ElseIf sql(i) = "/"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "*"c Then
                Dim j As Integer = sql.IndexOf("*/", i + 2)
                i = If(j < 0, sql.Length, j + 2)
                s.Append(" ")
            Else
                s.Append(sql(i))
                i += 1
            End If
        Loop
        Return s.ToString()
    End Function

    Private Shared Function Unmask(ByVal sql As String, ByVal literals As List(Of String)) As String
        Return Regex.Replace(sql, "\x01(\d+)\x01", Function(m) literals(CInt(m.Groups(1).Value)))
    End Function

    ''' <summary>
    ''' Splits a masked batch into statements at semicolons and where a statement keyword starts
    ''' outside parentheses and brackets; SELECT after UNION (ALL, EXCEPT, INTERSECT) goes on the
    ''' statement.
    ''' </summary>
    Private Shared Function Split(ByVal sql As String) As List(Of String)
        Dim statements As New List(Of String)
        Dim current As New StringBuilder()
        Dim first As String = ""
        Dim previous As String = ""
        Dim depth As Integer = 0
        For Each token As Match In Regex.Matches(sql, "\[[^\]]*\]|\w+|\s+|.")
            Dim word As String = token.Value.ToLower()
            If word = "(" Then depth += 1
            If word = ")" Then depth -= 1
            If depth = 0 AndAlso (word = ";" OrElse (StatementStart.IsMatch(word) AndAlso first <> "" AndAlso
                    Not (word = "select" AndAlso {"union", "all", "except", "intersect"}.Contains(previous)))) Then
                statements.Add(current.ToString())
                current.Clear()
                first = ""
            End If
            If word <> ";" Then current.Append(token.Value)
            If first = "" AndAlso Regex.IsMatch(word, "^\w") Then first = word
            If word.Trim() <> "" Then previous = word
        Next
        statements.Add(current.ToString())
        Return statements.Where(Function(st) st.Trim() <> "").ToList()
    End Function

    ''' <summary>
    ''' The value of an EXEC argument: a variable, NULL, a text literal or a whole number.
    ''' </summary>
    Private Shared Function ValueOf(ByVal arg As String, ByVal variables As Dictionary(Of String, Object)) As Object
        If arg.StartsWith("@") Then
            If Not variables.ContainsKey(arg) Then Throw New InvalidOperationException("Must declare the scalar variable """ & arg & """.")
            Return variables(arg)
        End If
        If arg.ToUpper() = "NULL" Then Return DBNull.Value
        If arg.StartsWith("'") Then Return arg.Substring(1, arg.Length - 2).Replace("''", "'")
        Return CLng(arg)
    End Function

End Class
