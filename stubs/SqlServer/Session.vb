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

    Public ReadOnly Folder As String
    Public Database As String
    Private conn As SqliteConnection
    Private attached As New HashSet(Of String)
    Private columnTypes As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
    Public InTransaction As Boolean

    Public Sub New(ByVal folder As String, ByVal database As String)
        Me.Folder = folder
        Use(database)
    End Sub

    Public Shared Function FileOf(ByVal folder As String, ByVal database As String) As String
        Return Path.Combine(folder, database.ToLowerInvariant() & ".db")
    End Function

    Private Shared Function Open(ByVal file As String) As SqliteConnection
        Dim c As New SqliteConnection("Data Source=" & file & ";Version=3;Default Timeout=60;Journal Mode=WAL")
        c.Open()
        Using cmd = c.CreateCommand()
            cmd.CommandText = "CREATE TABLE IF NOT EXISTS __procedures (name TEXT PRIMARY KEY COLLATE NOCASE, params TEXT, body TEXT)"
            cmd.ExecuteNonQuery()
        End Using
        Return c
    End Function

    Public Sub Use(ByVal database As String)
        If Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_TRACE") = "1" Then Console.Error.WriteLine("USE " & database)
        If InTransaction Then Throw New InvalidOperationException("USE is not allowed in a transaction.")
        If conn IsNot Nothing Then conn.Dispose()
        Me.Database = database
        conn = Open(FileOf(Folder, database))
        attached.Clear()
        columnTypes.Clear()
        For Each f In Directory.GetFiles(Folder, "*.db")
            Attach(Path.GetFileNameWithoutExtension(f))
        Next
    End Sub

    Private Sub Attach(ByVal db As String)
        db = db.ToLowerInvariant()
        If db = Database.ToLowerInvariant() OrElse attached.Contains(db) OrElse InTransaction Then Return
        If Not File.Exists(FileOf(Folder, db)) Then Open(FileOf(Folder, db)).Dispose()
        Exec("ATTACH DATABASE '" & FileOf(Folder, db).Replace("'", "''") & "' AS """ & db & """")
        attached.Add(db)
    End Sub

    Private Function Exec(ByVal sql As String) As Integer
        Using cmd = conn.CreateCommand()
            cmd.CommandText = sql
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Public Sub BeginTransaction()
        If Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_TRACE") = "1" Then Console.Error.WriteLine("BEGIN TRANSACTION in " & Database)
        If Not InTransaction Then Exec("BEGIN IMMEDIATE")
        InTransaction = True
    End Sub

    Public Sub EndTransaction(ByVal commit As Boolean)
        If Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_TRACE") = "1" Then Console.Error.WriteLine(If(commit, "COMMIT in ", "ROLLBACK in ") & Database)
        If InTransaction Then Exec(If(commit, "COMMIT", "ROLLBACK"))
        InTransaction = False
    End Sub

    ''' <summary>Runs a batch; a failing statement ends it with a result that holds the error.</summary>
    Public Function ExecuteBatch(ByVal sql As String, ByVal params As Dictionary(Of String, Object), ByVal types As Dictionary(Of String, String)) As List(Of Result)
        Dim results As New List(Of Result)
        Try
            For Each stmt In Tsql.SplitStatements(Tsql.Tokenize(sql))
                ExecuteStatement(stmt, params, types, results)
            Next
        Catch ex As Exception
            If Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_TRACE") = "1" Then Console.Error.WriteLine("  !! " & ex.Message)
            results.Add(New Result With {.Err = ex.Message})
        End Try
        Return results
    End Function

    Private Sub ExecuteStatement(ByVal stmt As List(Of Token), ByVal params As Dictionary(Of String, Object), ByVal types As Dictionary(Of String, String), ByVal results As List(Of Result))
        Dim first As Token = stmt(0)
        If first.IsWord("CREATE") AndAlso stmt.Count > 1 AndAlso stmt(1).IsWord("PROCEDURE", "PROC") Then
            CreateProcedure(stmt)
        ElseIf first.IsWord("CREATE") AndAlso stmt.Count > 1 AndAlso stmt(1).IsWord("TABLE") Then
            CreateTable(stmt)
        ElseIf first.IsWord("CREATE") AndAlso stmt.Count > 1 AndAlso stmt(1).IsWord("DATABASE") Then
            If Not File.Exists(FileOf(Folder, stmt(2).Text)) Then Open(FileOf(Folder, stmt(2).Text)).Dispose()
            Attach(stmt(2).Text)
        ElseIf first.IsWord("USE") Then
            Use(stmt(1).Text)
        ElseIf first.IsWord("SET", "PRINT") Then
            ' Session options such as SET NOCOUNT ON change nothing here.
        ElseIf first.IsWord("BEGIN") Then
            BeginTransaction()
        ElseIf first.IsWord("COMMIT", "ROLLBACK") Then
            EndTransaction(first.IsWord("COMMIT"))
        ElseIf first.IsWord("EXEC", "EXECUTE") Then
            Dim i As Integer = 1
            Dim name = Tsql.ReadName(stmt, i)
            RunProcedure(name(name.Count - 1), Tsql.SplitList(stmt, i, stmt.Count), params, types, results)
        ElseIf stmt.All(Function(t) t.IsName OrElse t.IsSym(".")) AndAlso ProcedureExists(stmt(stmt.Count - 1).Text) Then
            RunProcedure(stmt(stmt.Count - 1).Text, New List(Of List(Of Token)), params, types, results)
        Else
            results.Add(Run(stmt, params, types))
        End If
    End Sub

    Private Function Run(ByVal stmt As List(Of Token), ByVal params As Dictionary(Of String, Object), ByVal types As Dictionary(Of String, String)) As Result
        Dim dbs As New HashSet(Of String)
        Dim text As String = Tsql.Translate(stmt, Database, dbs)
        If Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_TRACE") = "1" Then Console.Error.WriteLine(Tsql.Join(stmt) & vbLf & "  -> " & text)
        For Each db In dbs
            Attach(db)
        Next
        Dim result As New Result
        Using cmd = conn.CreateCommand()
            cmd.CommandText = text
            Dim bound As New HashSet(Of String)
            For Each t In stmt
                Dim name As String = t.Text.ToLowerInvariant()
                If t.Kind = TokenKind.Param AndAlso Not name.StartsWith("@@") AndAlso bound.Add(name) Then
                    Dim value As Object = Nothing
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
                        For c As Integer = 0 To reader.FieldCount - 1
                            Try
                                row(c) = reader.GetValue(c)
                            Catch
                                row(c) = reader.GetString(c)
                            End Try
                        Next
                        result.Rows.Add(row)
                    End While
                End Using
                Dim items As Dictionary(Of String, List(Of Token)) = Nothing
                For c As Integer = 0 To result.Columns.Count - 1
                    If Not String.IsNullOrEmpty(result.Columns(c).SqlType) Then Continue For
                    If items Is Nothing Then items = Tsql.SelectItems(stmt)
                    Dim expr As List(Of Token) = Nothing
                    Dim typeName As String = Nothing
                    If items.TryGetValue(result.Columns(c).Name, expr) Then typeName = InferType(expr, Tsql.Aliases(stmt, Database), types)
                    If typeName Is Nothing Then typeName = TypeOfValues(result.Rows, c)
                    result.Columns(c).SqlType = typeName
                Next
                result.Count = result.Rows.Count
            Else
                result.Command = If(stmt(0).IsWord("INSERT"), 195, If(stmt(0).IsWord("DELETE"), 196, If(stmt(0).IsWord("UPDATE"), 197, 0)))
                result.Count = cmd.ExecuteNonQuery()
                If stmt(0).IsWord("DROP", "ALTER") Then columnTypes.Clear()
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
        If TypeOf value Is Decimal Then Return Convert.ToDouble(value)
        Return value
    End Function

    Private Shared Function TypeOfValues(ByVal rows As List(Of Object()), ByVal c As Integer) As String
        For Each row In rows
            Dim v As Object = row(c)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
            If TypeOf v Is Int32 Then Return "int"
            If TypeOf v Is Int64 Then Return "bigint"
            If TypeOf v Is Double Then Return "float"
            If TypeOf v Is Decimal Then Return "decimal(38,10)"
            If TypeOf v Is Boolean Then Return "bit"
            If TypeOf v Is DateTime Then Return "datetime"
            If TypeOf v Is Guid Then Return "uniqueidentifier"
            Return "nvarchar"
        Next
        Return "nvarchar"
    End Function

    ''' <summary>The SQL Server type of a select item that is not a plain column.</summary>
    Private Function InferType(ByVal expr As List(Of Token), ByVal aliases As Dictionary(Of String, String()), ByVal types As Dictionary(Of String, String)) As String
        If expr.Count = 0 Then Return Nothing
        Dim t As Token = expr(0)
        Dim wholeCall As Boolean = expr.Count > 2 AndAlso expr(1).IsSym("(") AndAlso Tsql.Closing(expr, 1) = expr.Count - 1
        If t.IsSym("(") AndAlso Tsql.Closing(expr, 0) = expr.Count - 1 Then Return InferType(expr.GetRange(1, expr.Count - 2), aliases, types)
        If wholeCall Then
            Dim args = Tsql.SplitList(expr, 2, expr.Count - 1)
            Select Case t.Text.ToUpperInvariant()
                Case "CONVERT" : Return Tsql.Join(args(0)).Replace(" ", "").ToLowerInvariant()
                Case "CAST"
                    Dim asAt As Integer = expr.FindLastIndex(Function(x) x.IsWord("AS"))
                    Return Tsql.Join(expr.GetRange(asAt + 1, expr.Count - asAt - 2)).Replace(" ", "").ToLowerInvariant()
                Case "COUNT" : Return "int"
                Case "COUNT_BIG" : Return "bigint"
                Case "LEN", "DATALENGTH", "CHARINDEX" : Return "int"
                Case "SUBSTRING", "LEFT", "RIGHT", "UPPER", "LOWER", "LTRIM", "RTRIM", "REPLACE" : Return "nvarchar"
                Case "ISNULL", "COALESCE", "MIN", "MAX" : Return InferType(args(0), aliases, types)
                Case "SUM", "AVG"
                    Dim inner As String = InferType(args(0), aliases, types)
                    If inner Is Nothing Then Return Nothing
                    Select Case Tsql.BaseType(inner)
                        Case "tinyint", "smallint", "bit" : Return "int"
                        Case "decimal", "numeric" : Return "decimal(38," & Scale(inner) & ")"
                        Case "real" : Return "float"
                    End Select
                    Return inner
            End Select
            Return Nothing
        End If
        If t.IsWord("CASE") Then
            Dim thenAt As Integer = expr.FindIndex(Function(x) x.IsWord("THEN"))
            If thenAt < 0 Then Return Nothing
            Dim e As Integer = thenAt + 1
            Dim depth As Integer = 0
            While e < expr.Count
                If expr(e).IsSym("(") Then depth += 1
                If expr(e).IsSym(")") Then depth -= 1
                If depth = 0 AndAlso expr(e).IsWord("WHEN", "ELSE", "END") Then Exit While
                e += 1
            End While
            Return InferType(expr.GetRange(thenAt + 1, e - thenAt - 1), aliases, types)
        End If
        If expr.Count = 1 AndAlso t.Kind = TokenKind.Param Then
            Dim typeName As String = Nothing
            If types IsNot Nothing AndAlso types.TryGetValue(t.Text.ToLowerInvariant(), typeName) Then Return typeName
            Return Nothing
        End If
        If expr.Count = 1 AndAlso t.Kind = TokenKind.Str Then Return "nvarchar"
        If expr.Count = 1 AndAlso t.Kind = TokenKind.Num Then Return If(t.Text.Contains("."), "decimal(18," & (t.Text.Length - t.Text.IndexOf("."c) - 1) & ")", "int")
        If t.IsName Then
            Dim i As Integer = 0
            Dim parts = Tsql.ReadName(expr, i)
            If i <> expr.Count Then Return Nothing
            Dim column As String = parts(parts.Count - 1)
            If parts.Count >= 2 Then
                Dim table As String() = Nothing
                If aliases.TryGetValue(parts(parts.Count - 2), table) Then Return ColumnType(table(0), table(1), column)
                Return Nothing
            End If
            For Each table In aliases.Values
                Dim typeName As String = ColumnType(table(0), table(1), column)
                If typeName IsNot Nothing Then Return typeName
            Next
        End If
        Return Nothing
    End Function

    Public Shared Function Scale(ByVal sqlType As String) As Integer
        Dim comma As Integer = sqlType.IndexOf(","c)
        If comma < 0 Then Return 0
        Return Integer.Parse(sqlType.Substring(comma + 1).TrimEnd(")"c, " "c))
    End Function

    Private Function ColumnType(ByVal db As String, ByVal table As String, ByVal column As String) As String
        Dim key As String = db & "|" & table
        Dim cols As Dictionary(Of String, String) = Nothing
        If Not columnTypes.TryGetValue(key, cols) Then
            cols = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Using cmd = conn.CreateCommand()
                cmd.CommandText = "PRAGMA " & If(db = "", "", """" & db & """.") & "table_info(""" & table & """)"
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        cols(r.GetString(1)) = r.GetString(2)
                    End While
                End Using
            End Using
            columnTypes(key) = cols
        End If
        Dim typeName As String = Nothing
        cols.TryGetValue(column, typeName)
        Return typeName
    End Function

    Private Sub CreateTable(ByVal stmt As List(Of Token))
        Dim i As Integer = 2
        Dim parts = Tsql.ReadName(stmt, i)
        Dim dbs As New HashSet(Of String)
        Dim table As String = Tsql.QualifiedName(parts, Database, dbs)
        For Each db In dbs
            Attach(db)
        Next
        Dim plainName As String = """" & parts(parts.Count - 1) & """"
        Dim close As Integer = Tsql.Closing(stmt, i)
        Dim defs As New List(Of String)
        Dim identity As String = Nothing
        For Each def In Tsql.SplitList(stmt, i + 1, close)
            Dim kept = def.Where(Function(t) Not t.IsWord("CLUSTERED", "NONCLUSTERED")).ToList()
            If def(0).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK") Then
                If kept(0).IsWord("CONSTRAINT") Then kept.RemoveRange(0, 2)
                defs.Add(Tsql.Translate(kept, Database, dbs))
                Continue For
            End If
            Dim typeName As String = kept(1).Text
            Dim j As Integer = 2
            If j < kept.Count AndAlso kept(j).IsSym("(") Then
                Dim c As Integer = Tsql.Closing(kept, j)
                Dim size As String = Tsql.Join(kept.GetRange(j + 1, c - j - 1)).Replace(" ", "")
                If Not size.Equals("max", StringComparison.OrdinalIgnoreCase) Then typeName &= "(" & size & ")"
                j = c + 1
            End If
            Dim isIdentity As Boolean = False, notNull As Boolean = False, primary As Boolean = False
            Dim defaultValue As String = Nothing
            While j < kept.Count
                If kept(j).IsWord("IDENTITY") Then
                    isIdentity = True
                    j = If(j + 1 < kept.Count AndAlso kept(j + 1).IsSym("("), Tsql.Closing(kept, j + 1) + 1, j + 1)
                ElseIf kept(j).IsWord("NOT") Then
                    notNull = True : j += 2
                ElseIf kept(j).IsWord("PRIMARY") Then
                    primary = True : j += 2
                ElseIf kept(j).IsWord("CONSTRAINT") Then
                    j += 2
                ElseIf kept(j).IsWord("DEFAULT") Then
                    Dim e As Integer = j + 1
                    While e < kept.Count AndAlso Not kept(e).IsWord("NOT", "NULL", "PRIMARY", "CONSTRAINT", "UNIQUE", "IDENTITY") : e += 1 : End While
                    defaultValue = Tsql.Translate(kept.GetRange(j + 1, e - j - 1), Database, dbs)
                    j = e
                Else
                    j += 1
                End If
            End While
            Dim sql As String = """" & kept(0).Text & """ " & typeName
            If Tsql.SqliteType(typeName) = "TEXT" Then sql &= " COLLATE NOCASE"
            If isIdentity Then
                sql &= " UNIQUE"
                identity = kept(0).Text
            Else
                If notNull Then sql &= " NOT NULL"
                If primary Then sql &= " PRIMARY KEY"
            End If
            If defaultValue IsNot Nothing Then sql &= " DEFAULT (" & defaultValue & ")"
            defs.Add(sql)
        Next
        Exec("CREATE TABLE " & table & " (" & String.Join(", ", defs) & ")")
        If identity IsNot Nothing Then
            ' IDENTITY: a row inserted without the key takes its rowid, which last_insert_rowid() returns.
            Dim schema As String = If(table.Contains("."), table.Substring(0, table.IndexOf("."c) + 1), "")
            Exec("CREATE TRIGGER " & schema & """identity_" & parts(parts.Count - 1) & """ AFTER INSERT ON " & plainName & " WHEN NEW.""" & identity & """ IS NULL BEGIN UPDATE " & plainName & " SET """ & identity & """ = NEW.rowid WHERE rowid = NEW.rowid; END")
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
            Dim d = p.Where(Function(t) Not t.IsSym("(") AndAlso Not t.IsSym(")")).ToList()
            If d.Count = 0 Then Continue For
            Dim eq As Integer = d.FindIndex(Function(t) t.IsSym("="))
            names.Add(d(0).Text.ToLowerInvariant() & " " & Tsql.Join(d.GetRange(1, If(eq < 0, d.Count, eq) - 1)).Replace(" ", "") & If(eq < 0, "", "=" & Tsql.Join(d.GetRange(eq + 1, d.Count - eq - 1))))
        Next
        Dim body As String = String.Join(" ", stmt.Skip(asAt + 1).Select(Function(t) If(t.Kind = TokenKind.Str, "N'" & t.Text.Replace("'", "''") & "'", If(t.Kind = TokenKind.Ident, "[" & t.Text & "]", t.Text))))
        Using cmd = conn.CreateCommand()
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

    ''' <summary>Runs a stored procedure: its parameters take the arguments in order, or by name.</summary>
    Private Sub RunProcedure(ByVal name As String, ByVal args As List(Of List(Of Token)), ByVal params As Dictionary(Of String, Object), ByVal types As Dictionary(Of String, String), ByVal results As List(Of Result))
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
        Dim procTypes As New Dictionary(Of String, String)
        Dim order As New List(Of String)
        For Each line In declared.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim eq As Integer = line.IndexOf("="c)
            Dim head As String() = If(eq < 0, line, line.Substring(0, eq)).Split(" "c)
            order.Add(head(0))
            procTypes(head(0)) = head(1).ToLowerInvariant()
            procParams(head(0)) = If(eq < 0, Nothing, Literal(Tsql.Tokenize(line.Substring(eq + 1)), params))
        Next
        For a As Integer = 0 To args.Count - 1
            Dim arg = args(a)
            If arg.Count >= 3 AndAlso arg(0).Kind = TokenKind.Param AndAlso arg(1).IsSym("=") Then
                procParams(arg(0).Text.ToLowerInvariant()) = Literal(arg.GetRange(2, arg.Count - 2), params)
            ElseIf a < order.Count Then
                procParams(order(a)) = Literal(arg, params)
            End If
        Next
        For Each stmt In Tsql.SplitStatements(Tsql.Tokenize(body))
            ExecuteStatement(stmt, procParams, procTypes, results)
        Next
    End Sub

    Private Shared Function Literal(ByVal tokens As List(Of Token), ByVal params As Dictionary(Of String, Object)) As Object
        If tokens.Count = 0 OrElse tokens(0).IsWord("NULL") Then Return Nothing
        Dim t As Token = tokens(0)
        If t.Kind = TokenKind.Param Then
            Dim v As Object = Nothing
            If params IsNot Nothing Then params.TryGetValue(t.Text.ToLowerInvariant(), v)
            Return v
        End If
        If t.Kind = TokenKind.Num Then
            If t.Text.Contains(".") Then Return Double.Parse(t.Text, CultureInfo.InvariantCulture)
            Return Long.Parse(t.Text, CultureInfo.InvariantCulture)
        End If
        If t.IsSym("-") AndAlso tokens.Count > 1 Then Return -Convert.ToDouble(Literal(tokens.GetRange(1, 1), params))
        Return t.Text
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If InTransaction Then EndTransaction(False)
        conn.Dispose()
    End Sub
End Class
