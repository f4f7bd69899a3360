Imports System.Data.SqlClient
Imports System.IO
Imports Xunit

''' <summary>
''' Starts the SQL Server stand-in once for the tests, on port 11533, with the Cube schema and the
''' RightFax tables loaded into a new folder, and points the service's CubeCnn setting at it.
''' </summary>
Public Class StandInFixture
    Implements IDisposable

    Private ReadOnly server As Process
    Private ReadOnly folder As String

    Public Sub New()
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        ' Walks up from the test binaries until a directory holds src/Database/Cube.sql, and takes
        ' that directory as the repository root for every path below.
        While Not File.Exists(Path.Combine(root, "src", "Database", "Cube.sql"))
            ' BaseDirectory ends with a separator. Without TrimEnd, GetDirectoryName("/a/b/")
            ' would give "/a/b" and the first pass would not climb a level.
            root = Path.GetDirectoryName(root.TrimEnd(Path.DirectorySeparatorChar))
        End While
        folder = Path.Combine(Path.GetTempPath(), "bradabex-tests-" & Guid.NewGuid().ToString("N"))
        Dim info As New ProcessStartInfo("mono", String.Format("""{0}"" 11533 ""{1}"" rightfax=""{2}"" Cube=""{3}""",
            Path.Combine(root, "stubs", "SqlServer", "bin", "Debug", "SqlServer.exe"), folder,
            Path.Combine(root, "stubs", "RightFax", "rightfax.sql"), Path.Combine(root, "src", "Database", "Cube.sql")))
        info.UseShellExecute = False
        ' Standard output is redirected only so the loop below can watch for the readiness line.
        info.RedirectStandardOutput = True
        server = Process.Start(info)
        ' Blocks until a line contains "listening". ReadLine returns Nothing once the output
        ' closes, for example if the process exits early, and that ends the loop.
        Dim line As String = server.StandardOutput.ReadLine()
        While line IsNot Nothing AndAlso Not line.Contains("listening")
            line = server.StandardOutput.ReadLine()
        End While
        If line Is Nothing Then Throw New InvalidOperationException("The SQL Server stand-in did not start.")
        ' The service's settings are reached by their assembly-qualified type name. Its shared
        ' Default instance is taken, and the indexer changes the value in memory for this process.
        Dim settings = CType(Type.GetType("BradaBex.My.MySettings, BradaBex").GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)
        ' Points the code under test at the same connection string the Db helpers use, so both see
        ' one database.
        settings("CubeCnn") = Db.Cnn
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The process is killed and then awaited, so its hold on the folder ends before the
        ' recursive delete.
        server.Kill()
        server.WaitForExit()
        Directory.Delete(folder, True)
    End Sub
End Class

''' <summary>
''' xUnit creates one StandInFixture for every test class in the "Cube" collection, before the first
''' test and disposed after the last. Tests in that collection do not run in parallel.
''' </summary>
<CollectionDefinition("Cube")>
Public Class CubeCollection
    Implements ICollectionFixture(Of StandInFixture)
End Class

''' <summary>Test data, written through SqlClient to the stand-in.</summary>
Public Module Db
    Public Const Cnn As String = "Data Source=127.0.0.1,11533;Initial Catalog=Cube;User ID=test;Password=test"

    Private Function Command(ByVal connection As SqlConnection, ByVal sql As String, ByVal values As Object()) As SqlCommand
        Dim cmd As New SqlCommand(sql, connection)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Each call opens and closes its own connection, so no transaction spans two calls.
    ''' </summary>
    Public Sub Exec(ByVal sql As String, ByVal ParamArray values As Object())
        Using connection As New SqlConnection(Cnn)
            connection.Open()
            Command(connection, sql, values).ExecuteNonQuery()
        End Using
    End Sub

    Public Function Scalar(ByVal sql As String, ByVal ParamArray values As Object()) As Object
        Using connection As New SqlConnection(Cnn)
            connection.Open()
            ' Gives the first column of the first row, Nothing when there are no rows, or
            ' DBNull.Value when that cell is NULL.
            Return Command(connection, sql, values).ExecuteScalar()
        End Using
    End Function

    ''' <summary>Empties the tables that the tests fill, and sets the levels, statuses and products that rating reads.</summary>
    Public Sub Reset()
        ' Names in the form rightfax..X reach the second database loaded by the fixture through
        ' three-part naming.
        For Each table In {"Fax", "FaxCommission", "Company", "UserData", "GroupCodeLimit", "Product", "ProductLevel", "[Level]", "Status", "International", "Stratus_Profax_Rating", "Conversions", "Setting", "Error", "AlternateServer", "Server", "ServerType", "rightfax..Documents", "rightfax..Users", "rightfax..Groups"}
            Exec("DELETE FROM " & table)
        Next
        Exec("INSERT INTO [Level] (ID, Name, Value) VALUES (1, 'Top', 1)")
        Exec("INSERT INTO [Level] (ID, Name, Value) VALUES (2, 'Reseller', 2)")
        Exec("INSERT INTO [Level] (ID, Name, Value) VALUES (3, 'Agent', 3)")
        ' Status 16, the default in Fax, is billable. Status 21 is not, and status 5 is billable.
        Exec("INSERT INTO Status (ID, Status, IsBillable) VALUES (16, 'Sent', 1)")
        Exec("INSERT INTO Status (ID, Status, IsBillable) VALUES (21, 'Busy', 0)")
        Exec("INSERT INTO Status (ID, Status, IsBillable) VALUES (5, 'Cancelled', 1)")
        Exec("INSERT INTO Company (ID, Name, LevelID, CompanyTypeID, GroupCode, Credit_Balance, ParentID, MinimumPages, BusinessPartner, Billable087) VALUES (1, 'Root', 1, 1, 'ROOT', 0, NULL, 0, 0, 0)")
        ' Company 10 sits under company 1 at level 2 and has MinimumPages 5. These match the Fax
        ' defaults.
        Exec("INSERT INTO Company (ID, Name, LevelID, CompanyTypeID, GroupCode, Credit_Balance, ParentID, MinimumPages, BusinessPartner, Billable087) VALUES (10, 'Acme', 2, 1, 'ACME', 0, 1, 5, 0, 0)")
        Exec("INSERT INTO UserData (Username, CompanyID, NumberBank, Credit_Balance, Promotions) VALUES ('joe', 10, '3', 0, 0)")
    End Sub

    Public Sub Product(ByVal id As Integer, ByVal productType As Integer, ByVal value As Double, Optional ByVal revenue As Double = 0, Optional ByVal commissionType As Integer = 1)
        Exec("INSERT INTO Product (ID, Name, ProductTypeID, Value, Revenue, CommissionTypeID) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", id, "Product " & id, productType, value, revenue, commissionType)
    End Sub

    ''' <summary>An unrated fax, by default a sent one of company 10 and user joe this month; returns its FID.</summary>
    Public Function Fax(ByVal toNumber As String, ByVal seconds As Long, ByVal pages As Integer, Optional ByVal received As Boolean = False, Optional ByVal statusID As Long = 16,
                        Optional ByVal day As Integer = 1, Optional ByVal companyTypeID As Integer = 1, Optional ByVal groupCode As String = "ACME",
                        Optional ByVal user As String = "joe", Optional ByVal companyID As Long = 10) As Long
        ' The day must exist in the current month. The send time is always 09:30 local.
        Dim sent As New Date(Now.Year, Now.Month, day, 9, 30, 0)
        ' Minutes rounds up from seconds. For example, 61 / 60 is about 1.017, which becomes 2,
        ' and 0 seconds stays 0. LevelID is fixed at 2 and Rated at 0.
        Exec("INSERT INTO Fax (Username, FromNumber, ToNumber, StatusID, Pages, Minutes, DateSent, Coversheet, CompanyID, Received, LevelID, Seconds, CompanyTypeID, GroupCode, Rated) " &
             "VALUES (@p7, '+27 21 555 1234', @p0, @p1, @p2, @p3, @p4, 0, @p8, @p5, 2, @p6, @p9, @p10, 0)",
             toNumber, statusID, pages, CInt(Math.Ceiling(seconds / 60)), sent, received, seconds, user, companyID, companyTypeID, groupCode)
        ' The new row is taken to be the one with the highest FID.
        Return CLng(Scalar("SELECT MAX(FID) FROM Fax"))
    End Function

    Public Function Money(ByVal fid As Long, ByVal column As String) As Decimal
        ' CDec fails when the column holds NULL, because FaxValue then returns DBNull.Value.
        Return CDec(FaxValue(fid, column))
    End Function

    ''' <summary>The event log messages written after the first count entries.</summary>
    Public Function EventsAfter(ByVal count As Integer) As List(Of String)
        Dim log As New EventLog("Application")
        ' Reads the local Application log. Entries are skipped up to a count taken earlier from
        ' EventCount, so only messages logged after that point are returned.
        Return log.Entries.Cast(Of EventLogEntry)().Skip(count).Select(Function(e) e.Message).ToList()
    End Function

    Public Function EventCount() As Integer
        Return New EventLog("Application").Entries.Count
    End Function

    Public Function FaxValue(ByVal fid As Long, ByVal column As String) As Object
        ' The column text is placed into the SQL as written, so it may be any expression. Only fid
        ' is passed as a parameter.
        Return Scalar("SELECT " & column & " FROM Fax WHERE FID = @p0", fid)
    End Function
End Module
