' Stand-in for SQL Server: one client's session. Each database is a SQLite file in the folder;
' the session's database is the main one and the others are attached under their own names.
Imports System.Globalization
Imports System.IO
Imports Mono.Data.Sqlite

Public Class Column
    Public Name As String
    Public SqlType As String
End Class

Public Class Result
    ''' <summary>Nothing for a statement that returns no rows.</summary>
    Public Columns As List(Of Column)
    Public Rows As New List(Of Object())
    Public Count As Long
    ''' <summary>The TDS current command: 193 select, 195 insert, 196 delete, 197 update.</summary>
    Public Command As Integer
    Public Err As String
End Class

Public Class Session
    Implements IDisposable

    Public ReadOnly Database As String
    Private ReadOnly conn As SqliteConnection
    Private ReadOnly columnTypes As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
    Private inTransaction As Boolean

    Public Sub New(ByVal folder As String, ByVal database As String)
        Me.Database = database
        conn = New SqliteConnection("Data Source=" & FileOf(folder, database) & ";Version=3;Default Timeout=60;Journal Mode=WAL")
        conn.Open()
        Exec("CREATE TABLE IF NOT EXISTS __procedures (name TEXT PRIMARY KEY COLLATE NOCASE, params TEXT, body TEXT)")
        For Each f In Directory.GetFiles(folder, "*.db")
            Dim other As String = Path.GetFileNameWithoutExtension(f)
            If other <> database.ToLowerInvariant() Then Exec("ATTACH DATABASE '" & f.Replace("'", "''") & "' AS """ & other & """")
        Next
    End Sub

    Public Shared Function FileOf(ByVal folder As String, ByVal database As String) As String
        Return Path.Combine(folder, database.ToLowerInvariant() & ".db")
    End Function

    Private Function Exec(ByVal sql As String) As Integer
        Using cmd = conn.CreateCommand()
            cmd.CommandText = sql
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Public Sub BeginTransaction()
        If Not inTransaction Then Exec("BEGIN IMMEDIATE")
        inTransaction = True
    End Sub

    Public Sub EndTransaction(ByVal commit As Boolean)
        ' A COMMIT or ROLLBACK ends the whole transaction however many times BeginTransaction ran,
        ' unlike SQL Server, where a COMMIT inside nested BEGIN TRANSACTIONs only lowers
        ' @@TRANCOUNT and only the outermost one commits.
        If inTransaction Then Exec(If(commit, "COMMIT", "ROLLBACK"))
        inTransaction = False
    End Sub

    ''' <summary>Runs a batch; a failing statement ends it with a result that holds the error.</summary>
    Public Function ExecuteBatch(ByVal sql As String, ByVal params As Dictionary(Of String, Object)) As List(Of Result)
        Dim results As New List(Of Result)
        Try
            For Each stmt In Tsql.SplitStatements(Tsql.Tokenize(sql))
                ExecuteStatement(stmt, params, results)
            Next
        Catch ex As Exception
            If Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_TRACE") = "1" Then Console.Error.WriteLine("  !! " & ex.Message)
            ' Any error ends the batch here, while SQL Server carries on past many statement
            ' errors and aborts the batch only for some.
            results.Add(New Result With {.Err = ex.Message})
        End Try
        Return results
    End Function

    Private Sub ExecuteStatement(ByVal stmt As List(Of Token), ByVal params As Dictionary(Of String, Object), ByVal results As List(Of Result))
        Dim first As Token = stmt(0)
        If first.IsWord("CREATE") AndAlso stmt(1).IsWord("PROCEDURE", "PROC") Then
            CreateProcedure(stmt)
        ElseIf first.IsWord("CREATE") AndAlso stmt(1).IsWord("TABLE") Then
            CreateTable(stmt)
        ElseIf first.IsWord("SET") Then
            ' Session options such as SET NOCOUNT ON change nothing here.
        ElseIf first.IsWord("EXEC", "EXECUTE") Then
            Dim i As Integer = 1
            Dim name = Tsql.ReadName(stmt, i)
            RunProcedure(name(name.Count - 1), Tsql.SplitList(stmt, i, stmt.Count), params, results)
        ElseIf stmt.All(Function(t) t.IsName OrElse t.IsSym(".")) AndAlso ProcedureExists(stmt(stmt.Count - 1).Text) Then
            RunProcedure(stmt(stmt.Count - 1).Text, New List(Of List(Of Token)), params, results)
        Else
            results.Add(Run(stmt, params))
        End If
    End Sub

    Private Function Run(ByVal stmt As List(Of Token), ByVal params As Dictionary(Of String, Object)) As Result
        Dim text As String = Tsql.Translate(stmt, Database)
        If Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_TRACE") = "1" Then Console.Error.WriteLine(Tsql.Join(stmt) & vbLf & "  -> " & text)
        Dim result As New Result
        Using cmd = conn.CreateCommand()
            cmd.CommandText = text
            Dim bound As New HashSet(Of String)
            For Each t In stmt
                Dim name As String = t.Text.ToLowerInvariant()
                If t.Kind = TokenKind.Param AndAlso Not name.StartsWith("@@") AndAlso bound.Add(name) Then
                    Dim value As Object = Nothing
                    ' A parameter that the caller did not supply is bound as NULL, where SQL
                    ' Server fails with "Must declare the scalar variable".
                    If params IsNot Nothing Then params.TryGetValue(name, value)
                    cmd.Parameters.Add(New SqliteParameter(name, ToSqlite(value)))
                End If
            Next
            If stmt(0).IsWord("SELECT") Then
                result.Command = 193
                result.Columns = New List(Of Column)
                Using reader = cmd.ExecuteReader()
                    For c As Integer = 0 To reader.FieldCount - 1
                        result.Columns.Add(New Column With {.Name = reader.GetName(c), .SqlType = reader.GetDataTypeName(c)})
                    Next
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        reader.GetValues(row)
                        result.Rows.Add(row)
                    End While
                End Using
                Dim items As Dictionary(Of String, List(Of Token)) = Nothing
                For c As Integer = 0 To result.Columns.Count - 1
                    If Not String.IsNullOrEmpty(result.Columns(c).SqlType) Then Continue For
                    If items Is Nothing Then items = Tsql.SelectItems(stmt)
                    Dim expr As List(Of Token) = Nothing
                    Dim typeName As String = Nothing
                    If items.TryGetValue(result.Columns(c).Name, expr) Then typeName = InferType(expr, Tsql.Aliases(stmt))
                    If typeName Is Nothing Then typeName = TypeOfValues(result.Rows, c)
                    result.Columns(c).SqlType = typeName
                Next
                result.Count = result.Rows.Count
            Else
                result.Command = If(stmt(0).IsWord("INSERT"), 195, If(stmt(0).IsWord("DELETE"), 196, If(stmt(0).IsWord("UPDATE"), 197, 0)))
                result.Count = cmd.ExecuteNonQuery()
            End If
        End Using
        Return result
    End Function

    ''' <summary>A value as this stand-in stores it: dates in SQL Server's datetime precision, as text.</summary>
    Public Shared Function ToSqlite(ByVal value As Object) As Object
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
        If TypeOf value Is DateTime Then
            Dim d As DateTime = CType(value, DateTime)
            Dim ticks As Long = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
            d = d.Date.AddTicks(CLng(Math.Round(ticks / 0.3 * 10000)))
            Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
        End If
        If TypeOf value Is Guid Then Return value.ToString()
        If TypeOf value Is Boolean Then Return If(CBool(value), 1L, 0L)
        ' Decimal values become Double, so digits beyond its precision are lost, unlike SQL
        ' Server's decimal and money columns, which keep them exactly.
        If TypeOf value Is Decimal Then Return Convert.ToDouble(value)
        Return value
    End Function

    ''' <summary>The SQL Server type of a column that SQLite gives no declared type, from its first value.</summary>
    Private Shared Function TypeOfValues(ByVal rows As List(Of Object()), ByVal c As Integer) As String
        For Each row In rows
            If TypeOf row(c) Is Int64 Then Return "bigint"
            If TypeOf row(c) Is Double Then Return "float"
            If Not TypeOf row(c) Is DBNull Then Return "nvarchar"
        Next
        Return "nvarchar"
    End Function

    ''' <summary>
    ''' The SQL Server type of a select item that is not a plain column: CONVERT, COUNT, SUM of a
    ''' column, or a column of a table in the statement; Nothing when it is none of these.
    ''' </summary>
    Private Function InferType(ByVal expr As List(Of Token), ByVal aliases As Dictionary(Of String, String)) As String
        Dim t As Token = expr(0)
        If expr.Count > 2 AndAlso expr(1).IsSym("(") AndAlso Tsql.Closing(expr, 1) = expr.Count - 1 Then
            Dim args = Tsql.SplitList(expr, 2, expr.Count - 1)
            If t.IsWord("CONVERT") Then Return Tsql.Join(args(0)).Replace(" ", "").ToLowerInvariant()
            If t.IsWord("COUNT") Then Return "int"
            If t.IsWord("SUM") Then Return InferType(args(0), aliases)
            Return Nothing
        End If
        If Not t.IsName Then Return Nothing
        Dim i As Integer = 0
        Dim parts = Tsql.ReadName(expr, i)
        Dim table As String = Nothing
        If i <> expr.Count OrElse parts.Count < 2 OrElse Not aliases.TryGetValue(parts(parts.Count - 2), table) Then Return Nothing
        Return ColumnType(table, parts(parts.Count - 1))
    End Function

    Public Shared Function Scale(ByVal sqlType As String) As Integer
        Dim comma As Integer = sqlType.IndexOf(","c)
        If comma < 0 Then Return 0
        Return Integer.Parse(sqlType.Substring(comma + 1).TrimEnd(")"c, " "c))
    End Function

    Private Function ColumnType(ByVal table As String, ByVal column As String) As String
        Dim cols As Dictionary(Of String, String) = Nothing
        If Not columnTypes.TryGetValue(table, cols) Then
            cols = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Using cmd = conn.CreateCommand()
                cmd.CommandText = "PRAGMA table_info(""" & table & """)"
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        cols(r.GetString(1)) = r.GetString(2)
                    End While
                End Using
            End Using
            columnTypes(table) = cols
        End If
        Dim typeName As String = Nothing
        cols.TryGetValue(column, typeName)
        Return typeName
    End Function

    ''' <summary>
    ''' CREATE TABLE as the schema scripts write it: columns of type [(size)], IDENTITY, [NOT] NULL,
    ''' PRIMARY KEY and DEFAULT (value). Text compares without case, as SQL Server's default collation.
    ''' </summary>
    Private Sub CreateTable(ByVal stmt As List(Of Token))
        Dim i As Integer = 2
        Dim parts = Tsql.ReadName(stmt, i)
        Dim table As String = """" & parts(parts.Count - 1) & """"
        Dim defs As New List(Of String)
        Dim identity As String = Nothing
        Dim dates As New List(Of String)
        For Each def In Tsql.SplitList(stmt, i + 1, Tsql.Closing(stmt, i))
            Dim typeName As String = def(1).Text
            Dim j As Integer = 2
            If j < def.Count AndAlso def(j).IsSym("(") Then
                Dim c As Integer = Tsql.Closing(def, j)
                Dim size As String = Tsql.Join(def.GetRange(j + 1, c - j - 1)).Replace(" ", "")
                If Not size.Equals("max", StringComparison.OrdinalIgnoreCase) Then typeName &= "(" & size & ")"
                j = c + 1
            End If
            Dim sql As String = """" & def(0).Text & """ " & typeName
            ' SQLite's NOCASE folds only ASCII letters, so accented and other non-ASCII text still
            ' compares by case here, unlike SQL Server's case-insensitive default collations.
            If Tsql.SqliteType(typeName) = "TEXT" Then sql &= " COLLATE NOCASE"
            If {"datetime", "date"}.Contains(Tsql.BaseType(typeName)) Then
                dates.Add(String.Format("""{0}"" = COALESCE(strftime('%Y-%m-%d %H:%M:%f', ""{0}""), ""{0}"")", def(0).Text))
            End If
            If def.Exists(Function(t) t.IsWord("IDENTITY")) Then
                ' The key may stay NULL in the INSERT: the trigger below sets it.
                sql &= " UNIQUE"
                identity = def(0).Text
            Else
                If def.Exists(Function(t) t.IsWord("NOT")) Then sql &= " NOT NULL"
                If def.Exists(Function(t) t.IsWord("PRIMARY")) Then sql &= " PRIMARY KEY"
            End If
            Dim defaultAt As Integer = def.FindIndex(Function(t) t.IsWord("DEFAULT"))
            If defaultAt >= 0 Then sql &= " DEFAULT " & Tsql.Translate(def.GetRange(defaultAt + 1, Tsql.Closing(def, defaultAt + 1) - defaultAt), Database)
            defs.Add(sql)
        Next
        Exec("CREATE TABLE " & table & " (" & String.Join(", ", defs) & ")")
        If identity IsNot Nothing Then
            ' IDENTITY: a row inserted without the key takes its rowid, which last_insert_rowid() returns.
            Exec("CREATE TRIGGER ""identity_" & parts(parts.Count - 1) & """ AFTER INSERT ON " & table & " WHEN NEW.""" & identity & """ IS NULL BEGIN UPDATE " & table & " SET """ & identity & """ = NEW.rowid WHERE rowid = NEW.rowid; END")
        End If
        If dates.Count > 0 Then
            ' A date written as text ('2026-12-10', '2026-12-10T09:00:00') is kept in the form that
            ' ToSqlite gives a parameter, so that LINQ to SQL's checks of the values it read match.
            For Each ev In {"INSERT", "UPDATE"}
                Exec("CREATE TRIGGER ""dates_" & ev & "_" & parts(parts.Count - 1) & """ AFTER " & ev & " ON " & table & " BEGIN UPDATE " & table & " SET " & String.Join(", ", dates) & " WHERE rowid = NEW.rowid; END")
            Next
        End If
        columnTypes.Clear()
    End Sub

    Private Sub CreateProcedure(ByVal stmt As List(Of Token))
        Dim i As Integer = 2
        Dim parts = Tsql.ReadName(stmt, i)
        Dim asAt As Integer = i
        While asAt < stmt.Count AndAlso Not stmt(asAt).IsWord("AS") : asAt += 1 : End While
        Dim names As New List(Of String)
        For Each p In Tsql.SplitList(stmt, i, asAt)
            names.Add(p(0).Text.ToLowerInvariant())
        Next
        Dim body As String = String.Join(" ", stmt.Skip(asAt + 1).Select(Function(t) If(t.Kind = TokenKind.Str, "N'" & t.Text.Replace("'", "''") & "'", If(t.Kind = TokenKind.Ident, "[" & t.Text & "]", t.Text))))
        Using cmd = conn.CreateCommand()
            ' OR REPLACE lets a second CREATE PROCEDURE of the same name overwrite the first,
            ' where SQL Server fails because the object already exists.
            cmd.CommandText = "INSERT OR REPLACE INTO __procedures (name, params, body) VALUES (@n, @p, @b)"
            cmd.Parameters.Add(New SqliteParameter("@n", parts(parts.Count - 1)))
            cmd.Parameters.Add(New SqliteParameter("@p", String.Join(vbLf, names)))
            cmd.Parameters.Add(New SqliteParameter("@b", body))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function ProcedureExists(ByVal name As String) As Boolean
        Using cmd = conn.CreateCommand()
            cmd.CommandText = "SELECT COUNT(*) FROM __procedures WHERE name = @n"
            cmd.Parameters.Add(New SqliteParameter("@n", name))
            Return Convert.ToInt64(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>Runs a stored procedure: its parameters take the arguments in order.</summary>
    Private Sub RunProcedure(ByVal name As String, ByVal args As List(Of List(Of Token)), ByVal params As Dictionary(Of String, Object), ByVal results As List(Of Result))
        Dim declared As String = Nothing, body As String = Nothing
        Using cmd = conn.CreateCommand()
            cmd.CommandText = "SELECT params, body FROM __procedures WHERE name = @n"
            cmd.Parameters.Add(New SqliteParameter("@n", name))
            Using r = cmd.ExecuteReader()
                If Not r.Read() Then Throw New InvalidOperationException("Could not find stored procedure '" & name & "'.")
                declared = r.GetString(0)
                body = r.GetString(1)
            End Using
        End Using
        Dim procParams As New Dictionary(Of String, Object)
        Dim names As String() = declared.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Arguments bind by position only, so the named form @param = value is not matched by
        ' name. A parameter left without an argument is then bound as NULL by Run, where SQL
        ' Server reports a missing parameter that has no default.
        For a As Integer = 0 To Math.Min(args.Count, names.Length) - 1
            procParams(names(a)) = Literal(args(a), params)
        Next
        For Each stmt In Tsql.SplitStatements(Tsql.Tokenize(body))
            ExecuteStatement(stmt, procParams, results)
        Next
    End Sub

    ''' <summary>The value of an EXEC argument: a parameter, a number, a string or NULL.</summary>
    Private Shared Function Literal(ByVal tokens As List(Of Token), ByVal params As Dictionary(Of String, Object)) As Object
        Dim t As Token = tokens(0)
        If t.Kind = TokenKind.Param Then
            Dim v As Object = Nothing
            If params IsNot Nothing Then params.TryGetValue(t.Text.ToLowerInvariant(), v)
            Return v
        End If
        If t.Kind = TokenKind.Num Then Return Double.Parse(t.Text, CultureInfo.InvariantCulture)
        If t.IsWord("NULL") Then Return Nothing
        Return t.Text
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        conn.Dispose()
    End Sub
End Class
