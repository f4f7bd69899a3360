Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Data.Linq

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.UserData")>  _
Public Class UserData
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private _UserDataID As Long
    
    Private _Userid As System.Nullable(Of System.Guid)
    
    Private _Firstname As String
    
    Private _Surname As String
    
    Private _Reference As String
    
    Private _Fax As String
    
    Private _Phone As String
    
    Private _Username As String
    
    Private _CreatedBy As String
    
    Private _UpdatedBy As String
    
    Private _DateUpdated As String
    
    Private _ID As String
    
    Private _CompanyID As System.Nullable(Of Long)
    
    Private _FormatID As System.Nullable(Of Integer)
    
    Private _Deleted As System.Nullable(Of Boolean)
    
    Private _SendLoginDetails As System.Nullable(Of Boolean)
    
    Private _NumberBank As String
    
    Private _OutboundCreatedDate As System.Nullable(Of System.DateTime)
    
    Private _CompanyTypeID As System.Nullable(Of Integer)
    
    Private _Notify As System.Nullable(Of Boolean)
    
    Private _NotificationEmail As String
    
    Private _Promotions As Boolean
    
    Private _FaxForward As String
    
    Private _Credit_Balance As System.Nullable(Of Double)
    
    Private _Credit_Limit As System.Nullable(Of Double)
    
    Private _Suspended As System.Nullable(Of Boolean)
    
    Private _Credit_Level As System.Nullable(Of Integer)
    
    Private _CompanyType As EntityRef(Of CompanyType)
    
    Private _Format As EntityRef(Of Format)
    
    Private _Company As EntityRef(Of Company)
    
    Public Sub New()
        MyBase.New
        Me._CompanyType = New EntityRef(Of CompanyType)()
        Me._Format = New EntityRef(Of Format)()
        Me._Company = New EntityRef(Of Company)()
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserDataID", AutoSync:=AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property UserDataID() As Long
        Get
            Return Me._UserDataID
        End Get
        Set
            If ((Me._UserDataID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UserDataID = value
                Me.SendPropertyChanged("UserDataID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Userid", DbType:="UniqueIdentifier")>  _
    Public Property Userid() As System.Nullable(Of System.Guid)
        Get
            Return Me._Userid
        End Get
        Set
            If (Me._Userid.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Userid = value
                Me.SendPropertyChanged("Userid")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Firstname", DbType:="NVarChar(500)")>  _
    Public Property Firstname() As String
        Get
            Return Me._Firstname
        End Get
        Set
            If (String.Equals(Me._Firstname, value) = false) Then
                Me.SendPropertyChanging
                Me._Firstname = value
                Me.SendPropertyChanged("Firstname")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Surname", DbType:="NVarChar(500)")>  _
    Public Property Surname() As String
        Get
            Return Me._Surname
        End Get
        Set
            If (String.Equals(Me._Surname, value) = false) Then
                Me.SendPropertyChanging
                Me._Surname = value
                Me.SendPropertyChanged("Surname")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Reference", DbType:="NVarChar(50)")>  _
    Public Property Reference() As String
        Get
            Return Me._Reference
        End Get
        Set
            If (String.Equals(Me._Reference, value) = false) Then
                Me.SendPropertyChanging
                Me._Reference = value
                Me.SendPropertyChanged("Reference")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Fax", DbType:="NVarChar(500)")>  _
    Public Property Fax() As String
        Get
            Return Me._Fax
        End Get
        Set
            If (String.Equals(Me._Fax, value) = false) Then
                Me.SendPropertyChanging
                Me._Fax = value
                Me.SendPropertyChanged("Fax")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Phone", DbType:="NVarChar(50)")>  _
    Public Property Phone() As String
        Get
            Return Me._Phone
        End Get
        Set
            If (String.Equals(Me._Phone, value) = false) Then
                Me.SendPropertyChanging
                Me._Phone = value
                Me.SendPropertyChanged("Phone")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Username", DbType:="NVarChar(50)")>  _
    Public Property Username() As String
        Get
            Return Me._Username
        End Get
        Set
            If (String.Equals(Me._Username, value) = false) Then
                Me.SendPropertyChanging
                Me._Username = value
                Me.SendPropertyChanged("Username")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="NVarChar(50)")>  _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If (String.Equals(Me._CreatedBy, value) = false) Then
                Me.SendPropertyChanging
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdatedBy", DbType:="NVarChar(50)")>  _
    Public Property UpdatedBy() As String
        Get
            Return Me._UpdatedBy
        End Get
        Set
            If (String.Equals(Me._UpdatedBy, value) = false) Then
                Me.SendPropertyChanging
                Me._UpdatedBy = value
                Me.SendPropertyChanged("UpdatedBy")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateUpdated", DbType:="NVarChar(50)")>  _
    Public Property DateUpdated() As String
        Get
            Return Me._DateUpdated
        End Get
        Set
            If (String.Equals(Me._DateUpdated, value) = false) Then
                Me.SendPropertyChanging
                Me._DateUpdated = value
                Me.SendPropertyChanged("DateUpdated")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", DbType:="NVarChar(500)")>  _
    Public Property ID() As String
        Get
            Return Me._ID
        End Get
        Set
            If (String.Equals(Me._ID, value) = false) Then
                Me.SendPropertyChanging
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CompanyID", DbType:="BigInt")>  _
    Public Property CompanyID() As System.Nullable(Of Long)
        Get
            Return Me._CompanyID
        End Get
        Set
            If (Me._CompanyID.Equals(value) = false) Then
                If (Me._Company.HasLoadedOrAssignedValue = true) Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._CompanyID = value
                Me.SendPropertyChanged("CompanyID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FormatID", DbType:="Int")>  _
    Public Property FormatID() As System.Nullable(Of Integer)
        Get
            Return Me._FormatID
        End Get
        Set
            If (Me._FormatID.Equals(value) = false) Then
                If (Me._Format.HasLoadedOrAssignedValue = true) Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._FormatID = value
                Me.SendPropertyChanged("FormatID")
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SendLoginDetails", DbType:="Bit")>  _
    Public Property SendLoginDetails() As System.Nullable(Of Boolean)
        Get
            Return Me._SendLoginDetails
        End Get
        Set
            If (Me._SendLoginDetails.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._SendLoginDetails = value
                Me.SendPropertyChanged("SendLoginDetails")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NumberBank", DbType:="NVarChar(500)")>  _
    Public Property NumberBank() As String
        Get
            Return Me._NumberBank
        End Get
        Set
            If (String.Equals(Me._NumberBank, value) = false) Then
                Me.SendPropertyChanging
                Me._NumberBank = value
                Me.SendPropertyChanged("NumberBank")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OutboundCreatedDate", DbType:="DateTime")>  _
    Public Property OutboundCreatedDate() As System.Nullable(Of System.DateTime)
        Get
            Return Me._OutboundCreatedDate
        End Get
        Set
            If (Me._OutboundCreatedDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._OutboundCreatedDate = value
                Me.SendPropertyChanged("OutboundCreatedDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CompanyTypeID", DbType:="Int")>  _
    Public Property CompanyTypeID() As System.Nullable(Of Integer)
        Get
            Return Me._CompanyTypeID
        End Get
        Set
            If (Me._CompanyTypeID.Equals(value) = false) Then
                If (Me._CompanyType.HasLoadedOrAssignedValue = true) Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._CompanyTypeID = value
                Me.SendPropertyChanged("CompanyTypeID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Notify", DbType:="Bit")>  _
    Public Property Notify() As System.Nullable(Of Boolean)
        Get
            Return Me._Notify
        End Get
        Set
            If (Me._Notify.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Notify = value
                Me.SendPropertyChanged("Notify")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NotificationEmail", DbType:="NVarChar(500)")>  _
    Public Property NotificationEmail() As String
        Get
            Return Me._NotificationEmail
        End Get
        Set
            If (String.Equals(Me._NotificationEmail, value) = false) Then
                Me.SendPropertyChanging
                Me._NotificationEmail = value
                Me.SendPropertyChanged("NotificationEmail")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Promotions", DbType:="Bit NOT NULL")>  _
    Public Property Promotions() As Boolean
        Get
            Return Me._Promotions
        End Get
        Set
            If ((Me._Promotions = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Promotions = value
                Me.SendPropertyChanged("Promotions")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FaxForward", DbType:="NVarChar(500)")>  _
    Public Property FaxForward() As String
        Get
            Return Me._FaxForward
        End Get
        Set
            If (String.Equals(Me._FaxForward, value) = false) Then
                Me.SendPropertyChanging
                Me._FaxForward = value
                Me.SendPropertyChanged("FaxForward")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Credit_Balance", DbType:="Float")>  _
    Public Property Credit_Balance() As System.Nullable(Of Double)
        Get
            Return Me._Credit_Balance
        End Get
        Set
            If (Me._Credit_Balance.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Credit_Balance = value
                Me.SendPropertyChanged("Credit_Balance")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Credit_Limit", DbType:="Float")>  _
    Public Property Credit_Limit() As System.Nullable(Of Double)
        Get
            Return Me._Credit_Limit
        End Get
        Set
            If (Me._Credit_Limit.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Credit_Limit = value
                Me.SendPropertyChanged("Credit_Limit")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Suspended", DbType:="Bit")>  _
    Public Property Suspended() As System.Nullable(Of Boolean)
        Get
            Return Me._Suspended
        End Get
        Set
            If (Me._Suspended.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Suspended = value
                Me.SendPropertyChanged("Suspended")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Credit_Level", DbType:="Int")>  _
    Public Property Credit_Level() As System.Nullable(Of Integer)
        Get
            Return Me._Credit_Level
        End Get
        Set
            If (Me._Credit_Level.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Credit_Level = value
                Me.SendPropertyChanged("Credit_Level")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="CompanyType_UserData", Storage:="_CompanyType", ThisKey:="CompanyTypeID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property CompanyType() As CompanyType
        Get
            Return Me._CompanyType.Entity
        End Get
        Set
            Dim previousValue As CompanyType = Me._CompanyType.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._CompanyType.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing) _
                            = false) Then
                    Me._CompanyType.Entity = Nothing
                    previousValue.UserDatas.Remove(Me)
                End If
                Me._CompanyType.Entity = value
                If (value Is Nothing) Then
                    Me._CompanyTypeID = New Nullable(Of Integer)()
                Else
                    value.UserDatas.Add(Me)
                    Me._CompanyTypeID = value.ID
                End If
                Me.SendPropertyChanged("CompanyType")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Format_UserData", Storage:="_Format", ThisKey:="FormatID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property Format() As Format
        Get
            Return Me._Format.Entity
        End Get
        Set
            Dim previousValue As Format = Me._Format.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._Format.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing) _
                            = false) Then
                    Me._Format.Entity = Nothing
                    previousValue.UserDatas.Remove(Me)
                End If
                Me._Format.Entity = value
                If (value Is Nothing) Then
                    Me._FormatID = New Nullable(Of Integer)()
                Else
                    value.UserDatas.Add(Me)
                    Me._FormatID = value.ID
                End If
                Me.SendPropertyChanged("Format")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_UserData", Storage:="_Company", ThisKey:="CompanyID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property Company() As Company
        Get
            Return Me._Company.Entity
        End Get
        Set
            Dim previousValue As Company = Me._Company.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._Company.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing) _
                            = false) Then
                    Me._Company.Entity = Nothing
                    previousValue.UserDatas.Remove(Me)
                End If
                Me._Company.Entity = value
                If (value Is Nothing) Then
                    Me._CompanyID = New Nullable(Of Long)()
                Else
                    value.UserDatas.Add(Me)
                    Me._CompanyID = value.ID
                End If
                Me.SendPropertyChanged("Company")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.GroupCodeLimit")>  _
Public Class GroupCodeLimit
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private _ID As Long
    
    Private _GroupCode As String
    
    Private _Limit As System.Nullable(Of Double)
    
    Private _Balance As System.Nullable(Of Double)
    
    Private _Suspended As System.Nullable(Of Boolean)
    
    Private _Date_Updated As System.Nullable(Of System.DateTime)
    
    Private _Updated_By As String
    
    Private _Credit_Level As System.Nullable(Of Integer)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property ID() As Long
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GroupCode", DbType:="NVarChar(500)")>  _
    Public Property GroupCode() As String
        Get
            Return Me._GroupCode
        End Get
        Set
            If (String.Equals(Me._GroupCode, value) = false) Then
                Me.SendPropertyChanging
                Me._GroupCode = value
                Me.SendPropertyChanged("GroupCode")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Limit", DbType:="Float")>  _
    Public Property Limit() As System.Nullable(Of Double)
        Get
            Return Me._Limit
        End Get
        Set
            If (Me._Limit.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Limit = value
                Me.SendPropertyChanged("Limit")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Balance", DbType:="Float")>  _
    Public Property Balance() As System.Nullable(Of Double)
        Get
            Return Me._Balance
        End Get
        Set
            If (Me._Balance.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Balance = value
                Me.SendPropertyChanged("Balance")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Suspended", DbType:="Bit")>  _
    Public Property Suspended() As System.Nullable(Of Boolean)
        Get
            Return Me._Suspended
        End Get
        Set
            If (Me._Suspended.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Suspended = value
                Me.SendPropertyChanged("Suspended")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Date_Updated", DbType:="DateTime")>  _
    Public Property Date_Updated() As System.Nullable(Of System.DateTime)
        Get
            Return Me._Date_Updated
        End Get
        Set
            If (Me._Date_Updated.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Date_Updated = value
                Me.SendPropertyChanged("Date_Updated")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Updated_By", DbType:="NVarChar(MAX)")>  _
    Public Property Updated_By() As String
        Get
            Return Me._Updated_By
        End Get
        Set
            If (String.Equals(Me._Updated_By, value) = false) Then
                Me.SendPropertyChanging
                Me._Updated_By = value
                Me.SendPropertyChanged("Updated_By")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Credit_Level", DbType:="Int")>  _
    Public Property Credit_Level() As System.Nullable(Of Integer)
        Get
            Return Me._Credit_Level
        End Get
        Set
            If (Me._Credit_Level.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Credit_Level = value
                Me.SendPropertyChanged("Credit_Level")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
