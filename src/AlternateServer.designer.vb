<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.AlternateServer")>  _
Public Class AlternateServer
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Integer
    
    Private _ServerID As System.Nullable(Of Integer)
    
    Private _Name As String
    
    Private _IPAddress As String
    
    Private _ServerTypeID As System.Nullable(Of Integer)
    
    Private _Priority As System.Nullable(Of Integer)
    
    Private _ConnectionString As String
    
    Private _Server As System.Data.Linq.EntityRef(Of [Server])
    
    Private _ServerType As System.Data.Linq.EntityRef(Of ServerType)
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me._Server = CType(Nothing,System.Data.Linq.EntityRef(Of [Server]))
        Me._ServerType = CType(Nothing,System.Data.Linq.EntityRef(Of ServerType))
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServerID", DbType:="Int")>  _
    Public Property ServerID() As System.Nullable(Of Integer)
        Get
            Return Me._ServerID
        End Get
        Set
            If (Me._ServerID.Equals(value) = false) Then
                If Me._Server.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._ServerID = value
                Me.SendPropertyChanged("ServerID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Name", DbType:="NVarChar(500)")>  _
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set
            If (String.Equals(Me._Name, value) = false) Then
                Me.SendPropertyChanging
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IPAddress", DbType:="NVarChar(50)")>  _
    Public Property IPAddress() As String
        Get
            Return Me._IPAddress
        End Get
        Set
            If (String.Equals(Me._IPAddress, value) = false) Then
                Me.SendPropertyChanging
                Me._IPAddress = value
                Me.SendPropertyChanged("IPAddress")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServerTypeID", DbType:="Int")>  _
    Public Property ServerTypeID() As System.Nullable(Of Integer)
        Get
            Return Me._ServerTypeID
        End Get
        Set
            If (Me._ServerTypeID.Equals(value) = false) Then
                If Me._ServerType.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._ServerTypeID = value
                Me.SendPropertyChanged("ServerTypeID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Priority", DbType:="Int")>  _
    Public Property Priority() As System.Nullable(Of Integer)
        Get
            Return Me._Priority
        End Get
        Set
            If (Me._Priority.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Priority = value
                Me.SendPropertyChanged("Priority")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ConnectionString", DbType:="NVarChar(500)")>  _
    Public Property ConnectionString() As String
        Get
            Return Me._ConnectionString
        End Get
        Set
            If (String.Equals(Me._ConnectionString, value) = false) Then
                Me.SendPropertyChanging
                Me._ConnectionString = value
                Me.SendPropertyChanged("ConnectionString")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Server_AlternateServer", Storage:="_Server", ThisKey:="ServerID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property Server() As [Server]
        Get
            Return Me._Server.Entity
        End Get
        Set
            Dim previousValue As [Server] = Me._Server.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._Server.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._Server.Entity = Nothing
                    previousValue.AlternateServers.Remove(Me)
                End If
                Me._Server.Entity = value
                If (Not (value) Is Nothing) Then
                    value.AlternateServers.Add(Me)
                    Me._ServerID = value.ID
                Else
                    Me._ServerID = CType(Nothing,Integer?)
                End If
                Me.SendPropertyChanged("Server")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="ServerType_AlternateServer", Storage:="_ServerType", ThisKey:="ServerTypeID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property ServerType() As ServerType
        Get
            Return Me._ServerType.Entity
        End Get
        Set
            Dim previousValue As ServerType = Me._ServerType.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._ServerType.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._ServerType.Entity = Nothing
                    previousValue.AlternateServers.Remove(Me)
                End If
                Me._ServerType.Entity = value
                If (Not (value) Is Nothing) Then
                    value.AlternateServers.Add(Me)
                    Me._ServerTypeID = value.ID
                Else
                    Me._ServerTypeID = CType(Nothing,Integer?)
                End If
                Me.SendPropertyChanged("ServerType")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.CompanyType")>  _
Public Class CompanyType
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Integer
    
    Private _Name As String
    
    Private _Deleted As System.Nullable(Of Boolean)
    
    Private _UserDatas As System.Data.Linq.EntitySet(Of UserData)
    
    Private _Companies As System.Data.Linq.EntitySet(Of Company)
    
    Private _Faxes As System.Data.Linq.EntitySet(Of Fax)
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me._UserDatas = New System.Data.Linq.EntitySet(Of UserData)(AddressOf Me.attach_UserDatas, AddressOf Me.detach_UserDatas)
        Me._Companies = New System.Data.Linq.EntitySet(Of Company)(AddressOf Me.attach_Companies, AddressOf Me.detach_Companies)
        Me._Faxes = New System.Data.Linq.EntitySet(Of Fax)(AddressOf Me.attach_Faxes, AddressOf Me.detach_Faxes)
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Name", DbType:="NVarChar(500)")>  _
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set
            If (String.Equals(Me._Name, value) = false) Then
                Me.SendPropertyChanging
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Deleted", DbType:="Bit")>  _
    Public Property Deleted() As System.Nullable(Of Boolean)
        Get
            Return Me._Deleted
        End Get
        Set
            If (Me._Deleted.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Deleted = value
                Me.SendPropertyChanged("Deleted")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="CompanyType_UserData", Storage:="_UserDatas", ThisKey:="ID", OtherKey:="CompanyTypeID")>  _
    Public Property UserDatas() As System.Data.Linq.EntitySet(Of UserData)
        Get
            Return Me._UserDatas
        End Get
        Set
            Me._UserDatas.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="CompanyType_Company", Storage:="_Companies", ThisKey:="ID", OtherKey:="CompanyTypeID")>  _
    Public Property Companies() As System.Data.Linq.EntitySet(Of Company)
        Get
            Return Me._Companies
        End Get
        Set
            Me._Companies.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="CompanyType_Fax", Storage:="_Faxes", ThisKey:="ID", OtherKey:="CompanyTypeID")>  _
    Public Property Faxes() As System.Data.Linq.EntitySet(Of Fax)
        Get
            Return Me._Faxes
        End Get
        Set
            Me._Faxes.Assign(value)
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    Private Sub attach_UserDatas(ByVal entity As UserData)
        Me.SendPropertyChanging
        entity.CompanyType = Me
    End Sub
    
    Private Sub detach_UserDatas(ByVal entity As UserData)
        Me.SendPropertyChanging
        entity.CompanyType = Nothing
    End Sub
    
    Private Sub attach_Companies(ByVal entity As Company)
        Me.SendPropertyChanging
        entity.CompanyType = Me
    End Sub
    
    Private Sub detach_Companies(ByVal entity As Company)
        Me.SendPropertyChanging
        entity.CompanyType = Nothing
    End Sub
    
    Private Sub attach_Faxes(ByVal entity As Fax)
        Me.SendPropertyChanging
        entity.CompanyType = Me
    End Sub
    
    Private Sub detach_Faxes(ByVal entity As Fax)
        Me.SendPropertyChanging
        entity.CompanyType = Nothing
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.aspnet_Membership")>  _
Public Class aspnet_Membership
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _ApplicationId As System.Guid
    
    Private _UserId As System.Guid
    
    Private _Password As String
    
    Private _PasswordFormat As Integer
    
    Private _PasswordSalt As String
    
    Private _MobilePIN As String
    
    Private _Email As String
    
    Private _LoweredEmail As String
    
    Private _PasswordQuestion As String
    
    Private _PasswordAnswer As String
    
    Private _IsApproved As Boolean
    
    Private _IsLockedOut As Boolean
    
    Private _CreateDate As System.DateTime
    
    Private _LastLoginDate As System.DateTime
    
    Private _LastPasswordChangedDate As System.DateTime
    
    Private _LastLockoutDate As System.DateTime
    
    Private _FailedPasswordAttemptCount As Integer
    
    Private _FailedPasswordAttemptWindowStart As System.DateTime
    
    Private _FailedPasswordAnswerAttemptCount As Integer
    
    Private _FailedPasswordAnswerAttemptWindowStart As System.DateTime
    
    Private _Comment As String
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ApplicationId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property ApplicationId() As System.Guid
        Get
            Return Me._ApplicationId
        End Get
        Set
            If ((Me._ApplicationId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ApplicationId = value
                Me.SendPropertyChanged("ApplicationId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserId", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property UserId() As System.Guid
        Get
            Return Me._UserId
        End Get
        Set
            If ((Me._UserId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UserId = value
                Me.SendPropertyChanged("UserId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Password", DbType:="NVarChar(128) NOT NULL", CanBeNull:=false)>  _
    Public Property Password() As String
        Get
            Return Me._Password
        End Get
        Set
            If (String.Equals(Me._Password, value) = false) Then
                Me.SendPropertyChanging
                Me._Password = value
                Me.SendPropertyChanged("Password")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PasswordFormat", DbType:="Int NOT NULL")>  _
    Public Property PasswordFormat() As Integer
        Get
            Return Me._PasswordFormat
        End Get
        Set
            If ((Me._PasswordFormat = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PasswordFormat = value
                Me.SendPropertyChanged("PasswordFormat")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PasswordSalt", DbType:="NVarChar(128) NOT NULL", CanBeNull:=false)>  _
    Public Property PasswordSalt() As String
        Get
            Return Me._PasswordSalt
        End Get
        Set
            If (String.Equals(Me._PasswordSalt, value) = false) Then
                Me.SendPropertyChanging
                Me._PasswordSalt = value
                Me.SendPropertyChanged("PasswordSalt")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MobilePIN", DbType:="NVarChar(16)")>  _
    Public Property MobilePIN() As String
        Get
            Return Me._MobilePIN
        End Get
        Set
            If (String.Equals(Me._MobilePIN, value) = false) Then
                Me.SendPropertyChanging
                Me._MobilePIN = value
                Me.SendPropertyChanged("MobilePIN")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Email", DbType:="NVarChar(256)")>  _
    Public Property Email() As String
        Get
            Return Me._Email
        End Get
        Set
            If (String.Equals(Me._Email, value) = false) Then
                Me.SendPropertyChanging
                Me._Email = value
                Me.SendPropertyChanged("Email")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LoweredEmail", DbType:="NVarChar(256)")>  _
    Public Property LoweredEmail() As String
        Get
            Return Me._LoweredEmail
        End Get
        Set
            If (String.Equals(Me._LoweredEmail, value) = false) Then
                Me.SendPropertyChanging
                Me._LoweredEmail = value
                Me.SendPropertyChanged("LoweredEmail")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PasswordQuestion", DbType:="NVarChar(256)")>  _
    Public Property PasswordQuestion() As String
        Get
            Return Me._PasswordQuestion
        End Get
        Set
            If (String.Equals(Me._PasswordQuestion, value) = false) Then
                Me.SendPropertyChanging
                Me._PasswordQuestion = value
                Me.SendPropertyChanged("PasswordQuestion")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PasswordAnswer", DbType:="NVarChar(128)")>  _
    Public Property PasswordAnswer() As String
        Get
            Return Me._PasswordAnswer
        End Get
        Set
            If (String.Equals(Me._PasswordAnswer, value) = false) Then
                Me.SendPropertyChanging
                Me._PasswordAnswer = value
                Me.SendPropertyChanged("PasswordAnswer")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsApproved", DbType:="Bit NOT NULL")>  _
    Public Property IsApproved() As Boolean
        Get
            Return Me._IsApproved
        End Get
        Set
            If ((Me._IsApproved = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsApproved = value
                Me.SendPropertyChanged("IsApproved")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsLockedOut", DbType:="Bit NOT NULL")>  _
    Public Property IsLockedOut() As Boolean
        Get
            Return Me._IsLockedOut
        End Get
        Set
            If ((Me._IsLockedOut = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsLockedOut = value
                Me.SendPropertyChanged("IsLockedOut")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreateDate", DbType:="DateTime NOT NULL")>  _
    Public Property CreateDate() As System.DateTime
        Get
            Return Me._CreateDate
        End Get
        Set
            If ((Me._CreateDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CreateDate = value
                Me.SendPropertyChanged("CreateDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastLoginDate", DbType:="DateTime NOT NULL")>  _
    Public Property LastLoginDate() As System.DateTime
        Get
            Return Me._LastLoginDate
        End Get
        Set
            If ((Me._LastLoginDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._LastLoginDate = value
                Me.SendPropertyChanged("LastLoginDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastPasswordChangedDate", DbType:="DateTime NOT NULL")>  _
    Public Property LastPasswordChangedDate() As System.DateTime
        Get
            Return Me._LastPasswordChangedDate
        End Get
        Set
            If ((Me._LastPasswordChangedDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._LastPasswordChangedDate = value
                Me.SendPropertyChanged("LastPasswordChangedDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastLockoutDate", DbType:="DateTime NOT NULL")>  _
    Public Property LastLockoutDate() As System.DateTime
        Get
            Return Me._LastLockoutDate
        End Get
        Set
            If ((Me._LastLockoutDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._LastLockoutDate = value
                Me.SendPropertyChanged("LastLockoutDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FailedPasswordAttemptCount", DbType:="Int NOT NULL")>  _
    Public Property FailedPasswordAttemptCount() As Integer
        Get
            Return Me._FailedPasswordAttemptCount
        End Get
        Set
            If ((Me._FailedPasswordAttemptCount = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FailedPasswordAttemptCount = value
                Me.SendPropertyChanged("FailedPasswordAttemptCount")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FailedPasswordAttemptWindowStart", DbType:="DateTime NOT NULL")>  _
    Public Property FailedPasswordAttemptWindowStart() As System.DateTime
        Get
            Return Me._FailedPasswordAttemptWindowStart
        End Get
        Set
            If ((Me._FailedPasswordAttemptWindowStart = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FailedPasswordAttemptWindowStart = value
                Me.SendPropertyChanged("FailedPasswordAttemptWindowStart")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FailedPasswordAnswerAttemptCount", DbType:="Int NOT NULL")>  _
    Public Property FailedPasswordAnswerAttemptCount() As Integer
        Get
            Return Me._FailedPasswordAnswerAttemptCount
        End Get
        Set
            If ((Me._FailedPasswordAnswerAttemptCount = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FailedPasswordAnswerAttemptCount = value
                Me.SendPropertyChanged("FailedPasswordAnswerAttemptCount")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FailedPasswordAnswerAttemptWindowStart", DbType:="DateTime NOT NULL")>  _
    Public Property FailedPasswordAnswerAttemptWindowStart() As System.DateTime
        Get
            Return Me._FailedPasswordAnswerAttemptWindowStart
        End Get
        Set
            If ((Me._FailedPasswordAnswerAttemptWindowStart = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FailedPasswordAnswerAttemptWindowStart = value
                Me.SendPropertyChanged("FailedPasswordAnswerAttemptWindowStart")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Comment", DbType:="NText", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
    Public Property Comment() As String
        Get
            Return Me._Comment
        End Get
        Set
            If (String.Equals(Me._Comment, value) = false) Then
                Me.SendPropertyChanging
                Me._Comment = value
                Me.SendPropertyChanged("Comment")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
