' Part of a Windows service that keeps fax billing current in a SQL database through LINQ to SQL
' and SqlHelper. tCheck_Tick drives the periodic pass: it imports faxes, rates every unrated fax
' in order of send date, then calls AddMissingGC. UpdateCredit takes a fax ID and adds that fax's
' cost to the sending user's balance, the user's company, each ancestor company up to company 1,
' and the company's group code limit, saving each change separately. Connection values are
' reloaded from ConSettings before each database context is created.
Imports System.ServiceProcess
Imports System.Runtime.InteropServices
Imports System.Configuration.Install
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Microsoft.ApplicationBlocks.Data
Imports System.Linq
Imports System.Security.Cryptography
Partial Public Class BradaBex2
    Inherits System.ServiceProcess.ServiceBase

    ''' <summary>
    ''' Rounds a positive fraction up to the next whole number, e.g. 2.3 gives "2." then 2 + 1 = 3.
    ''' A value whose text form has no decimal separator of the current culture is returned
    ''' unchanged.
    ''' </summary>
    Function roundUp(ByVal dblValue As Double) As Double
        Dim dpPlace As Long

        ' InStr turns the Double into text, so the separator searched for is the current
        ' culture's. dpPlace is its 1-based position, and Left keeps the digits plus the
        ' separator, which convert back to the integer part.
        dpPlace = InStr(1, dblValue, Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, CompareMethod.Text)
        If dpPlace > 0 Then
            roundUp = CType(Left(dblValue, dpPlace), Double) + 1
        Else
            roundUp = dblValue
        End If

    End Function

    Public Sub UpdateCredit(ByVal fid As Long)
        ConSettings.GetConnectionValues()
        Dim el As New Errorlog("Updating Credit")
        Dim db As New DBDataContext(ConSettings.Ccnn)
        Dim Credit As Double = 0
        Dim GroupCode As String = ""
        Dim flag As Integer = 0
        Dim companyID As Long = 0
        Dim counter As Integer = 0
        Dim parentID As Long = 0
        Dim compID As Long = 0
        Dim userid As String = ""
        Dim ExecCost As Double = 0
        ' First throws when no fax has this FID, and this lookup is outside every Try, so that
        ' exception reaches the caller. Only faxes not received, or with a positive cost, are
        ' credited.
        Dim faxToCredit As Fax = (From q In db.Faxes Where q.FID = fid).First
        If faxToCredit.Received = False OrElse faxToCredit.Cost > 0 Then
            Try
                Try
                    userid = faxToCredit.Username
                    ExecCost = CDbl(faxToCredit.Cost)
                    ' If the user update fails, companyID is still 0, so the company lookup below
                    ' also fails and is reported as a company failure.
                    Dim faxUser As UserData = (From q In db.UserDatas Where q.Username = userid).First
                    companyID = CType(faxUser.CompanyID, Long)
                    faxUser.Credit_Balance = CDbl(faxUser.Credit_Balance + ExecCost)
                    db.SubmitChanges()
                    Dim ell As New Errorlog("User Credit Updated")
                Catch ex As Exception
                    Dim eMessage As New ErrorMessage("User Credit Failure: ", ex.Message, Now, companyID, userid)

                End Try
                Try

                    Dim faxCompany As Company = (From q In db.Companies Where q.ID = companyID).First
                    GroupCode = faxCompany.GroupCode
                    ' A ParentID with no value makes the conversion throw, and the company then
                    ' counts as its own parent, so parentID equals compID.
                    Try
                        parentID = CType(faxCompany.ParentID, Long)
                        compID = faxCompany.ID
                    Catch ex As Exception
                        parentID = faxCompany.ID
                        compID = faxCompany.ID
                    End Try
                    faxCompany.Credit_Balance = faxCompany.Credit_Balance + ExecCost
                    db.SubmitChanges()
                    Dim ell As New Errorlog("Company Credit Updated")
                    ' With no distinct parent, no chain is walked: one lookup by parentID is
                    ' credited, and any failure there is ignored.
                    If parentID = compID Then

                        Try
                            Dim parentCompany As Company = (From q In db.Companies Where q.ID = parentID).First
                            parentID = CType(parentCompany.ParentID, Long)
                            parentCompany.Credit_Balance = parentCompany.Credit_Balance + ExecCost
                            flag = 0
                            db.SubmitChanges()
                        Catch ex As Exception

                        End Try
                    Else

                        ' Walks up the parent chain until company 1 is credited or a step throws,
                        ' crediting each ancestor and moving parentID to that ancestor's ParentID.
                        ' Example: company 7 with parent 3, whose parent is 1, credits 7 above,
                        ' then 3, then 1.
                        While flag = 0
                            ' now the possiblity so many clients, so a while procedure is set
                            Try
                                If parentID = 1 Then
                                    Dim parentCompany As Company = (From q In db.Companies Where q.ID = parentID).First
                                    parentCompany.Credit_Balance = parentCompany.Credit_Balance + ExecCost
                                    flag = 1
                                    db.SubmitChanges()
                                    Exit Try
                                Else
                                    Dim parentCompany As Company = (From q In db.Companies Where q.ID = parentID).First
                                    parentID = CType(parentCompany.ParentID, Long)
                                    parentCompany.Credit_Balance = parentCompany.Credit_Balance + ExecCost
                                    flag = 0
                                    db.SubmitChanges()
                                End If
                            Catch ex As Exception
                                ' Reached when a parent lookup fails or its ParentID has no value.
                                ' The company at parentID is credited and the walk stops. If this
                                ' lookup also fails, the exception leaves the loop and the group
                                ' code step is skipped.
                                Dim parentCompany As Company = (From q In db.Companies Where q.ID = parentID).First
                                parentCompany.Credit_Balance = parentCompany.Credit_Balance + ExecCost
                                db.SubmitChanges()
                                flag = 1
                            End Try

                        End While
                    End If

                    ' First throws when no limit row exists for the group code. That lands in the
                    ' catch below, after all company balances have already been saved.
                    Dim groupLimit As GroupCodeLimit = (From q In db.GroupCodeLimits Where q.GroupCode = GroupCode).First
                    groupLimit.Balance = groupLimit.Balance + ExecCost
                    db.SubmitChanges()
                    Dim er As New Errorlog("Groupcode Credit Updated")
                Catch ex As Exception
                    Dim eMessage As New ErrorMessage("Company Credit Failure: ", ex.Message, Now, companyID, userid)

                End Try
            Catch ex As Exception
            End Try

        End If


    End Sub

    Public Function GetUsersDataTableByCompanyDates(ByVal CompanyID As Integer, ByVal FromDate As Date, ByVal ToDate As Date) As Boolean
        ' Nothing converts to False, so the function returns False unless the whole pass
        ' completes.
        GetUsersDataTableByCompanyDates = Nothing
        ConSettings.GetConnectionValues()
        Dim db As New DBDataContext(ConSettings.Ccnn)
        ' A timeout of 0 lets the queries run without a time limit.
        db.CommandTimeout = 0
        Try
            Try
                ' Importfaxes is sent as command text. Its failure is ignored, so rating still
                ' runs on faxes already stored.
                SqlHelper.ExecuteNonQuery(ConSettings.Ccnn, CommandType.Text, "Importfaxes")
            Catch ex As Exception
            End Try
            ' The oldest faxes by DateSent are rated first.
            Dim unratedFaxes() As Fax = (From q In db.Faxes Where q.Rated = False Order By q.DateSent).ToArray()
            Dim elll As New Errorlog("Fax list loaded")
            For Each f In unratedFaxes
                Try
                    ' Each fax takes its company's current LevelID before RateCall receives the
                    ' fax ID and company ID. A failure on one fax is swallowed so the rest of the
                    ' batch continues.
                    SqlHelper.ExecuteNonQuery(ConSettings.Ccnn, CommandType.Text, "update Fax set LevelID =(select LevelID from company where id= fax.CompanyID) where fid=@fid", New SqlParameter("@fid", f.FID))
                    RateCall(f.FID, CType(f.CompanyID, Integer))
                Catch

                End Try
            Next
            GetUsersDataTableByCompanyDates = True
        Catch ex As Exception
            Dim ef As New ErrorMessage("4", ex.Message, Now, 0, "0")
        End Try
    End Function

    Protected Sub tCheck_Tick()
        Try
            ConSettings.GetConnectionValues()
            ' An exception escaping the rating pass, such as one from loading connection values,
            ' skips AddMissingGC and is discarded.
            GetUsersDataTableByCompanyDates(1, Now, Now)
            AddMissingGC()
        Catch ex As Exception

        End Try
    End Sub
End Class
