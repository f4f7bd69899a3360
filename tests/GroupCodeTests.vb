Imports Xunit

''' <summary>
''' Checks that a timer pass creates the fax-server groups a company needs and logs the ones it
''' cannot create. Each test starts from a reset with reloaded connection settings, a ROOT group
''' with NotifyType 18 and server row 1. All three test classes share the Cube collection, so xUnit
''' runs them one after another.
''' </summary>
<Collection("Cube")>
Public Class GroupCodeTests

    Public Sub New()
        Db.Reset()
        BradaBex.ConSettings.GetConnectionValues()
        Db.Exec("INSERT INTO rightfax..Groups (GroupID, NotifyType) VALUES ('ROOT', 18)")
        Db.Exec("INSERT INTO Server (ID, Name, Username, Password) VALUES (1, 'RightFax', 'admin', 'secret')")
    End Sub

    <Fact>
    Public Sub TimerPassCreatesMissingOutAndInGroupsOnTheFaxServer()
        Db.Exec("INSERT INTO ServerType (ID, Name, IsAlternate) VALUES (1, 'Alternate', 1)")
        Db.Exec("INSERT INTO ServerType (ID, Name, IsAlternate) VALUES (2, 'Primary', 0)")
        Db.Exec("INSERT INTO AlternateServer (ServerID, Name, IPAddress, ServerTypeID, Priority) VALUES (1, 'Not alternate', '', 2, 1)")
        Db.Exec("INSERT INTO AlternateServer (ServerID, Name, IPAddress, ServerTypeID, Priority) VALUES (1, 'Second', '127.0.0.1,11533', 1, 2)")
        Db.Exec("INSERT INTO AlternateServer (ServerID, Name, IPAddress, ServerTypeID, Priority) VALUES (1, 'First', '', 1, 1)")
        Dim service As New TestService()
        service.Tick()
        ' ROOT plus ACME and ACMEIN; ACME is expected to carry ROOT's NotifyType 18, and the
        ' second pass must leave the count at three.
        Assert.Equal(3, CInt(Db.Scalar("SELECT COUNT(*) FROM rightfax..Groups")))
        Assert.Equal(18, CInt(Db.Scalar("SELECT NotifyType FROM rightfax..Groups WHERE GroupID = 'ACME'")))
        Assert.Equal(-1L, CLng(Db.Scalar("SELECT GroupRoutingCode FROM rightfax..Groups WHERE GroupID = 'ACME'")))
        Assert.Equal(30, CInt(Db.Scalar("SELECT INCSentDocAge FROM rightfax..Groups WHERE GroupID = 'ACMEIN'")))
        service.Tick()
        Assert.Equal(3, CInt(Db.Scalar("SELECT COUNT(*) FROM rightfax..Groups")))
    End Sub

    <Fact>
    Public Sub GroupsThatCannotBeCreatedAreLogged()
        Dim service As New TestService()
        ' Without the server type and alternate server rows of the test above, one failure for
        ' ACME is expected, logged under BradaBex.
        service.Tick()
        Assert.Equal(1, CInt(Db.Scalar("SELECT COUNT(*) FROM Error WHERE Details = 'Problem Creating Group Codes: ACME' AND Username = 'BradaBex'")))
    End Sub

End Class
