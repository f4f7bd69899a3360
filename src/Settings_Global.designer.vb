Option Strict On
Option Explicit On

''' <summary>
''' The global settings row that ConSettings.GetConnectionValues reads at every pass.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Settings_Global")>  _
Public Class Settings_Global
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Integer
    
    Private _ApplicationDBName As String
    
    Private _BaseURL As String
    
    Private _DefaultCompanyID As Integer
    
    Private _RightFaxServerIP As String
    
    Private _RightFaxDBNAme As String
    
    Private _InboundGroupcode As String
    
    Private _ADusername As String
    
    Private _ADDomainString As String
    
    Private _ADPass As String
    
    Private _EmailServer As String
    
    Private _EmailPassword As String
    
    Private _EmailUsername As String
    
    Private _FromEmail As String
    
    Private _BulkFaxRecipients As String
    
    Private _AccountsDeptEmail As String
    
    Private _TimerInterval As Integer
    
    Private _PolicyURL As String
    
    Private _ReportFileSizeLimit As Double
    
    Private _InvitationExpiryDays As Integer
    
    Private _LimitGroupCodes As Boolean
    
    Private _DefaultRouteType As String
    
    Private _ReleaseNotesPath As String
    
    Private _OffineExcelPath As String
    
    Private _ManualsPath As String
    
    Private _ReportFilesPath As String
    
    Private _EnableBilling As String
    
    Private _Corporate As String
    
    Private _EnableNumberBank As String
    
    Private _EnableNumberBankSelection As String
    
    Private _EnableProvisionImmediately As String
    
    Private _SendEmails As String
    
    Private _Callback_url As String
    
    Private _API_URL As String
    
    Private _EnableUsername As String
    
    Private _SendInvitationsToAdministrator As String
    
    Private _ContactSubject As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property ID() As Integer
        Get
            Return Me._ID
        End Get
        Set
            If ((Me._ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ApplicationDBName", DbType:="NVarChar(255)")>  _
    Public Property ApplicationDBName() As String
        Get
            Return Me._ApplicationDBName
        End Get
        Set
            If (String.Equals(Me._ApplicationDBName, value) = false) Then
                Me.SendPropertyChanging
                Me._ApplicationDBName = value
                Me.SendPropertyChanged("ApplicationDBName")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BaseURL", DbType:="NVarChar(255)")>  _
    Public Property BaseURL() As String
        Get
            Return Me._BaseURL
        End Get
        Set
            If (String.Equals(Me._BaseURL, value) = false) Then
                Me.SendPropertyChanging
                Me._BaseURL = value
                Me.SendPropertyChanged("BaseURL")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultCompanyID", DbType:="Int NOT NULL")>  _
    Public Property DefaultCompanyID() As Integer
        Get
            Return Me._DefaultCompanyID
        End Get
        Set
            If ((Me._DefaultCompanyID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._DefaultCompanyID = value
                Me.SendPropertyChanged("DefaultCompanyID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RightFaxServerIP", DbType:="NVarChar(255)")>  _
    Public Property RightFaxServerIP() As String
        Get
            Return Me._RightFaxServerIP
        End Get
        Set
            If (String.Equals(Me._RightFaxServerIP, value) = false) Then
                Me.SendPropertyChanging
                Me._RightFaxServerIP = value
                Me.SendPropertyChanged("RightFaxServerIP")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RightFaxDBNAme", DbType:="NVarChar(255)")>  _
    Public Property RightFaxDBNAme() As String
        Get
            Return Me._RightFaxDBNAme
        End Get
        Set
            If (String.Equals(Me._RightFaxDBNAme, value) = false) Then
                Me.SendPropertyChanging
                Me._RightFaxDBNAme = value
                Me.SendPropertyChanged("RightFaxDBNAme")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InboundGroupcode", DbType:="NVarChar(255)")>  _
    Public Property InboundGroupcode() As String
        Get
            Return Me._InboundGroupcode
        End Get
        Set
            If (String.Equals(Me._InboundGroupcode, value) = false) Then
                Me.SendPropertyChanging
                Me._InboundGroupcode = value
                Me.SendPropertyChanged("InboundGroupcode")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ADusername", DbType:="NVarChar(255)")>  _
    Public Property ADusername() As String
        Get
            Return Me._ADusername
        End Get
        Set
            If (String.Equals(Me._ADusername, value) = false) Then
                Me.SendPropertyChanging
                Me._ADusername = value
                Me.SendPropertyChanged("ADusername")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ADDomainString", DbType:="NVarChar(255)")>  _
    Public Property ADDomainString() As String
        Get
            Return Me._ADDomainString
        End Get
        Set
            If (String.Equals(Me._ADDomainString, value) = false) Then
                Me.SendPropertyChanging
                Me._ADDomainString = value
                Me.SendPropertyChanged("ADDomainString")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ADPass", DbType:="NVarChar(255)")>  _
    Public Property ADPass() As String
        Get
            Return Me._ADPass
        End Get
        Set
            If (String.Equals(Me._ADPass, value) = false) Then
                Me.SendPropertyChanging
                Me._ADPass = value
                Me.SendPropertyChanged("ADPass")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EmailServer", DbType:="NVarChar(255)")>  _
    Public Property EmailServer() As String
        Get
            Return Me._EmailServer
        End Get
        Set
            If (String.Equals(Me._EmailServer, value) = false) Then
                Me.SendPropertyChanging
                Me._EmailServer = value
                Me.SendPropertyChanged("EmailServer")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EmailPassword", DbType:="NVarChar(255)")>  _
    Public Property EmailPassword() As String
        Get
            Return Me._EmailPassword
        End Get
        Set
            If (String.Equals(Me._EmailPassword, value) = false) Then
                Me.SendPropertyChanging
                Me._EmailPassword = value
                Me.SendPropertyChanged("EmailPassword")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EmailUsername", DbType:="NVarChar(255)")>  _
    Public Property EmailUsername() As String
        Get
            Return Me._EmailUsername
        End Get
        Set
            If (String.Equals(Me._EmailUsername, value) = false) Then
                Me.SendPropertyChanging
                Me._EmailUsername = value
                Me.SendPropertyChanged("EmailUsername")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FromEmail", DbType:="NVarChar(255)")>  _
    Public Property FromEmail() As String
        Get
            Return Me._FromEmail
        End Get
        Set
            If (String.Equals(Me._FromEmail, value) = false) Then
                Me.SendPropertyChanging
                Me._FromEmail = value
                Me.SendPropertyChanged("FromEmail")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BulkFaxRecipients", DbType:="NVarChar(255)")>  _
    Public Property BulkFaxRecipients() As String
        Get
            Return Me._BulkFaxRecipients
        End Get
        Set
            If (String.Equals(Me._BulkFaxRecipients, value) = false) Then
                Me.SendPropertyChanging
                Me._BulkFaxRecipients = value
                Me.SendPropertyChanged("BulkFaxRecipients")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountsDeptEmail", DbType:="NVarChar(255)")>  _
    Public Property AccountsDeptEmail() As String
        Get
            Return Me._AccountsDeptEmail
        End Get
        Set
            If (String.Equals(Me._AccountsDeptEmail, value) = false) Then
                Me.SendPropertyChanging
                Me._AccountsDeptEmail = value
                Me.SendPropertyChanged("AccountsDeptEmail")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TimerInterval", DbType:="Int NOT NULL")>  _
    Public Property TimerInterval() As Integer
        Get
            Return Me._TimerInterval
        End Get
        Set
            If ((Me._TimerInterval = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TimerInterval = value
                Me.SendPropertyChanged("TimerInterval")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PolicyURL", DbType:="NVarChar(255)")>  _
    Public Property PolicyURL() As String
        Get
            Return Me._PolicyURL
        End Get
        Set
            If (String.Equals(Me._PolicyURL, value) = false) Then
                Me.SendPropertyChanging
                Me._PolicyURL = value
                Me.SendPropertyChanged("PolicyURL")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReportFileSizeLimit", DbType:="Float NOT NULL")>  _
    Public Property ReportFileSizeLimit() As Double
        Get
            Return Me._ReportFileSizeLimit
        End Get
        Set
            If ((Me._ReportFileSizeLimit = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ReportFileSizeLimit = value
                Me.SendPropertyChanged("ReportFileSizeLimit")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InvitationExpiryDays", DbType:="Int NOT NULL")>  _
    Public Property InvitationExpiryDays() As Integer
        Get
            Return Me._InvitationExpiryDays
        End Get
        Set
            If ((Me._InvitationExpiryDays = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._InvitationExpiryDays = value
                Me.SendPropertyChanged("InvitationExpiryDays")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LimitGroupCodes", DbType:="Bit NOT NULL")>  _
    Public Property LimitGroupCodes() As Boolean
        Get
            Return Me._LimitGroupCodes
        End Get
        Set
            If ((Me._LimitGroupCodes = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._LimitGroupCodes = value
                Me.SendPropertyChanged("LimitGroupCodes")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultRouteType", DbType:="NVarChar(255)")>  _
    Public Property DefaultRouteType() As String
        Get
            Return Me._DefaultRouteType
        End Get
        Set
            If (String.Equals(Me._DefaultRouteType, value) = false) Then
                Me.SendPropertyChanging
                Me._DefaultRouteType = value
                Me.SendPropertyChanged("DefaultRouteType")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReleaseNotesPath", DbType:="NVarChar(255)")>  _
    Public Property ReleaseNotesPath() As String
        Get
            Return Me._ReleaseNotesPath
        End Get
        Set
            If (String.Equals(Me._ReleaseNotesPath, value) = false) Then
                Me.SendPropertyChanging
                Me._ReleaseNotesPath = value
                Me.SendPropertyChanged("ReleaseNotesPath")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OffineExcelPath", DbType:="NVarChar(255)")>  _
    Public Property OffineExcelPath() As String
        Get
            Return Me._OffineExcelPath
        End Get
        Set
            If (String.Equals(Me._OffineExcelPath, value) = false) Then
                Me.SendPropertyChanging
                Me._OffineExcelPath = value
                Me.SendPropertyChanged("OffineExcelPath")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ManualsPath", DbType:="NVarChar(255)")>  _
    Public Property ManualsPath() As String
        Get
            Return Me._ManualsPath
        End Get
        Set
            If (String.Equals(Me._ManualsPath, value) = false) Then
                Me.SendPropertyChanging
                Me._ManualsPath = value
                Me.SendPropertyChanged("ManualsPath")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReportFilesPath", DbType:="NVarChar(255)")>  _
    Public Property ReportFilesPath() As String
        Get
            Return Me._ReportFilesPath
        End Get
        Set
            If (String.Equals(Me._ReportFilesPath, value) = false) Then
                Me.SendPropertyChanging
                Me._ReportFilesPath = value
                Me.SendPropertyChanged("ReportFilesPath")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EnableBilling", DbType:="NVarChar(255)")>  _
    Public Property EnableBilling() As String
        Get
            Return Me._EnableBilling
        End Get
        Set
            If (String.Equals(Me._EnableBilling, value) = false) Then
                Me.SendPropertyChanging
                Me._EnableBilling = value
                Me.SendPropertyChanged("EnableBilling")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Corporate", DbType:="NVarChar(255)")>  _
    Public Property Corporate() As String
        Get
            Return Me._Corporate
        End Get
        Set
            If (String.Equals(Me._Corporate, value) = false) Then
                Me.SendPropertyChanging
                Me._Corporate = value
                Me.SendPropertyChanged("Corporate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EnableNumberBank", DbType:="NVarChar(255)")>  _
    Public Property EnableNumberBank() As String
        Get
            Return Me._EnableNumberBank
        End Get
        Set
            If (String.Equals(Me._EnableNumberBank, value) = false) Then
                Me.SendPropertyChanging
                Me._EnableNumberBank = value
                Me.SendPropertyChanged("EnableNumberBank")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EnableNumberBankSelection", DbType:="NVarChar(255)")>  _
    Public Property EnableNumberBankSelection() As String
        Get
            Return Me._EnableNumberBankSelection
        End Get
        Set
            If (String.Equals(Me._EnableNumberBankSelection, value) = false) Then
                Me.SendPropertyChanging
                Me._EnableNumberBankSelection = value
                Me.SendPropertyChanged("EnableNumberBankSelection")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EnableProvisionImmediately", DbType:="NVarChar(255)")>  _
    Public Property EnableProvisionImmediately() As String
        Get
            Return Me._EnableProvisionImmediately
        End Get
        Set
            If (String.Equals(Me._EnableProvisionImmediately, value) = false) Then
                Me.SendPropertyChanging
                Me._EnableProvisionImmediately = value
                Me.SendPropertyChanged("EnableProvisionImmediately")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SendEmails", DbType:="NVarChar(255)")>  _
    Public Property SendEmails() As String
        Get
            Return Me._SendEmails
        End Get
        Set
            If (String.Equals(Me._SendEmails, value) = false) Then
                Me.SendPropertyChanging
                Me._SendEmails = value
                Me.SendPropertyChanged("SendEmails")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Callback_url", DbType:="NVarChar(255)")>  _
    Public Property Callback_url() As String
        Get
            Return Me._Callback_url
        End Get
        Set
            If (String.Equals(Me._Callback_url, value) = false) Then
                Me.SendPropertyChanging
                Me._Callback_url = value
                Me.SendPropertyChanged("Callback_url")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_API_URL", DbType:="NVarChar(255)")>  _
    Public Property API_URL() As String
        Get
            Return Me._API_URL
        End Get
        Set
            If (String.Equals(Me._API_URL, value) = false) Then
                Me.SendPropertyChanging
                Me._API_URL = value
                Me.SendPropertyChanged("API_URL")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EnableUsername", DbType:="NVarChar(255)")>  _
    Public Property EnableUsername() As String
        Get
            Return Me._EnableUsername
        End Get
        Set
            If (String.Equals(Me._EnableUsername, value) = false) Then
                Me.SendPropertyChanging
                Me._EnableUsername = value
                Me.SendPropertyChanged("EnableUsername")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SendInvitationsToAdministrator", DbType:="NVarChar(255)")>  _
    Public Property SendInvitationsToAdministrator() As String
        Get
            Return Me._SendInvitationsToAdministrator
        End Get
        Set
            If (String.Equals(Me._SendInvitationsToAdministrator, value) = false) Then
                Me.SendPropertyChanging
                Me._SendInvitationsToAdministrator = value
                Me.SendPropertyChanged("SendInvitationsToAdministrator")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ContactSubject", DbType:="NVarChar(255)")>  _
    Public Property ContactSubject() As String
        Get
            Return Me._ContactSubject
        End Get
        Set
            If (String.Equals(Me._ContactSubject, value) = false) Then
                Me.SendPropertyChanging
                Me._ContactSubject = value
                Me.SendPropertyChanged("ContactSubject")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
    
End Class
