Imports Xunit

''' <summary>
''' Checks the service calls that other code reaches directly: crediting a fax's cost back to a
''' user, the company chain and a group code limit, settings inherited from parent companies, error
''' and event logging, text encryption and rounding up. Each test starts from a reset with branch
''' company 30 under parent 10 and user sue holding a balance of 1.
''' </summary>
<Collection("Cube")>
Public Class PublicCallsTests

    Public Sub New()
        Db.Reset()
        BradaBex.ConSettings.GetConnectionValues()
        Db.Exec("INSERT INTO Company (ID, Name, LevelID, CompanyTypeID, GroupCode, Credit_Balance, ParentID) VALUES (30, 'Branch', 3, 1, 'BRANCH', 0, 10)")
        Db.Exec("INSERT INTO UserData (Username, CompanyID, Credit_Balance, Promotions) VALUES ('sue', 30, 1, 0)")
    End Sub

    Private Shared Function Balance(ByVal sql As String, ByVal key As Object) As Double
        Return CDbl(Db.Scalar(sql, key))
    End Function

    ''' <summary>
    ''' Cost and Rated are set after the fax row exists, so UpdateCredit finds the given cost on a
    ''' rated fax, whose FID is returned.
    ''' </summary>
    Private Shared Function CostedFax(ByVal user As String, ByVal companyID As Long, ByVal cost As Decimal) As Long
        Dim fid As Long = Db.Fax("0215550001", 60, 1, user:=user, companyID:=companyID)
        Db.Exec("UPDATE Fax SET Cost = @p0, Rated = 1 WHERE FID = @p1", cost, fid)
        Return fid
    End Function

    <Fact>
    Public Sub UpdateCreditReturnsTheCostToUserCompanyChainAndGroupCode()
        Db.Exec("INSERT INTO GroupCodeLimit (GroupCode, [Limit], Balance) VALUES ('BRANCH', 100, 10)")
        Dim service As New TestService()
        ' With a cost of 1.5, sue goes from 1 to 2.5, companies 30, 10 and 1 each end at 1.5, and
        ' BRANCH's limit balance goes from 10 to 11.5.
        service.UpdateCredit(CostedFax("sue", 30, 1.5D))
        Assert.Equal(2.5, Balance("SELECT Credit_Balance FROM UserData WHERE Username = @p0", "sue"))
        Assert.Equal(1.5, Balance("SELECT Credit_Balance FROM Company WHERE ID = @p0", 30))
        Assert.Equal(1.5, Balance("SELECT Credit_Balance FROM Company WHERE ID = @p0", 10))
        Assert.Equal(1.5, Balance("SELECT Credit_Balance FROM Company WHERE ID = @p0", 1))
        Assert.Equal(11.5, Balance("SELECT Balance FROM GroupCodeLimit WHERE GroupCode = @p0", "BRANCH"))
        Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM Error")))
    End Sub

    <Fact>
    Public Sub UpdateCreditLogsAMissingUserAndAMissingGroupCodeLimit()
        Dim service As New TestService()
        ' nobody has no UserData row and BRANCH has no GroupCodeLimit row yet, so one user failure
        ' and one company failure are expected.
        service.UpdateCredit(CostedFax("nobody", 30, 1D))
        Assert.Equal(1, CInt(Db.Scalar("SELECT COUNT(*) FROM Error WHERE Details = 'User Credit Failure: ' AND Username = 'nobody'")))
        Assert.Equal(1, CInt(Db.Scalar("SELECT COUNT(*) FROM Error WHERE Details = 'Company Credit Failure: '")))
        service.UpdateCredit(CostedFax("sue", 30, 1D))
        ' The company chain is credited before the missing limit row is found and logged.
        Assert.Equal(1, Balance("SELECT Credit_Balance FROM Company WHERE ID = @p0", 1))
        Assert.Equal(2, CInt(Db.Scalar("SELECT COUNT(*) FROM Error WHERE Details = 'Company Credit Failure: '")))
    End Sub

    <Fact>
    Public Sub UpdateCreditCreditsACompanyWithoutParentOnce()
        ' Company 40 has no parent, so the chain from 41 stops there; company 1, which is rob's
        ' own company, must be credited its 2.0 only once.
        Db.Exec("INSERT INTO Company (ID, Name, LevelID, CompanyTypeID, GroupCode, Credit_Balance, ParentID) VALUES (40, 'Detached', 3, 1, 'DETACHED', 0, NULL)")
        Db.Exec("INSERT INTO Company (ID, Name, LevelID, CompanyTypeID, GroupCode, Credit_Balance, ParentID) VALUES (41, 'Under detached', 3, 1, 'UNDER', 0, 40)")
        Db.Exec("INSERT INTO UserData (Username, CompanyID, Credit_Balance, Promotions) VALUES ('kim', 41, 0, 0)")
        Db.Exec("INSERT INTO UserData (Username, CompanyID, Credit_Balance, Promotions) VALUES ('rob', 1, 0, 0)")
        Db.Exec("INSERT INTO GroupCodeLimit (GroupCode, [Limit], Balance) VALUES ('UNDER', 100, 0)")
        Db.Exec("INSERT INTO GroupCodeLimit (GroupCode, [Limit], Balance) VALUES ('ROOT', 100, 0)")
        Dim service As New TestService()
        service.UpdateCredit(CostedFax("kim", 41, 1.5D))
        service.UpdateCredit(CostedFax("rob", 1, 2D))
        Assert.Equal(1.5, Balance("SELECT Credit_Balance FROM Company WHERE ID = @p0", 41))
        Assert.Equal(1.5, Balance("SELECT Credit_Balance FROM Company WHERE ID = @p0", 40))
        Assert.Equal(2.0, Balance("SELECT Credit_Balance FROM Company WHERE ID = @p0", 1))
    End Sub

    <Fact>
    Public Sub UpdateCreditSkipsReceivedFaxesWithoutCost()
        ' No cost is set on this received fax, so sue's balance must stay at 1.
        Dim fid As Long = Db.Fax("0215550001", 60, 1, received:=True, user:="sue", companyID:=30)
        Dim service As New TestService()
        service.UpdateCredit(fid)
        Assert.Equal(1, Balance("SELECT Credit_Balance FROM UserData WHERE Username = @p0", "sue"))
    End Sub

    <Fact>
    Public Sub CompanySettingIsInheritedFromTheParentWhenEmpty()
        Db.Exec("INSERT INTO Setting (CompanyID, Email_Header, Email_Footer) VALUES (1, 'Root header', 'Root footer')")
        ' Company 10's header is blank, so company 30, which has no Setting row, gets the root's
        ' header but company 10's footer. Blank values count as empty, and the lookup climbs past
        ' them.
        Db.Exec("INSERT INTO Setting (CompanyID, Email_Header, Email_Footer) VALUES (10, '  ', 'Acme footer')")
        Dim service As New TestService()
        Assert.Equal("Root header", service.GetCompanySettingInfo(30, "Email_Header"))
        Assert.Equal("Acme footer", service.GetCompanySettingInfo(30, "Email_Footer"))
    End Sub

    <Fact>
    Public Sub ErrorMessagesAndErrorsAreStored()
        ' Only the constructors run here, so building these objects is what writes the rows; Err
        ' without company and user stores NULLs.
        Dim message As New BradaBex.ErrorMessage("Details", "Message", Now, 10, "joe")
        Dim plain As New BradaBex.Err("Plain", "Message", Now, 1)
        Assert.Equal(1, CInt(Db.Scalar("SELECT COUNT(*) FROM Error WHERE Details = 'Details' AND CompanyID = 10 AND Username = 'joe'")))
        Assert.Equal(1, CInt(Db.Scalar("SELECT COUNT(*) FROM Error WHERE Details = 'Plain' AND CompanyID IS NULL AND Username IS NULL")))
        ' Counting events first lets EventsAfter return only the entries that the Errorlog
        ' constructor adds.
        Dim events As Integer = Db.EventCount()
        Dim entry As New BradaBex.Errorlog("Logged for a test")
        Assert.Contains("Logged for a test", Db.EventsAfter(events))
    End Sub

    <Fact>
    Public Sub ErrorMessageReturnsWhenTheDatabaseIsUnreachable()
        ' Port 1 with a 1 s timeout makes the connection fail quickly. The constructor must return
        ' without throwing, and no Error row may appear once the settings are reloaded.
        BradaBex.ConSettings.Ccnn = "Data Source=127.0.0.1,1;Initial Catalog=Cube;User ID=test;Password=test;Connect Timeout=1"
        Dim message As New BradaBex.ErrorMessage("Details", "Message", Now)
        BradaBex.ConSettings.GetConnectionValues()
        Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM Error")))
    End Sub

    <Fact>
    Public Sub QSEncryptRoundTripsTextWithKey()
        Dim crypt As New BradaBex.QSEncrypt()
        ' Key12345 is eight characters long, which meets the minimum that the short-key checks
        ' below rely on.
        Dim secret As String = crypt.Encrypt("Fax server password", "Key12345")
        Assert.NotEqual("Fax server password", secret)
        Assert.Equal("Fax server password", crypt.Decrypt(secret, "Key12345"))
        Assert.Equal(String.Empty, crypt.Decrypt(Nothing, "Key12345"))
        ' A key shorter than eight bytes is refused, not returned as text.
        Assert.ThrowsAny(Of Exception)(Function() crypt.Encrypt("Fax server password", "Key"))
        Assert.ThrowsAny(Of Exception)(Function() crypt.Decrypt(secret, "Key"))
    End Sub

    <Fact>
    Public Sub RoundUpRaisesFractionsToTheNextWholeNumber()
        Dim service As New TestService()
        ' 2.3 rises to 3.0, and a whole 4 stays at 4.0.
        Assert.Equal(3.0, service.roundUp(2.3))
        Assert.Equal(4.0, service.roundUp(4))
    End Sub

End Class
