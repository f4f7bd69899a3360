' Stand-in for SQL Server: reads the T-SQL that BradaBex, LINQ to SQL and the schema scripts send,
' and writes the SQLite statements that do the same work.
Imports System.Text

''' <summary>
''' Rewrites T-SQL as SQLite in three passes: the text is cut into tokens, the tokens are cut into
''' statements, and each statement is rewritten token by token, with the helpers below finding
''' matching parentheses, comma lists and dotted names on the way. Aliases and SelectItems read a
''' statement's tables and select list without rewriting it.
''' </summary>
Public Enum TokenKind
    Word
    Ident
    Str
    Num
    Param
    Sym
End Enum

Public Class Token
    Public Kind As TokenKind
    Public Text As String

    Public Sub New(ByVal kind As TokenKind, ByVal text As String)
        Me.Kind = kind
        Me.Text = text
    End Sub

    Public Function IsWord(ByVal ParamArray words As String()) As Boolean
        If Kind <> TokenKind.Word Then Return False
        For Each w In words
            If String.Equals(Text, w, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    Public Function IsSym(ByVal s As String) As Boolean
        Return Kind = TokenKind.Sym AndAlso Text = s
    End Function

    Public ReadOnly Property IsName As Boolean
        Get
            Return Kind = TokenKind.Word OrElse Kind = TokenKind.Ident
        End Get
    End Property
End Class

Public Class Tsql

    Private Shared ReadOnly Starters As String() = {"INSERT", "UPDATE", "DELETE", "EXEC", "EXECUTE", "CREATE"}
    Private Shared ReadOnly NotAliases As String() = {"WHERE", "ON", "INNER", "LEFT", "RIGHT", "OUTER", "CROSS", "JOIN", "ORDER", "GROUP"}

    Public Shared Function Tokenize(ByVal sql As String) As List(Of Token)
        Dim list As New List(Of Token)
        Dim i As Integer = 0
        While i < sql.Length
            Dim c As Char = sql(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "-"c Then
                While i < sql.Length AndAlso sql(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "*"c Then
                Dim e As Integer = sql.IndexOf("*/", i + 2)
                i = If(e < 0, sql.Length, e + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                Dim sb As New StringBuilder
                i += 1
                While i < sql.Length
                    If sql(i) = "'"c Then
                        If i + 1 < sql.Length AndAlso sql(i + 1) = "'"c Then
                            sb.Append("'"c) : i += 2
                        Else
                            i += 1 : Exit While
                        End If
                    Else
                        sb.Append(sql(i)) : i += 1
                    End If
                End While
                list.Add(New Token(TokenKind.Str, sb.ToString()))
            ElseIf c = "["c OrElse c = """"c Then
                Dim close As Char = If(c = "["c, "]"c, """"c)
                Dim e As Integer = sql.IndexOf(close, i + 1)
                If e < 0 Then e = sql.Length
                list.Add(New Token(TokenKind.Ident, sql.Substring(i + 1, e - i - 1)))
                i = e + 1
            ElseIf Char.IsDigit(c) Then
                Dim s As Integer = i
                ' A number is only digits and dots, so SQL Server's 0x binary literals and
                ' exponents such as 1E3 come out as a number followed by a word.
                While i < sql.Length AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                list.Add(New Token(TokenKind.Num, sql.Substring(s, i - s)))
            ElseIf c = "@"c OrElse Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                Dim s As Integer = i
                i += 1
                While i < sql.Length AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "@"c OrElse sql(i) = "$"c OrElse sql(i) = "#"c) : i += 1 : End While
                list.Add(New Token(If(c = "@"c, TokenKind.Param, TokenKind.Word), sql.Substring(s, i - s)))
            Else
                Dim two As String = If(i + 1 < sql.Length, sql.Substring(i, 2), "")
                If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" Then
                    list.Add(New Token(TokenKind.Sym, two)) : i += 2
                Else
                    list.Add(New Token(TokenKind.Sym, c.ToString())) : i += 1
                End If
            End If
        End While
        Return list
    End Function

    ''' <summary>Splits a batch into statements, as SQL Server reads them without semicolons.</summary>
    Public Shared Function SplitStatements(ByVal tokens As List(Of Token)) As List(Of List(Of Token))
        Dim result As New List(Of List(Of Token))
        Dim current As New List(Of Token)
        Dim depth As Integer = 0
        For Each t In tokens
            If current.Count > 0 AndAlso current(0).IsWord("CREATE") AndAlso current.Count > 1 AndAlso current(1).IsWord("PROCEDURE", "PROC") Then
                current.Add(t)
                Continue For
            End If
            If t.IsSym("(") Then depth += 1
            If t.IsSym(")") Then depth -= 1
            If depth = 0 Then
                Dim split As Boolean = False
                If t.IsSym(";") OrElse t.IsWord("BEGIN", "END") Then
                    If current.Count > 0 Then result.Add(current)
                    current = New List(Of Token)
                    Continue For
                ElseIf t.IsWord(Starters) Then
                    split = True
                ElseIf t.IsWord("SET") Then
                    split = current.Count = 0 OrElse Not current(0).IsWord("UPDATE")
                ElseIf t.IsWord("SELECT") AndAlso current.Count > 0 Then
                    ' INSERT ... SELECT is one statement; INSERT ... VALUES (...) SELECT ... is two.
                    split = Not current(0).IsWord("INSERT") OrElse current.Exists(Function(x) x.IsWord("VALUES"))
                End If
                If split AndAlso current.Count > 0 Then
                    result.Add(current)
                    current = New List(Of Token)
                End If
            End If
            current.Add(t)
        Next
        If current.Count > 0 Then result.Add(current)
        Return result
    End Function

    ''' <summary>Reads a dotted name at index i (for example rightfax..groups, dbo.Fax, t0.FID); i ends after it.</summary>
    Public Shared Function ReadName(ByVal tokens As List(Of Token), ByRef i As Integer) As List(Of String)
        Dim parts As New List(Of String)
        parts.Add(tokens(i).Text)
        i += 1
        While i < tokens.Count AndAlso tokens(i).IsSym(".")
            i += 1
            If i < tokens.Count AndAlso (tokens(i).IsName OrElse tokens(i).IsSym("*")) Then
                parts.Add(tokens(i).Text)
                i += 1
            Else
                parts.Add("")
            End If
        End While
        Return parts
    End Function

    ''' <summary>Finds the index of the parenthesis that closes the one at index open.</summary>
    Public Shared Function Closing(ByVal tokens As List(Of Token), ByVal open As Integer) As Integer
        Dim depth As Integer = 0
        For j As Integer = open To tokens.Count - 1
            If tokens(j).IsSym("(") Then depth += 1
            If tokens(j).IsSym(")") Then
                depth -= 1
                If depth = 0 Then Return j
            End If
        Next
        Return tokens.Count - 1
    End Function

    ''' <summary>Splits tokens(from..upTo-1) at the commas outside parentheses.</summary>
    Public Shared Function SplitList(ByVal tokens As List(Of Token), ByVal from As Integer, ByVal upTo As Integer) As List(Of List(Of Token))
        Dim items As New List(Of List(Of Token))
        Dim cur As New List(Of Token)
        Dim depth As Integer = 0
        For j As Integer = from To upTo - 1
            Dim t As Token = tokens(j)
            If t.IsSym("(") Then depth += 1
            If t.IsSym(")") Then depth -= 1
            If depth = 0 AndAlso t.IsSym(",") Then
                items.Add(cur)
                cur = New List(Of Token)
            Else
                cur.Add(t)
            End If
        Next
        If cur.Count > 0 Then items.Add(cur)
        Return items
    End Function

    Public Shared Function SqliteType(ByVal sqlType As String) As String
        Select Case BaseType(sqlType)
            Case "bigint", "int", "smallint", "tinyint", "bit"
                Return "INTEGER"
            Case "float", "money", "decimal"
                Return "REAL"
            Case Else
                Return "TEXT"
        End Select
    End Function

    Public Shared Function BaseType(ByVal sqlType As String) As String
        Dim t As String = sqlType.Trim().ToLowerInvariant()
        Dim p As Integer = t.IndexOf("("c)
        If p >= 0 Then t = t.Substring(0, p)
        Return t.Trim()
    End Function

    Public Shared Function Join(ByVal tokens As List(Of Token)) As String
        Return String.Join(" ", tokens.Select(Function(t) If(t.Kind = TokenKind.Str, "'" & t.Text & "'", t.Text)))
    End Function

    ''' <summary>Writes one T-SQL statement as SQLite.</summary>
    Public Shared Function Translate(ByVal tokens As List(Of Token), ByVal currentDb As String) As String
        Dim sb As New StringBuilder
        Dim limits As New Dictionary(Of Integer, String)
        Dim depth As Integer = 0
        Dim i As Integer = 0
        While i < tokens.Count
            Dim t As Token = tokens(i)
            Dim nextIsOpen As Boolean = i + 1 < tokens.Count AndAlso tokens(i + 1).IsSym("(")
            If t.IsSym("(") Then
                depth += 1
                sb.Append("( ")
                i += 1
            ElseIf t.IsSym(")") Then
                If limits.ContainsKey(depth) Then sb.Append("LIMIT " & limits(depth) & " ") : limits.Remove(depth)
                depth -= 1
                sb.Append(") ")
                i += 1
            ElseIf t.IsWord("TOP") Then
                ' TOP is read only in the form TOP (n), with the count taken from the parenthesis
                ' after it; SQL Server also takes TOP n without one.
                Dim c As Integer = Closing(tokens, i + 1)
                limits(depth) = Translate(tokens.GetRange(i + 2, c - i - 2), currentDb)
                i = c + 1
            ElseIf t.IsWord("CONVERT") AndAlso nextIsOpen Then
                Dim c As Integer = Closing(tokens, i + 1)
                ' Only the first two CONVERT arguments are used: a third, style argument, which
                ' SQL Server uses to format dates and numbers, is dropped.
                Dim args = SplitList(tokens, i + 2, c)
                sb.Append("CAST( " & Translate(args(1), currentDb) & " AS " & SqliteType(Join(args(0))) & " ) ")
                i = c + 1
            ElseIf t.IsWord("SCOPE_IDENTITY") AndAlso nextIsOpen Then
                sb.Append("last_insert_rowid() ")
                i += 3
            ElseIf t.Kind = TokenKind.Word AndAlso nextIsOpen AndAlso t.IsWord("SUBSTRING", "LEN") Then
                sb.Append(If(t.IsWord("SUBSTRING"), "substr", "length") & " ")
                i += 1
            ElseIf t.Kind = TokenKind.Param Then
                sb.Append(t.Text.ToLowerInvariant() & " ")
                i += 1
            ElseIf t.Kind = TokenKind.Str Then
                sb.Append("'" & t.Text.Replace("'", "''") & "' ")
                i += 1
            ElseIf t.IsName AndAlso i + 1 < tokens.Count AndAlso tokens(i + 1).IsSym(".") Then
                Dim parts = ReadName(tokens, i)
                sb.Append(QualifiedName(parts, currentDb) & " ")
            ElseIf t.Kind = TokenKind.Ident Then
                sb.Append("""" & t.Text & """ ")
                i += 1
            Else
                sb.Append(t.Text & " ")
                i += 1
            End If
        End While
        If limits.ContainsKey(0) Then sb.Append("LIMIT " & limits(0))
        Return sb.ToString()
    End Function

    ''' <summary>A name as SQLite reads it: dbo. dropped, another database's table (rightfax..groups) as rightfax."groups".</summary>
    Public Shared Function QualifiedName(ByVal parts As List(Of String), ByVal currentDb As String) As String
        Dim last As String = parts(parts.Count - 1)
        Dim name As String = If(last = "*", "*", """" & last & """")
        If parts.Count >= 3 Then
            Dim db As String = parts(parts.Count - 3)
            If db = "" OrElse String.Equals(db, currentDb, StringComparison.OrdinalIgnoreCase) Then Return name
            Return db.ToLowerInvariant() & "." & name
        End If
        If parts.Count = 2 AndAlso Not String.Equals(parts(0), "dbo", StringComparison.OrdinalIgnoreCase) Then
            Return """" & parts(0) & """." & name
        End If
        Return name
    End Function

    ''' <summary>The tables that FROM and JOIN name in a statement, by alias and by name.</summary>
    Public Shared Function Aliases(ByVal tokens As List(Of Token)) As Dictionary(Of String, String)
        Dim map As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For i As Integer = 0 To tokens.Count - 2
            If Not tokens(i).IsWord("FROM", "JOIN") OrElse Not tokens(i + 1).IsName Then Continue For
            Dim j As Integer = i + 1
            Dim parts = ReadName(tokens, j)
            Dim table As String = parts(parts.Count - 1)
            map(table) = table
            If j < tokens.Count AndAlso tokens(j).IsWord("AS") Then j += 1
            If j < tokens.Count AndAlso tokens(j).IsName AndAlso Not tokens(j).IsWord(NotAliases) Then map(tokens(j).Text) = table
        Next
        Return map
    End Function

    ''' <summary>The select list of a SELECT statement, by output name.</summary>
    Public Shared Function SelectItems(ByVal tokens As List(Of Token)) As Dictionary(Of String, List(Of Token))
        Dim items As New Dictionary(Of String, List(Of Token))(StringComparer.OrdinalIgnoreCase)
        Dim start As Integer = tokens.FindIndex(Function(t) t.IsWord("SELECT"))
        If start < 0 Then Return items
        start += 1
        If start < tokens.Count AndAlso tokens(start).IsWord("DISTINCT") Then start += 1
        If start < tokens.Count AndAlso tokens(start).IsWord("TOP") Then start = Closing(tokens, start + 1) + 1
        Dim upTo As Integer = start
        Dim depth As Integer = 0
        While upTo < tokens.Count
            If tokens(upTo).IsSym("(") Then depth += 1
            If tokens(upTo).IsSym(")") Then depth -= 1
            If depth = 0 AndAlso tokens(upTo).IsWord("FROM") Then Exit While
            upTo += 1
        End While
        For Each item In SplitList(tokens, start, upTo)
            If item.Count = 0 Then Continue For
            Dim name As String = item(item.Count - 1).Text
            Dim expr As List(Of Token) = item
            If item.Count >= 2 AndAlso item(item.Count - 2).IsWord("AS") Then
                expr = item.GetRange(0, item.Count - 2)
            End If
            items(name) = expr
        Next
        Return items
    End Function

End Class
