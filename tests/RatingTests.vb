Imports Xunit

''' <summary>
''' Checks how the service rates faxes: the product it picks, the price, cost and revenue it writes,
''' and the commission for each level. These depend on the dialled or received number, company type,
''' group code, status and free pages. The file also checks the import of RightFax documents and the
''' start and stop of the timer. Each test resets, reloads the connection settings and sets up its
''' rows, runs passes with Tick (or, in one test, through Start), then reads the fax columns back.
''' </summary>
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
        Assert.Equal(1.6D, Db.Money(fid, "Price"))
        Assert.Equal(1.6D, Db.Money(fid, "Cost"))
        Assert.Equal(7, CInt(Db.FaxValue(fid, "ProductID")))
        Assert.True(CBool(Db.FaxValue(fid, "Rated")))
        ' The 1.6 price is also the cost, and level 2's commission of 0.16 is 10 of each 100 of
        ' it, the Commission value given for product 7 at level 2.
        Assert.Equal(0.16D, CDec(Db.Scalar("SELECT Commission FROM FaxCommission WHERE FaxID = @p0 AND LevelID = 2", fid)))
    End Sub

    <Fact>
    Public Sub PassImportsNewRightFaxDocumentsOnce()
        Db.Product(8, 5, 45)
        Db.Exec("INSERT INTO rightfax..Users (UserID, UserName) VALUES ('joe', 'Joe')")
        ' handle is assigned by the database, so the new user's and document's handles are read
        ' back as the highest ones.
        Dim owner As Integer = CInt(Db.Scalar("SELECT MAX(handle) FROM rightfax..Users"))
        Db.Exec("INSERT INTO rightfax..Documents (OwnerID, Destination, FromPhoneNum, CreationTime, ElapsedSendTime, Status, SendChannel) VALUES (@p0, '082 555 0001', '0215551234', '2026-12-10 09:00:00', 100, 16, 3)", owner)
        Dim handle As Integer = CInt(Db.Scalar("SELECT MAX(handle) FROM rightfax..Documents"))
        Dim service As New TestService()
        service.Tick()
        ' The second pass must not import the document again: one Fax row is expected, keyed by
        ' the document handle and carrying joe's company 10, group ACME, level 2 and Received 0.
        service.Tick()
        Assert.Equal(1, CInt(Db.Scalar("SELECT COUNT(*) FROM Fax")))
        Dim fid As Long = CLng(Db.Scalar("SELECT FID FROM Fax WHERE ID = @p0 AND Username = 'joe' AND CompanyID = 10 AND GroupCode = 'ACME' AND LevelID = 2 AND Received = 0", handle))
        Assert.Equal(1.5D, Db.Money(fid, "Price"))
        Assert.True(CBool(Db.FaxValue(fid, "Rated")))
    End Sub

    <Fact>
    Public Sub StartRatesUnratedFaxesOldestFirstThenStopEndsTheTimer()
        Db.Product(39, 8, 0.5)
        Dim later As Long = Db.Fax("0215550001", 60, 4, received:=True, day:=2)
        Dim earlier As Long = Db.Fax("0215550001", 60, 3, received:=True, day:=1)
        Dim events As Integer = Db.EventCount()
        Db.Exec("INSERT INTO rightfax..Groups (GroupID) VALUES ('ROOT')")
        Db.Exec("INSERT INTO rightfax..Groups (GroupID) VALUES ('ACME')")
        Dim service As New TestService()
        service.Start()
        ' The timer's first pass starts 10 ms after the start; it is let finish before the stop.
        Threading.Thread.Sleep(1000)
        service.StopService()
        Assert.Equal(5, BradaBex.ConSettings.ServiceTimerInterval)
        ' The earlier fax's 3 pages fall within the 5 free pages; the later one's 4 go past them.
        Assert.Equal(0D, Db.Money(earlier, "Cost"))
        ' 3 + 4 = 7 pages is two past the five free ones, and the later fax's cost and price of 2
        ' are for those two pages.
        Assert.Equal(2D, Db.Money(later, "Cost"))
        Assert.Equal(2D, Db.Money(later, "Price"))
        Assert.Equal(39, CInt(Db.FaxValue(later, "ProductID")))
        Dim log = Db.EventsAfter(events)
        Assert.Contains(log, Function(m) m.EndsWith("On Start"))
        Assert.DoesNotContain(log, Function(m) m.Contains("Failure"))
    End Sub

    <Fact>
    Public Sub StopBeforeStartIsLogged()
        Dim events As Integer = Db.EventCount()
        Dim service As New TestService()
        ' StopService without a prior Start must not throw; the failure is expected in the event
        ' log instead.
        service.StopService()
        Assert.Contains(Db.EventsAfter(events), Function(m) m.Contains("onStop Sub Routine Failure"))
    End Sub

    <Fact>
    Public Sub DialledFaxesArePricedByProductType()
        Db.Product(7, 1, 20)
        Db.Product(9, 3, 50)
        Db.Product(8, 5, 45)
        Db.Product(20, 6, 45)
        Db.Product(10, 7, 20)
        Db.Product(16, 1, 0)
        Db.Exec("INSERT INTO International (Country, Code, Price) VALUES ('UK', '44', 2)")
        Db.Exec("INSERT INTO International (Country, Code, Price) VALUES ('London', '4420', 1.25)")
        Dim thirtySecondBlocks As Long = Db.Fax("(021) 555 0001", 45, 1)
        Dim perPage As Long = Db.Fax("087 555 0001", 30, 3)
        Dim perSecond As Long = Db.Fax("082 555 0001", 100, 1)
        Dim tollFree As Long = Db.Fax("0800 123 456", 12, 1)
        ' 20 s fits in one 30 s block, yet the expected 0.4 equals the price of the 45 s fax,
        ' which takes two blocks.
        Dim twoBlocksAtLeast As Long = Db.Fax("086 123 4567", 20, 1)
        Dim international As Long = Db.Fax("+44 20 7123 4567", 45, 1)
        Dim service As New TestService()
        service.Tick()
        ' (021) 555 0001 is kept as 215550001: the brackets, spaces and leading zero are dropped.
        Assert.Equal("215550001", Db.FaxValue(thirtySecondBlocks, "ToNumber"))
        Assert.Equal(0.4D, Db.Money(thirtySecondBlocks, "Price"))
        Assert.Equal(1.5D, Db.Money(perPage, "Price"))
        Assert.Equal(1.5D, Db.Money(perSecond, "Price"))
        Assert.Equal(1.5D, Db.Money(perSecond, "Cost"))
        Assert.Equal(1.5D, Db.Money(perSecond, "Revenue"))
        Assert.Equal(0.45D, Db.Money(tollFree, "Price"))
        Assert.Equal(0.4D, Db.Money(twoBlocksAtLeast, "Price"))
        ' The longest prefix that Internationals holds, 4420 at 1.25 per 30 s block, prices the call.
        Assert.Equal(16, CInt(Db.FaxValue(international, "ProductID")))
        ' 45 s is two 30 s blocks: 2 × 1.25 = 2.5, where the shorter 44 prefix at 2 would give 4.
        Assert.Equal(2.5D, Db.Money(international, "Price"))
    End Sub

    <Fact>
    Public Sub CommissionsFollowLevelAndCommissionType()
        Db.Product(7, 2, 40)
        Db.Product(8, 5, 45, commissionType:=2)
        Db.Product(10, 7, 20, commissionType:=2)
        For Each level In {1, 2, 3}
            Db.Exec("INSERT INTO ProductLevel (ProductID, LevelID, Commission, SubCommission) VALUES (7, @p0, 10, 5)", level)
            Db.Exec("INSERT INTO ProductLevel (ProductID, LevelID, Commission, SubCommission) VALUES (8, @p0, 1.2, 0.6)", level)
            Db.Exec("INSERT INTO ProductLevel (ProductID, LevelID, Commission, SubCommission) VALUES (10, @p0, 1.2, 0.6)", level)
        Next
        ' This is the same call as the first test, so at a 1.6 price level 2 takes 10 percent
        ' (0.16) and level 1 its SubCommission of 5 percent (0.08).
        Dim percentage As Long = Db.Fax("021 555 9999", 61, 1)
        Dim perUnit As Long = Db.Fax("082 555 0001", 90, 1)
        Dim perBlock As Long = Db.Fax("086 123 4567", 95, 1)
        Dim service As New TestService()
        service.Tick()
        Dim commission = Function(fid As Long, level As Integer) CDec(Db.Scalar("SELECT Commission FROM FaxCommission WHERE FaxID = @p0 AND LevelID = @p1", fid, level))
        ' The fax is at level 2 (Value 2): level 1 has the lower Value, level 3 the higher.
        Assert.Equal(0.08D, commission(percentage, 1))
        Assert.Equal(0.16D, commission(percentage, 2))
        Assert.Equal(0D, commission(percentage, 3))
        ' 90 s is one and a half minutes: 1.5 × 1.2 = 1.8 at level 2 and 1.5 × 0.6 = 0.9 at level
        ' 1.
        Assert.Equal(0.9D, commission(perUnit, 1))
        Assert.Equal(1.8D, commission(perUnit, 2))
        Assert.Equal(0D, commission(perUnit, 3))
        ' 95 s is 4 blocks of 30 s, two minutes at the per-minute amounts.
        Assert.Equal(1.2D, commission(perBlock, 1))
        Assert.Equal(2.4D, commission(perBlock, 2))
    End Sub

    <Fact>
    Public Sub CompanyTypeTwoPrefixesAndStlGroupCodesChooseTheProduct()
        Db.Product(12, 3, 10)
        Db.Product(13, 3, 10)
        Db.Product(30, 3, 20)
        Db.Exec("INSERT INTO Stratus_Profax_Rating (Stratus_ID, Profax_ID) VALUES (30, 12)")
        Dim own As Long = Db.Fax("021 555 0001", 30, 1, companyTypeID:=2)
        Dim mobile As Long = Db.Fax("27 82 123 4567", 30, 1, companyTypeID:=2)
        ' The same number that takes product 12 without a group code takes 30 under Stl01, the
        ' product that the Stratus_Profax_Rating row pairs with 12.
        Dim stratus As Long = Db.Fax("021 555 0001", 30, 1, companyTypeID:=2, groupCode:="Stl01")
        Dim service As New TestService()
        service.Tick()
        Assert.Equal(12, CInt(Db.FaxValue(own, "ProductID")))
        Assert.Equal(0.1D, Db.Money(own, "Price"))
        ' The country code without its plus is dropped as "+27" is, and the number is a mobile one.
        Assert.Equal("821234567", Db.FaxValue(mobile, "ToNumber"))
        Assert.Equal(13, CInt(Db.FaxValue(mobile, "ProductID")))
        Assert.Equal(30, CInt(Db.FaxValue(stratus, "ProductID")))
        Assert.Equal(0.2D, Db.Money(stratus, "Price"))
    End Sub

    <Fact>
    Public Sub UnpricedAndNonBillableStatusesCarryNoMoney()
        Db.Product(7, 2, 40)
        Db.Product(21, 3, 99)
        ' Status 5 moves the fax to product 21 with no price. Status 21 keeps product 7 but clears
        ' price and cost, and the fax is still marked rated.
        Dim unpriced As Long = Db.Fax("021 555 9999", 61, 1, statusID:=5)
        Dim nonBillable As Long = Db.Fax("021 555 9999", 61, 1, statusID:=21)
        Dim service As New TestService()
        service.Tick()
        Assert.Equal(21, CInt(Db.FaxValue(unpriced, "ProductID")))
        Assert.Equal(0D, Db.Money(unpriced, "Price"))
        Assert.Equal(7, CInt(Db.FaxValue(nonBillable, "ProductID")))
        Assert.Equal(0D, Db.Money(nonBillable, "Price"))
        Assert.Equal(0D, Db.Money(nonBillable, "Cost"))
        Assert.True(CBool(Db.FaxValue(nonBillable, "Rated")))
    End Sub

    <Fact>
    Public Sub ReceivedFaxesArePricedByNumberAndNumberBank()
        Db.Product(1, 3, 50, revenue:=60)
        Db.Product(11, 5, 30, revenue:=60)
        Db.Product(39, 2, 40, revenue:=50)
        Db.Exec("INSERT INTO Conversions (Code, StartNumber) VALUES ('01234', 215550000)")
        Dim sharecall As Long = Db.Fax("0861234567", 60, 2, received:=True)
        Dim voip As Long = Db.Fax("0871234567", 120, 1, received:=True)
        Dim shortCode As Long = Db.Fax("1234567", 120, 1, received:=True)
        Dim service As New TestService()
        service.Tick()
        Assert.Equal("0215551234", Db.FaxValue(sharecall, "FromNumber"))
        Assert.Equal(1, CInt(Db.FaxValue(sharecall, "ProductID")))
        Assert.Equal(1D, Db.Money(sharecall, "Price"))
        Assert.Equal(1D, Db.Money(sharecall, "Cost"))
        Assert.Equal(1.2D, Db.Money(sharecall, "Revenue"))
        ' Of the received faxes, the sharecall one has a price equal to its cost, while the VoIP
        ' one carries revenue with a price of 0.
        Assert.Equal(11, CInt(Db.FaxValue(voip, "ProductID")))
        Assert.Equal(0D, Db.Money(voip, "Price"))
        Assert.Equal(1.2D, Db.Money(voip, "Revenue"))
        Assert.Equal("215550567", Db.FaxValue(shortCode, "ToNumber"))
        Assert.Equal(39, CInt(Db.FaxValue(shortCode, "ProductID")))
        Assert.Equal(2D, Db.Money(shortCode, "Revenue"))
    End Sub

    <Fact>
    Public Sub BusinessPartnersWithBillable087TakeTheirOwnProducts()
        Db.Exec("INSERT INTO Company (ID, Name, LevelID, CompanyTypeID, GroupCode, ParentID, MinimumPages, BusinessPartner, Billable087) VALUES (20, 'Partner', 2, 1, 'PART', 1, 0, 1, 1)")
        Db.Exec("INSERT INTO UserData (Username, CompanyID, NumberBank, Promotions) VALUES ('ann', 20, '4', 0)")
        Db.Product(44, 3, 10)
        Db.Product(41, 3, 20)
        ' Company 20 is a business partner with Billable087, and ann's number bank is 4. Her
        ' received 087 and bank faxes are expected to take products 44 and 41.
        Dim voip As Long = Db.Fax("0871234567", 60, 1, received:=True, user:="ann", companyID:=20)
        Dim bank As Long = Db.Fax("0215550001", 60, 1, received:=True, user:="ann", companyID:=20)
        Dim service As New TestService()
        service.Tick()
        Assert.Equal(44, CInt(Db.FaxValue(voip, "ProductID")))
        Assert.Equal(0.1D, Db.Money(voip, "Cost"))
        Assert.Equal(41, CInt(Db.FaxValue(bank, "ProductID")))
        Assert.Equal(0.2D, Db.Money(bank, "Cost"))
    End Sub

End Class

''' <summary>The service as mono-service runs it, with its protected steps opened to the tests.</summary>
Public Class TestService
    Inherits BradaBex.BradaBex2

    ''' <summary>
    ''' Calls the timer handler directly, so a whole pass runs inside the test's call and its rows
    ''' can be checked as soon as it returns.
    ''' </summary>
    Public Sub Tick()
        tCheck_Tick()
    End Sub

    ''' <summary>
    ''' Passes an empty argument array; as the Start test shows, this also arms the timer, whose
    ''' pass then runs on its own.
    ''' </summary>
    Public Sub Start()
        OnStart(New String() {})
    End Sub

    ''' <summary>
    ''' Can be called whether or not Start ran; without a Start the stop failure is logged, as
    ''' StopBeforeStartIsLogged checks.
    ''' </summary>
    Public Sub StopService()
        OnStop()
    End Sub
End Class
