' Stand-in for SQL Server: one client connection speaking TDS 7.4 (MS-TDS): prelogin without
' encryption, login, SQL batches, RPC sp_executesql and the transaction manager.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Serves one TCP client by reading whole TDS messages and routing prelogin, login, batch, RPC and
''' transaction requests to a Session, which is created at login and disposed when the connection
''' ends. Each reply is written back in packets of the negotiated size. TokenWriter builds the reply
''' tokens and TdsReader parses the RPC parameters.
''' </summary>
Public Class TdsConnection

    Private ReadOnly client As TcpClient
    Private ReadOnly stream As NetworkStream
    Private ReadOnly folder As String
    Private session As Session
    Private packetSize As Integer = 4096

    Public Sub New(ByVal client As TcpClient, ByVal folder As String)
        Me.client = client
        Me.stream = client.GetStream()
        Me.folder = folder
    End Sub

    Public Sub Run()
        Try
            While True
                Dim type As Integer
                Dim message As Byte() = ReadMessage(type)
                If message Is Nothing Then Exit While
                ' Messages of any other type, such as a cancel request, are read and dropped
                ' without a reply, whereas SQL Server acknowledges a cancel.
                Select Case type
                    Case &H12 : Send(&H4, Prelogin())
                    Case &H10 : Send(&H4, Login(message))
                    Case &H1 : Send(&H4, Batch(message))
                    Case &H3 : Send(&H4, Rpc(message))
                    Case &HE : Send(&H4, Transaction(message))
                End Select
            End While
        Catch ex As IOException
        Catch ex As SocketException
        Finally
            If session IsNot Nothing Then session.Dispose()
            client.Close()
        End Try
    End Sub

    Private Function ReadExactly(ByVal count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim read As Integer = 0
        While read < count
            Dim n As Integer = stream.Read(buffer, read, count - read)
            If n <= 0 Then Return Nothing
            read += n
        End While
        Return buffer
    End Function

    Private Function ReadMessage(ByRef type As Integer) As Byte()
        Dim body As New MemoryStream
        Do
            Dim header As Byte() = ReadExactly(8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            Dim length As Integer = header(2) * 256 + header(3)
            Dim data As Byte() = ReadExactly(length - 8)
            If data Is Nothing Then Return Nothing
            body.Write(data, 0, data.Length)
            If (header(1) And 1) = 1 Then Exit Do
        Loop
        Return body.ToArray()
    End Function

    Private Sub Send(ByVal type As Byte, ByVal data As Byte())
        Dim offset As Integer = 0
        Dim id As Integer = 1
        Do
            Dim size As Integer = Math.Min(packetSize - 8, data.Length - offset)
            Dim last As Boolean = offset + size >= data.Length
            Dim packet(size + 7) As Byte
            packet(0) = type
            packet(1) = CByte(If(last, 1, 0))
            packet(2) = CByte((size + 8) >> 8)
            packet(3) = CByte((size + 8) And &HFF)
            packet(6) = CByte(id And &HFF)
            Array.Copy(data, offset, packet, 8, size)
            stream.Write(packet, 0, packet.Length)
            offset += size
            id += 1
            If last Then Exit Do
        Loop
    End Sub

    Private Shared Function Prelogin() As Byte()
        ' Options: version, encryption (not supported), instance, thread id, MARS (off).
        Dim tokens As Byte() = {0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 0, 4, 0, 34, 0, 1, &HFF}
        Dim data As Byte() = {11, 0, 0, 0, 0, 0, 2, 0, 0}
        Return tokens.Concat(data).ToArray()
    End Function

    ''' <summary>
    ''' Any login is accepted because no credentials are read or checked, unlike SQL Server, which
    ''' rejects an unknown login or a wrong password.
    ''' </summary>
    Private Function Login(ByVal m As Byte()) As Byte()
        packetSize = BitConverter.ToInt32(m, 8)
        Dim dbOffset As Integer = BitConverter.ToUInt16(m, 68)
        Dim dbLength As Integer = BitConverter.ToUInt16(m, 70)
        Dim database As String = If(dbLength > 0, Encoding.Unicode.GetString(m, dbOffset, dbLength * 2), "master")
        session = New Session(folder, database)
        Dim w As New TokenWriter
        w.EnvChange(1, database, "master")
        w.Byte1(&HE3)
        w.WriteUShort(CUShort(3 + TokenWriter.Collation.Length))
        w.Byte1(7)
        w.Byte1(CByte(TokenWriter.Collation.Length))
        w.Bytes(TokenWriter.Collation)
        w.Byte1(0)
        Dim name As String = "Microsoft SQL Server"
        w.Byte1(&HAD)
        w.WriteUShort(CUShort(1 + 4 + 1 + name.Length * 2 + 4))
        w.Byte1(1)
        w.Bytes({&H74, 0, 0, 4})
        w.BVarChar(name)
        w.Bytes({11, 0, 0, 0})
        w.EnvChange(4, packetSize.ToString(), "4096")
        w.Bytes(Done(&HFD, 0, 0, 0))
        Return w.ToArray()
    End Function

    Private Shared Function Done(ByVal token As Byte, ByVal status As Integer, ByVal command As Integer, ByVal count As Long) As Byte()
        Dim w As New TokenWriter
        w.Byte1(token)
        w.WriteUShort(CUShort(status))
        w.WriteUShort(CUShort(command))
        w.Bytes(BitConverter.GetBytes(count))
        Return w.ToArray()
    End Function

    Private Shared Function SkipHeaders(ByVal m As Byte()) As Integer
        If m.Length >= 4 Then
            Dim total As Integer = BitConverter.ToInt32(m, 0)
            If total >= 4 AndAlso total <= m.Length Then Return total
        End If
        Return 0
    End Function

    Private Function Batch(ByVal m As Byte()) As Byte()
        Dim start As Integer = SkipHeaders(m)
        Dim sql As String = Encoding.Unicode.GetString(m, start, m.Length - start)
        Return Results(session.ExecuteBatch(sql, Nothing), False)
    End Function

    Private Function Transaction(ByVal m As Byte()) As Byte()
        Dim p As Integer = SkipHeaders(m)
        Dim request As Integer = BitConverter.ToUInt16(m, p)
        Dim w As New TokenWriter
        Try
            Dim descriptor As Byte() = BitConverter.GetBytes(CLng(session.GetHashCode()))
            Select Case request
                Case 5
                    session.BeginTransaction()
                    w.Byte1(&HE3) : w.WriteUShort(CUShort(3 + 8)) : w.Byte1(8) : w.Byte1(8) : w.Bytes(descriptor) : w.Byte1(0)
                Case 7, 8
                    session.EndTransaction(request = 7)
                    w.Byte1(&HE3) : w.WriteUShort(CUShort(3 + 8)) : w.Byte1(CByte(If(request = 7, 9, 10))) : w.Byte1(0) : w.Byte1(8) : w.Bytes(descriptor)
            End Select
            w.Bytes(Done(&HFD, 0, 0, 0))
        Catch ex As Exception
            w.ErrorToken(50000, ex.Message, 16)
            w.Bytes(Done(&HFD, 2, 0, 0))
        End Try
        Return w.ToArray()
    End Function

    ''' <summary>sp_executesql: the statement, the declaration of its parameters, then their values.</summary>
    Private Function Rpc(ByVal m As Byte()) As Byte()
        Dim r As New TdsReader(m, SkipHeaders(m))
        If r.ReadUShort() = &HFFFF Then r.ReadUShort()
        r.ReadUShort()
        Dim values As New List(Of Object)
        Dim params As New Dictionary(Of String, Object)
        While r.Position < m.Length
            Dim name As String = r.Chars(r.Byte1()).ToLowerInvariant()
            r.Byte1()
            Dim value As Object = r.Value()
            If values.Count >= 2 Then params(name) = value
            values.Add(value)
        End While
        Return Results(session.ExecuteBatch(CStr(values(0)), params), True)
    End Function

    Private Shared Function Results(ByVal list As List(Of Result), ByVal rpc As Boolean) As Byte()
        Dim w As New TokenWriter
        Dim doneToken As Byte = CByte(If(rpc, &HFF, &HFD))
        Dim failed As Boolean = False
        For i As Integer = 0 To list.Count - 1
            Dim result As Result = list(i)
            Dim more As Integer = If(i < list.Count - 1 OrElse rpc, 1, 0)
            If result.Err IsNot Nothing Then
                ' The batch stops at its first failing statement, and every error is reported as
                ' number 50000 with severity 16. SQL Server instead gives each error its own
                ' number and severity, and it carries on past errors that end only the statement.
                w.ErrorToken(50000, result.Err, 16)
                If Not rpc Then w.Bytes(Done(&HFD, 2, 0, 0))
                failed = True
                Exit For
            End If
            If result.Columns IsNot Nothing Then
                w.ColumnMetadata(result.Columns)
                For Each row In result.Rows
                    w.Row(result.Columns, row)
                Next
            End If
            w.Bytes(Done(doneToken, &H10 Or more, result.Command, result.Count))
        Next
        If rpc Then
            w.Byte1(&H79)
            w.Bytes(BitConverter.GetBytes(If(failed, 1, 0)))
            w.Bytes(Done(&HFE, If(failed, 2, 0), 0, 0))
        ElseIf list.Count = 0 Then
            w.Bytes(Done(&HFD, 0, 0, 0))
        End If
        Return w.ToArray()
    End Function

End Class

''' <summary>Writes TDS tokens and values.</summary>
Public Class TokenWriter
    Private ReadOnly s As New MemoryStream
    ''' <summary>SQL_Latin1_General_CP1_CI_AS.</summary>
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Function ToArray() As Byte()
        Return s.ToArray()
    End Function

    Public Sub Byte1(ByVal b As Byte)
        s.WriteByte(b)
    End Sub

    Public Sub Bytes(ByVal b As Byte())
        s.Write(b, 0, b.Length)
    End Sub

    Public Sub WriteUShort(ByVal v As UShort)
        Bytes(BitConverter.GetBytes(v))
    End Sub

    Public Sub BVarChar(ByVal text As String)
        Byte1(CByte(text.Length))
        Bytes(Encoding.Unicode.GetBytes(text))
    End Sub

    Public Sub EnvChange(ByVal type As Byte, ByVal newValue As String, ByVal oldValue As String)
        Byte1(&HE3)
        WriteUShort(CUShort(3 + 2 * (newValue.Length + oldValue.Length)))
        Byte1(type)
        BVarChar(newValue)
        BVarChar(oldValue)
    End Sub

    Public Sub ErrorToken(ByVal number As Integer, ByVal message As String, ByVal severity As Byte)
        Dim server As String = "BradaBexSqlStandIn"
        Byte1(&HAA)
        WriteUShort(CUShort(4 + 1 + 1 + 2 + message.Length * 2 + 1 + server.Length * 2 + 1 + 4))
        Bytes(BitConverter.GetBytes(number))
        Byte1(1)
        Byte1(severity)
        WriteUShort(CUShort(message.Length))
        Bytes(Encoding.Unicode.GetBytes(message))
        BVarChar(server)
        Byte1(0)
        Bytes(BitConverter.GetBytes(1))
    End Sub

    Public Sub ColumnMetadata(ByVal columns As List(Of Column))
        Byte1(&H81)
        WriteUShort(CUShort(columns.Count))
        For Each c In columns
            Bytes(BitConverter.GetBytes(0))
            WriteUShort(&H9)
            Dim typeName As String = c.SqlType.ToLowerInvariant()
            Select Case Tsql.BaseType(typeName)
                Case "bigint" : Byte1(&H26) : Byte1(8)
                Case "int" : Byte1(&H26) : Byte1(4)
                Case "smallint" : Byte1(&H26) : Byte1(2)
                Case "tinyint" : Byte1(&H26) : Byte1(1)
                Case "bit" : Byte1(&H68) : Byte1(1)
                Case "float" : Byte1(&H6D) : Byte1(8)
                Case "money" : Byte1(&H6E) : Byte1(8)
                Case "decimal"
                    ' Precision is always declared as 38, while SQL Server sends the column's
                    ' declared precision.
                    Byte1(&H6A) : Byte1(17) : Byte1(38) : Byte1(CByte(Session.Scale(typeName)))
                ' Date columns are described and sent like datetime, with a midnight time, whereas
                ' SQL Server sends date as its own three-byte type.
                Case "datetime", "date" : Byte1(&H6F) : Byte1(8)
                Case "uniqueidentifier" : Byte1(&H24) : Byte1(16)
                ' Every other type, varchar included, is described as a Unicode string of up to
                ' 8000 bytes, whereas SQL Server gives varchar and max-length types their own type
                ' information.
                Case Else : Byte1(&HE7) : WriteUShort(8000) : Bytes(Collation)
            End Select
            BVarChar(c.Name)
        Next
    End Sub

    Public Sub Row(ByVal columns As List(Of Column), ByVal values As Object())
        Byte1(&HD1)
        For i As Integer = 0 To columns.Count - 1
            Dim v As Object = values(i)
            Dim typeName As String = columns(i).SqlType.ToLowerInvariant()
            Dim isNull As Boolean = v Is Nothing OrElse TypeOf v Is DBNull
            Select Case Tsql.BaseType(typeName)
                Case "bigint", "int", "smallint", "tinyint"
                    Dim size As Integer = If(Tsql.BaseType(typeName) = "bigint", 8, If(Tsql.BaseType(typeName) = "smallint", 2, If(Tsql.BaseType(typeName) = "tinyint", 1, 4)))
                    If isNull Then Byte1(0) : Continue For
                    Byte1(CByte(size))
                    Bytes(BitConverter.GetBytes(Convert.ToInt64(v)).Take(size).ToArray())
                Case "bit"
                    If isNull Then Byte1(0) : Continue For
                    Byte1(1) : Byte1(CByte(If(Convert.ToBoolean(v), 1, 0)))
                Case "float"
                    If isNull Then Byte1(0) : Continue For
                    Byte1(8) : Bytes(BitConverter.GetBytes(Convert.ToDouble(v)))
                Case "money"
                    If isNull Then Byte1(0) : Continue For
                    Dim scaled As Long = Decimal.ToInt64(Decimal.Round(Convert.ToDecimal(v) * 10000D))
                    Byte1(8)
                    Bytes(BitConverter.GetBytes(CInt(scaled >> 32)))
                    Bytes(BitConverter.GetBytes(CInt(scaled And &HFFFFFFFFL)))
                Case "decimal"
                    If isNull Then Byte1(0) : Continue For
                    Dim d As Decimal = Decimal.Round(Convert.ToDecimal(v), Session.Scale(typeName))
                    Dim whole As Decimal = Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, Session.Scale(typeName))))
                    Dim bits As Integer() = Decimal.GetBits(whole)
                    Byte1(17) : Byte1(CByte(If(d < 0, 0, 1)))
                    Bytes(BitConverter.GetBytes(bits(0))) : Bytes(BitConverter.GetBytes(bits(1))) : Bytes(BitConverter.GetBytes(bits(2))) : Bytes(BitConverter.GetBytes(0))
                Case "datetime", "date"
                    If isNull Then Byte1(0) : Continue For
                    Dim d As DateTime = CType(v, DateTime)
                    Dim ticks As Long = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                    Dim days As Integer = (d.Date - New DateTime(1900, 1, 1)).Days
                    If ticks >= 25920000 Then ticks = 0 : days += 1
                    Byte1(8) : Bytes(BitConverter.GetBytes(days)) : Bytes(BitConverter.GetBytes(CUInt(ticks)))
                Case "uniqueidentifier"
                    If isNull Then Byte1(0) : Continue For
                    Byte1(16) : Bytes(CType(v, Guid).ToByteArray())
                Case Else
                    If isNull Then WriteUShort(&HFFFF) : Continue For
                    Dim text As String = Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
                    WriteUShort(CUShort(text.Length * 2)) : Bytes(Encoding.Unicode.GetBytes(text))
            End Select
        Next
    End Sub
End Class

''' <summary>Reads the TDS values of RPC parameters.</summary>
Public Class TdsReader
    Private ReadOnly m As Byte()
    Public Position As Integer

    Public Sub New(ByVal m As Byte(), ByVal position As Integer)
        Me.m = m
        Me.Position = position
    End Sub

    Public Function Byte1() As Integer
        Position += 1
        Return m(Position - 1)
    End Function

    Public Function ReadUShort() As Integer
        Position += 2
        Return BitConverter.ToUInt16(m, Position - 2)
    End Function

    Public Function Int() As Integer
        Position += 4
        Return BitConverter.ToInt32(m, Position - 4)
    End Function

    Public Function Take(ByVal count As Integer) As Byte()
        Dim b(count - 1) As Byte
        Array.Copy(m, Position, b, 0, count)
        Position += count
        Return b
    End Function

    Public Function Chars(ByVal count As Integer) As String
        Return Encoding.Unicode.GetString(Take(count * 2))
    End Function

    Private Function Plp() As Byte()
        Dim total As ULong = BitConverter.ToUInt64(m, Position)
        Position += 8
        If total = ULong.MaxValue Then Return Nothing
        Dim data As New MemoryStream
        Do
            Dim chunk As Integer = Int()
            If chunk = 0 Then Exit Do
            data.Write(Take(chunk), 0, chunk)
        Loop
        Return data.ToArray()
    End Function

    ''' <summary>Reads TYPE_INFO and the value of a parameter of the types that SqlClient sends here.</summary>
    Public Function Value() As Object
        Dim type As Integer = Byte1()
        Select Case type
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                Byte1()
                Dim length As Integer = Byte1()
                If length = 0 Then Return Nothing
                Dim b As Byte() = Take(length)
                Select Case type
                    Case &H26 : Return If(length = 8, BitConverter.ToInt64(b, 0), If(length = 4, BitConverter.ToInt32(b, 0), If(length = 2, BitConverter.ToInt16(b, 0), CLng(b(0)))))
                    Case &H68 : Return b(0) <> 0
                    Case &H6D : Return BitConverter.ToDouble(b, 0)
                    Case &H6E : Return ((CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000D
                    Case &H6F : Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3))
                    Case Else : Return New Guid(b)
                End Select
            Case &H6A, &H6C
                Byte1()
                Byte1()
                Dim scale As Integer = Byte1()
                Dim length As Integer = Byte1()
                If length = 0 Then Return Nothing
                Dim negative As Boolean = Byte1() = 0
                Dim full(15) As Byte
                Array.Copy(Take(length - 1), full, length - 1)
                Return New Decimal(BitConverter.ToInt32(full, 0), BitConverter.ToInt32(full, 4), BitConverter.ToInt32(full, 8), negative, CByte(scale))
            Case &HE7, &HA7
                Dim maxLength As Integer = ReadUShort()
                Take(5)
                Dim b As Byte()
                If maxLength = &HFFFF Then
                    b = Plp()
                Else
                    Dim length As Integer = ReadUShort()
                    b = If(length = &HFFFF, Nothing, Take(length))
                End If
                If b Is Nothing Then Return Nothing
                Return If(type = &HE7, Encoding.Unicode.GetString(b), Encoding.GetEncoding(1252).GetString(b))
            Case &H63
                Int()
                Take(5)
                Dim length As Integer = Int()
                If length < 0 Then Return Nothing
                Return Encoding.Unicode.GetString(Take(length))
        End Select
        Throw New NotSupportedException("TDS type 0x" & type.ToString("X2") & " is not supported by this stand-in.")
    End Function
End Class
