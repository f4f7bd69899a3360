Imports Xunit

<Collection("Cube")>
Public Class RatingTests

    Public Sub New()
        Db.Reset()
        BradaBex.ConSettings.GetConnectionValues()
    End Sub

    <Fact>
    Public Sub TimerPassRatesDialledLocalFaxWithCommission()
        Db.Product(7, 2, 40)
        Db.Exec("INSERT INTO ProductLevel (ProductID, LevelID, Commission, SubCommission) VALUES (7, 2, 10, 5)")
        Dim fid As Long = Db.Fax("021 555 9999", 61, 1)
        Dim service As New TestService()
        service.Tick()
        Assert.Equal(1.6D, CDec(Db.FaxValue(fid, "Price")))
        Assert.Equal(1.6D, CDec(Db.FaxValue(fid, "Cost")))
        Assert.Equal(7, CInt(Db.FaxValue(fid, "ProductID")))
        Assert.True(CBool(Db.FaxValue(fid, "Rated")))
        Assert.Equal(0.16D, CDec(Db.Scalar("SELECT Commission FROM FaxCommission WHERE FaxID = @p0 AND LevelID = 2", fid)))
    End Sub

End Class

''' <summary>The service as mono-service runs it, with its protected steps opened to the tests.</summary>
Public Class TestService
    Inherits BradaBex.BradaBex2

    Public Sub Tick()
        tCheck_Tick()
    End Sub

    Public Sub Start()
        OnStart(New String() {})
    End Sub

    Public Sub StopService()
        OnStop()
    End Sub
End Class
