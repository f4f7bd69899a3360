Imports System
Imports System.ServiceProcess
Imports System.configuration
Imports System.Data
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Media
Imports System.Xml.Serialization
Imports Microsoft.ApplicationBlocks.Data
Imports System.Security.Cryptography
Imports System.Net.Mail

Partial Public Class BradaBex2
    Inherits System.ServiceProcess.ServiceBase


#Region "Group Codes"
    ''' <summary>
    ''' Creates the fax server groups that companies refer to by GroupCode but that do not exist
    ''' yet. It is called after each rating pass from tCheck_Tick.
    ''' </summary>
    Private Sub AddMissingGC()
        ' The query returns the distinct company group codes that have no matching group in the
        ' other database's groups table, comparing only groups whose ID does not end in "IN". A
        ' code whose plain group already exists is therefore not picked up again, even if its IN
        ' group is absent. Dots are not wildcards in LIKE, so the last filter drops only a group
        ' code of exactly three dots.
        Dim SQLDT = SqlHelper.ExecuteDataset(ConSettings.Ccnn, Data.CommandType.Text, "select distinct groupcode from company where groupcode not in (select groupid from rightfax..groups where groupid not like '%IN') and groupcode not like '...'").Tables(0)
        ' With no missing codes, no server connection is made at all.
        If SQLDT.Rows.Count > 0 Then
            Dim RightfaxServer As RFCOMAPILib.FaxServer
            Try
                ' FaxServer(1) connects through the alternate servers listed for server ID 1. An
                ' exception from it skips the whole batch, which is then logged once below.
                RightfaxServer = FaxServer(1)

                ' Each code is created inside its own Try, so a failure on one is logged with that
                ' code and the loop moves on to the next.
                For Each Record As DataRow In SQLDT.Rows
                    Try
                        Dim oGroupOUT As RFCOMAPILib.Group
                        oGroupOUT = RightfaxServer.Item(RFCOMAPILib.CreateObjectType.coGroup)
                        oGroupOUT.NotifyType = RFCOMAPILib.NotifyType.nSMTP
                        ' The literal &HFFFFFFFF is the Integer -1 in Visual Basic.
                        oGroupOUT.GroupRoutingCode = &HFFFFFFFF
                        oGroupOUT.FaxAgeDeleted = "30"
                        oGroupOUT.FaxAgeFailed = "30"
                        oGroupOUT.FaxAgeIncomplete = "30"
                        oGroupOUT.FaxAgeNew = "30"
                        oGroupOUT.FaxAgeReceived = "30"
                        oGroupOUT.FaxAgeSent = "30"
                        oGroupOUT.ID = Record(0)
                        ' Save runs before the IN group is built. If the second Save fails, the
                        ' plain group stays created and only the error is logged.
                        oGroupOUT.Save()

                        Dim oGroupIN As RFCOMAPILib.Group
                        oGroupIN = RightfaxServer.Item(RFCOMAPILib.CreateObjectType.coGroup)
                        oGroupIN.NotifyType = RFCOMAPILib.NotifyType.nSMTP
                        oGroupIN.GroupRoutingCode = &HFFFFFFFF
                        oGroupIN.FaxAgeDeleted = "30"
                        oGroupIN.FaxAgeFailed = "30"
                        oGroupIN.FaxAgeIncomplete = "30"
                        oGroupIN.FaxAgeNew = "30"
                        oGroupIN.FaxAgeReceived = "30"
                        oGroupIN.FaxAgeSent = "30"
                        ' The second group's ID is the code with "IN" appended, so code ABC gives
                        ' "ABCIN". These are the groups the query at the top leaves out when it
                        ' checks for existing groups.
                        oGroupIN.ID = Record(0) & "IN"
                        oGroupIN.Save()
                    Catch ex As Exception
                        ' Details carries the failing code. Company 0 is passed, which
                        ' ErrorMessage leaves unset on the row.
                        Dim logEntry = New ErrorMessage("Problem Creating Group Codes: " & Record(0), ex.Message, Now, 0, "BradaBex")
                    End Try

                Next
            Catch ex As Exception
                ' Reached when FaxServer throws or the loop itself fails. Per-code failures never
                ' get here, because the inner Catch handles them.
                Dim logEntry = New ErrorMessage("Problem Creating Group , Batch Failed", ex.Message, Now, 0, "BradaBex")
            Finally

                ' The check covers the case where FaxServer threw before any server object was
                ' returned.
                If RightfaxServer IsNot Nothing Then
                    RightfaxServer.CloseServer()
                End If

            End Try

        End If
    End Sub

#End Region
    ''' <summary>
    ''' Builds a fax server object from its class ID, then opens it on the first alternate server
    ''' that accepts the connection, trying them in ascending Priority. The rows used are those
    ''' whose ServerID matches and whose ServerType is marked alternate.
    ''' </summary>
    Public Function FaxServer(ServerID As Integer) As RFCOMAPILib.FaxServer

        Dim SQLDBcontext As New DBDataContext(ConSettings.Ccnn)
        Dim RightfaxServer As RFCOMAPILib.FaxServer

        Dim clsid As New Guid("D7CA3941-DA83-4C87-949A-60DF378DD68E")
        RightfaxServer = Activator.CreateInstance(System.Type.GetTypeFromCLSID(clsid))
        ' With no matching rows the loop never runs, and the object is returned without OpenServer
        ' having been called.
        Dim AltServers As AlternateServer() = (From q In SQLDBcontext.AlternateServers Where q.ServerID = ServerID And q.ServerType.IsAlternate = True Select q Order By q.Priority).ToArray
        For Each AltServer In AltServers
            Try
                ' Each attempt overwrites the previous server's name and credentials. The returned
                ' object therefore holds the settings of the last server tried, which is the
                ' successful one when any succeeds.
                RightfaxServer.ServerName = AltServer.IPAddress
                RightfaxServer.Protocol = RFCOMAPILib.CommunicationProtocolType.cpTCPIP
                RightfaxServer.AuthorizationUserID = AltServer.Server.Username
                RightfaxServer.AuthorizationUserPassword = AltServer.Server.Password
                ' NT authentication is turned off, so the user ID and password from the Server row
                ' are used.
                RightfaxServer.UseNTAuthentication = RFCOMAPILib.BoolType.False
                RightfaxServer.OpenServer()
                Exit For
            Catch ex As Exception
                ' A failed server is written to the Windows event log under the source "BradaBex
                ' Stop", and the loop then tries the next one.
                EventLog.WriteEntry("BradaBex Stop", ex.Message, EventLogEntryType.Error)

            End Try
        Next

        Return RightfaxServer

    End Function
    ''' <summary>
    ''' Reads one setting column for a company and climbs the ParentID chain while the value is null
    ''' or blank. The "GetSetting" stored procedure is called with a company ID and must return a
    ''' row that holds both the sSetting column and ParentID.
    ''' </summary>
    Public Function GetCompanySettingInfo(ByVal ID As Integer, ByVal sSetting As String) As String

        Dim SQLdt As DataTable
        Try
            ' This overload takes a procedure name and parameter values, so "GetSetting" runs as a
            ' stored procedure. If it throws, SQLdt stays Nothing, and the next block then fails
            ' into its empty Catch.
            SQLdt = SqlHelper.ExecuteDataset(ConSettings.Ccnn, "GetSetting", ID).Tables(0)


        Catch
        End Try
        Try
            ' An unknown sSetting name or an empty result throws here, and the function then
            ' returns Nothing.
            Dim _Value As Object = SQLdt.Rows(0).Item(sSetting)
            Dim ParentID As Object = SQLdt.Rows(0).Item("ParentID")
            Try
                ' Trim(" ") removes only spaces. A value made of spaces counts as blank, but one
                ' holding tabs does not.
                If _Value.ToString.Trim(" ") = "" Then _Value = DBNull.Value
            Catch
            End Try


            ' Because Or evaluates both sides, ToString also runs on DBNull, which gives an empty
            ' string. For example, if company 7 is blank with parent 3, and company 3 holds "X",
            ' one pass loads company 3 and the loop stops with "X". At a company whose ParentID is
            ' null, the loop stops even if the value is still blank.
            Do While ((_Value Is DBNull.Value) Or (_Value.ToString.Trim(" ") = "")) And Not ParentID Is DBNull.Value
                SQLdt = SqlHelper.ExecuteDataset(ConSettings.Ccnn, "GetSetting", ParentID).Tables(0)
                _Value = SQLdt.Rows(0).Item(sSetting)
                ParentID = SQLdt.Rows(0).Item("ParentID")
            Loop

            Try
                ' A value still blank at the top of the chain is turned into DBNull before it is
                ' returned.
                If _Value.ToString.Trim(" ") = "" Then _Value = DBNull.Value
            Catch
            End Try



            Return _Value
        Catch
        End Try


    End Function

End Class

''' <summary>
''' Writes one row to the Errors table through a new data context of its own. An entry can therefore
''' be saved even when the caller's context holds failed changes.
''' </summary>
Public Class ErrorMessage
    Public salt As String = "XXXXXXXX"
    Public d As New QSEncrypt
    Dim regKey As Microsoft.Win32.RegistryKey
    Dim Ip As String
    Dim CubeDB As String
    Dim RightfaxDB As String
    Dim Username As String
    Dim Password As String
    Dim RFcnn As String
    Dim Ccnn As String
    ''' <summary>
    ''' CompanyID 0 and Username "0" mean those columns are left unset on the row. If the insert
    ''' fails, the failure is passed to Err with Details "10", and Err swallows its own errors.
    ''' </summary>
    Sub New(ByVal Details As String, ByVal Message As String, ByVal ErrorDate As DateTime, Optional CompanyID As Integer = 0, Optional Username As String = "0")
        Try
            ' The context uses the shared ConSettings.Ccnn, so GetConnectionValues must already
            ' have set it for any entry to be saved.
            Dim Cdb As New DBDataContext(ConSettings.Ccnn)
            Dim errorEntry As New [Error]
            errorEntry.Details = Details
            errorEntry.Message = Message
            errorEntry.ErrorDate = ErrorDate

            If Not CompanyID = 0 Then
                errorEntry.CompanyID = CompanyID
            End If
            If Not Username = "0" Then

                errorEntry.Username = Username
            End If

            Cdb.Errors.InsertOnSubmit(errorEntry)
            Cdb.SubmitChanges()
        Catch ex As Exception
            Dim logEntry As New Err("10", ex.Message, Now, 0)
        End Try
    End Sub


End Class

''' <summary>
''' Writes the text to the Windows event log under the source "BradaBex Error" with the Error type.
''' This is used both for progress notes, such as "User Credit Updated", and for failures.
''' </summary>
Public Class Errorlog
    Sub New(ByVal errordetails As String)
        EventLog.WriteEntry("BradaBex Error", errordetails, EventLogEntryType.Error)
    End Sub
End Class

''' <summary>
''' Holds the connection string and global settings in shared fields. Once GetConnectionValues has
''' run, every instance and thread sees the same values.
''' </summary>
Public Class ConSettings
    Public Shared Ip As String
    Public Shared CubeDB As String
    Public Shared RightfaxDB As String
    Public Shared Username As String
    Public Shared Password As String
    Public Shared RFcnn As String
    Public Shared Ccnn As String
    Public Shared ApplicationDBName As String
    Public Shared BaseUrl As String
    Public Shared DefaultId As Integer
    Public Shared RightFaxServerIP As String
    Public Shared RightDatabaseName As String
    Public Shared InboundGroupcode As String
    Public Shared ImpersonationUsername As String
    Public Shared ImpersonationDomain As String
    Public Shared ImpersonationPassword As String
    Public Shared MailServer As String
    Public Shared MailPassword As String
    Public Shared MailUsername As String
    Public Shared FromEmail As String
    Public Shared BulkFaxRecipients As String
    Public Shared AccountsDeptEmail As String
    Public Shared ServiceTimerInterval As Integer
    Public Shared PolicyURL As String
    Public Shared ReportSizeLimit As Double
    Public Shared ReportFileSizeLimit As Double
    Public Shared LimitGroupcodes As Boolean
    Public Shared InviteExpiryDays As Integer
    Public Shared DefaultRouteType As String
    Public Shared ReleaseNotesPath As String
    Public Shared OffineExcelPath As String
    Public Shared ManualsPath As String
    Public Shared ReportFilesPath As String
    Public Shared EnableBilling As String
    Public Shared Corporate As String
    Public Shared EnableNumberBank As String
    Public Shared EnableNumberBankSelection As String
    Public Shared EnableProvisionImmediately As String
    Public Shared SendEmails As String
    Public Shared callbackurl As String
    Public Shared API_URL As String
    Public Shared EnableUsername As String
    Public Shared SendInvitationsToAdministrator As String
    Public Shared WindowsAuthentication As String
    Public Shared ContactSubject As String


    ''' <summary>
    ''' Ccnn is set from the application settings before the query runs, so the connection string is
    ''' in place even if the settings row cannot be read.
    ''' </summary>
    Public Shared Sub GetConnectionValues()
        Ccnn = My.Settings.CubeCnn

        Dim Cdb As New DBDataContext(Ccnn)
        Try
            ' First reads one Settings_Global row. If there are no rows, it throws, the shared
            ' fields keep their earlier values, and the error goes to the event log.
            Dim SDB As Settings_Global = (From q In Cdb.Settings_Globals Select q).First
            ApplicationDBName = SDB.ApplicationDBName
            BaseUrl = SDB.BaseURL
            DefaultId = SDB.DefaultCompanyID
            RightFaxServerIP = SDB.RightFaxServerIP
            RightDatabaseName = SDB.RightFaxDBNAme
            InboundGroupcode = SDB.InboundGroupcode
            ImpersonationUsername = SDB.ADusername
            ImpersonationDomain = SDB.ADDomainString
            ImpersonationPassword = SDB.ADPass
            MailServer = SDB.EmailServer
            MailPassword = SDB.EmailPassword
            MailUsername = SDB.EmailUsername
            FromEmail = SDB.FromEmail
            BulkFaxRecipients = SDB.BulkFaxRecipients
            AccountsDeptEmail = SDB.AccountsDeptEmail
            ServiceTimerInterval = SDB.TimerInterval
            PolicyURL = SDB.PolicyURL
            ReportSizeLimit = SDB.ReportFileSizeLimit
            InviteExpiryDays = SDB.InvitationExpiryDays
            LimitGroupcodes = SDB.LimitGroupCodes
            DefaultRouteType = SDB.DefaultRouteType
            ReleaseNotesPath = SDB.ReleaseNotesPath
            OffineExcelPath = SDB.OffineExcelPath
            ManualsPath = SDB.ManualsPath
            ReportFilesPath = SDB.ReportFilesPath
            EnableBilling = SDB.EnableBilling
            Corporate = SDB.Corporate
            EnableNumberBank = SDB.EnableNumberBank
            EnableNumberBankSelection = SDB.EnableNumberBankSelection
            EnableProvisionImmediately = SDB.EnableProvisionImmediately
            SendEmails = SDB.SendEmails
            callbackurl = SDB.Callback_url
            API_URL = SDB.API_URL
            EnableUsername = SDB.EnableUsername
            SendInvitationsToAdministrator = SDB.SendInvitationsToAdministrator
            ContactSubject = SDB.ContactSubject

        Catch ex As Exception
            EventLog.WriteEntry("BradaBex", "Global Settings Error: " + ex.Message, EventLogEntryType.Error)
        End Try
    End Sub

End Class

''' <summary>
''' Performs the same insert as ErrorMessage and serves as its fallback. Here a failure is dropped
''' silently, so logging cannot recurse.
''' </summary>
Public Class Err
    Sub New(ByVal Details As String, ByVal Message As String, ByVal ErrorDate As DateTime, ByVal ErrorLevel As Integer, Optional CompanyID As Integer = 0, Optional Username As String = "0")
        Try
            Dim Cdb As New DBDataContext(ConSettings.Ccnn)
            Dim errorEntry As New [Error]
            errorEntry.Details = Details
            errorEntry.Message = Message
            errorEntry.ErrorDate = ErrorDate

            If Not CompanyID = 0 Then
                errorEntry.CompanyID = CompanyID
            End If
            If Not Username = "0" Then

                errorEntry.Username = Username
            End If

            Cdb.Errors.InsertOnSubmit(errorEntry)
            Cdb.SubmitChanges()
        Catch
        End Try
    End Sub

End Class

''' <summary>
''' Encrypts and decrypts text with DES, using the first 8 characters of a given key as UTF-8 bytes
''' together with a fixed IV. The ciphertext is passed in and out as Base64.
''' </summary>
Public Class QSEncrypt
    Private key As Byte() = {}
    Private IV As Byte() = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}

    Public Function Decrypt(ByVal stringToDecrypt As String, ByVal sEncryptionKey As String) As String
        If stringToDecrypt Is Nothing Then
            Return String.Empty
        End If

        Dim inputByteArray As Byte()

        ' DES needs an 8-byte key. Left takes 8 characters, which make 8 bytes only when each of
        ' them is a single byte in UTF-8.
        key = System.Text.Encoding.UTF8.GetBytes(Left(sEncryptionKey, 8))
        Dim des As New DESCryptoServiceProvider()
        ' Spaces are turned back into "+" first, so Base64 text whose plus signs became spaces in
        ' a URL still decodes.
        inputByteArray = Convert.FromBase64String(stringToDecrypt.Replace(" ", "+"))
        Dim ms As New MemoryStream()
        Dim cs As New CryptoStream(ms, des.CreateDecryptor(key, IV), CryptoStreamMode.Write)
        cs.Write(inputByteArray, 0, inputByteArray.Length)
        cs.FlushFinalBlock()
        Return Encoding.UTF8.GetString(ms.ToArray())

    End Function

    Public Function Encrypt(ByVal stringToEncrypt As String, ByVal SEncryptionKey As String) As String
        key = System.Text.Encoding.UTF8.GetBytes(Left(SEncryptionKey, 8))
        Dim des As New DESCryptoServiceProvider()
        Dim inputByteArray() As Byte
        inputByteArray = Encoding.UTF8.GetBytes(stringToEncrypt)
        Dim ms As New MemoryStream()
        Dim cs As New CryptoStream(ms, des.CreateEncryptor(key, IV), CryptoStreamMode.Write)
        cs.Write(inputByteArray, 0, inputByteArray.Length)
        cs.FlushFinalBlock()
        ' The output is Base64, so the ciphertext can be stored or passed as text. Decrypt
        ' reverses it when given the same key.
        Return Convert.ToBase64String(ms.ToArray())

    End Function

End Class
