' Stand-in for SQL Server: listens on 127.0.0.1 and serves the SQLite databases of a folder.
' Usage: SqlServer.exe <port> <folder> [<database>=<script.sql> ...]
' On first start (no file yet for that database) each script is run in its database, batch by
' batch (batches end at lines that hold only GO).
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading

Public Module Program

    Public Function Main(ByVal args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("Usage: SqlServer.exe <port> <folder> [<database>=<script.sql> ...]")
            Return 2
        End If
        Dim port As Integer = Integer.Parse(args(0))
        Dim folder As String = Path.GetFullPath(args(1))
        Directory.CreateDirectory(folder)
        For Each arg In args.Skip(2)
            Dim eq As Integer = arg.IndexOf("="c)
            Dim database As String = arg.Substring(0, eq)
            If File.Exists(Session.FileOf(folder, database)) Then Continue For
            If Not RunScript(folder, database, arg.Substring(eq + 1)) Then Return 1
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & port & ", databases in " & folder)
        While True
            Dim client As TcpClient = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim connection As New TdsConnection(client, folder)
            Dim worker As New Thread(AddressOf connection.Run)
            worker.IsBackground = True
            worker.Start()
        End While
    End Function

    Private Function RunScript(ByVal folder As String, ByVal database As String, ByVal script As String) As Boolean
        Dim batches As String() = Regex.Split(File.ReadAllText(script), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
        Using s As New Session(folder, database)
            For Each batch In batches
                Dim failed As Result = s.ExecuteBatch(batch, Nothing).Find(Function(r) r.Err IsNot Nothing)
                If failed IsNot Nothing Then
                    Console.Error.WriteLine(script & ": " & failed.Err & vbLf & batch)
                    Return False
                End If
            Next
        End Using
        Console.WriteLine("Loaded " & script & " into " & database)
        Return True
    End Function

End Module
