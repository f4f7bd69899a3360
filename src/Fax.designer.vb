Option Strict On
Option Explicit On

Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Fax")>  _
Public Class Fax
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _FID As Long

    Private _ID As System.Nullable(Of Long)

    Private _Username As String

    Private _FromNumber As String

    Private _ToNumber As String

    Private _StatusID As System.Nullable(Of Long)

    Private _Pages As System.Nullable(Of Integer)

    Private _Minutes As System.Nullable(Of Integer)

    Private _DateSent As System.Nullable(Of Date)

    Private _Coversheet As System.Nullable(Of Boolean)

    Private _CompanyID As System.Nullable(Of Long)

    Private _Received As System.Nullable(Of Boolean)

    Private _LevelID As System.Nullable(Of Integer)

    Private _Price As System.Nullable(Of Decimal)

    Private _ProductID As System.Nullable(Of Integer)

    Private _GroupCode As String

    Private _Email As String

    Private _Cost As System.Nullable(Of Decimal)

    Private _Commission As System.Nullable(Of Decimal)

    Private _SubCommission As System.Nullable(Of Decimal)

    Private _Seconds As System.Nullable(Of Long)

    Private _CompanyTypeID As System.Nullable(Of Integer)

    Private _Rated As System.Nullable(Of Boolean)

    Private _Delivered As System.Nullable(Of Boolean)

    Private _Revenue As System.Nullable(Of Decimal)

    Private _Channel As System.Nullable(Of Integer)

    Private _ServerGUID As System.Nullable(Of Guid)

    Private _FaxCommissions As EntitySet(Of FaxCommission)

    Private _CompanyType As EntityRef(Of CompanyType)

    Private _Level As EntityRef(Of Level)
    
    Private _Product As EntityRef(Of Product)
    
    Private _Status As EntityRef(Of Status)
    
    Private _Company As EntityRef(Of Company)

    Public Sub New()
        MyBase.New()
        Me._FaxCommissions = New EntitySet(Of FaxCommission)(AddressOf Me.attach_FaxCommissions, AddressOf Me.detach_FaxCommissions)
        Me._CompanyType = Nothing
        Me._Level = Nothing
        Me._Product = Nothing
        Me._Status = Nothing
        Me._Company = Nothing

    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>  _
    Public Property FID() As Long
        Get
            Return Me._FID
        End Get
        Set(ByVal value As Long)
            If (Me._FID <> value) Then
                Me.SendPropertyChanging()
                Me._FID = Value
                Me.SendPropertyChanged("FID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", DbType:="BigInt")> _
    Public Property ID() As System.Nullable(Of Long)
        Get
            Return Me._ID
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            If (Me._ID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Username", DbType:="NVarChar(50)")>  _
    Public Property Username() As String
        Get
            Return Me._Username
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Username, Value) = False) Then
                Me.SendPropertyChanging
                Me._Username = Value
                Me.SendPropertyChanged("Username")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FromNumber", DbType:="NVarChar(50)")>  _
    Public Property FromNumber() As String
        Get
            Return Me._FromNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FromNumber, Value) = False) Then
                Me.SendPropertyChanging
                Me._FromNumber = Value
                Me.SendPropertyChanged("FromNumber")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ToNumber", DbType:="NVarChar(50)")>  _
    Public Property ToNumber() As String
        Get
            Return Me._ToNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ToNumber, Value) = False) Then
                Me.SendPropertyChanging
                Me._ToNumber = Value
                Me.SendPropertyChanged("ToNumber")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StatusID", DbType:="BigInt")>  _
    Public Property StatusID() As System.Nullable(Of Long)
        Get
            Return Me._StatusID
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            If (Me._StatusID.Equals(value) = False) Then
                If Me._Status.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._StatusID = value
                Me.SendPropertyChanged("StatusID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Pages", DbType:="Int")>  _
    Public Property Pages() As System.Nullable(Of Integer)
        Get
            Return Me._Pages
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._Pages.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Pages = value
                Me.SendPropertyChanged("Pages")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Minutes", DbType:="Int")>  _
    Public Property Minutes() As System.Nullable(Of Integer)
        Get
            Return Me._Minutes
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._Minutes.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Minutes = value
                Me.SendPropertyChanged("Minutes")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateSent", DbType:="DateTime")>  _
    Public Property DateSent() As System.Nullable(Of Date)
        Get
            Return Me._DateSent
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._DateSent.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._DateSent = value
                Me.SendPropertyChanged("DateSent")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Coversheet", DbType:="Bit")>  _
    Public Property Coversheet() As System.Nullable(Of Boolean)
        Get
            Return Me._Coversheet
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._Coversheet.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Coversheet = value
                Me.SendPropertyChanged("Coversheet")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CompanyID", DbType:="BigInt")>  _
    Public Property CompanyID() As System.Nullable(Of Long)
        Get
            Return Me._CompanyID
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            If (Me._CompanyID.Equals(value) = False) Then
                If Me._Company.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._CompanyID = value
                Me.SendPropertyChanged("CompanyID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Received", DbType:="Bit")> _
    Public Property Received() As System.Nullable(Of Boolean)
        Get
            Return Me._Received
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._Received.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Received = value
                Me.SendPropertyChanged("Received")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LevelID", DbType:="Int")>  _
    Public Property LevelID() As System.Nullable(Of Integer)
        Get
            Return Me._LevelID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._LevelID.Equals(value) = False) Then
                If Me._Level.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._LevelID = value
                Me.SendPropertyChanged("LevelID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Price", DbType:="Money")>  _
    Public Property Price() As System.Nullable(Of Decimal)
        Get
            Return Me._Price
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._Price.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Price = value
                Me.SendPropertyChanged("Price")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductID", DbType:="Int")>  _
    Public Property ProductID() As System.Nullable(Of Integer)
        Get
            Return Me._ProductID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._ProductID.Equals(value) = False) Then
                If Me._Product.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._ProductID = value
                Me.SendPropertyChanged("ProductID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GroupCode", DbType:="VarChar(500)")>  _
    Public Property GroupCode() As String
        Get
            Return Me._GroupCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._GroupCode, Value) = false) Then
                Me.SendPropertyChanging
                Me._GroupCode = Value
                Me.SendPropertyChanged("GroupCode")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Email", DbType:="VarChar(500)")>  _
    Public Property Email() As String
        Get
            Return Me._Email
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Email, Value) = false) Then
                Me.SendPropertyChanging
                Me._Email = Value
                Me.SendPropertyChanged("Email")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Cost", DbType:="Money")>  _
    Public Property Cost() As System.Nullable(Of Decimal)
        Get
            Return Me._Cost
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._Cost.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Cost = value
                Me.SendPropertyChanged("Cost")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Commission", DbType:="Money")>  _
    Public Property Commission() As System.Nullable(Of Decimal)
        Get
            Return Me._Commission
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._Commission.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Commission = value
                Me.SendPropertyChanged("Commission")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubCommission", DbType:="Money")>  _
    Public Property SubCommission() As System.Nullable(Of Decimal)
        Get
            Return Me._SubCommission
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._SubCommission.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._SubCommission = value
                Me.SendPropertyChanged("SubCommission")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Seconds", DbType:="BigInt")>  _
    Public Property Seconds() As System.Nullable(Of Long)
        Get
            Return Me._Seconds
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            If (Me._Seconds.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Seconds = value
                Me.SendPropertyChanged("Seconds")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CompanyTypeID", DbType:="Int")>  _
    Public Property CompanyTypeID() As System.Nullable(Of Integer)
        Get
            Return Me._CompanyTypeID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._CompanyTypeID.Equals(value) = False) Then
                If Me._CompanyType.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._CompanyTypeID = value
                Me.SendPropertyChanged("CompanyTypeID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Rated", DbType:="Bit")>  _
    Public Property Rated() As System.Nullable(Of Boolean)
        Get
            Return Me._Rated
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._Rated.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Rated = value
                Me.SendPropertyChanged("Rated")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Delivered", DbType:="Bit")>  _
    Public Property Delivered() As System.Nullable(Of Boolean)
        Get
            Return Me._Delivered
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._Delivered.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Delivered = value
                Me.SendPropertyChanged("Delivered")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Revenue", DbType:="Money")>  _
    Public Property Revenue() As System.Nullable(Of Decimal)
        Get
            Return Me._Revenue
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._Revenue.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Revenue = value
                Me.SendPropertyChanged("Revenue")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Channel", DbType:="Int")>  _
    Public Property Channel() As System.Nullable(Of Integer)
        Get
            Return Me._Channel
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._Channel.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Channel = value
                Me.SendPropertyChanged("Channel")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServerGUID", DbType:="UniqueIdentifier")>  _
    Public Property ServerGUID() As System.Nullable(Of Guid)
        Get
            Return Me._ServerGUID
        End Get
        Set(ByVal value As System.Nullable(Of Guid))
            If (Me._ServerGUID.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._ServerGUID = value
                Me.SendPropertyChanged("ServerGUID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Fax_FaxCommission", Storage:="_FaxCommissions", ThisKey:="FID", OtherKey:="FaxID")> _
    Public Property FaxCommissions As EntitySet(Of FaxCommission)
        Get
            Return Me._FaxCommissions
        End Get
        Set(value As EntitySet(Of FaxCommission))
            Me._FaxCommissions.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="CompanyType_Fax", Storage:="_CompanyType", ThisKey:="CompanyTypeID", OtherKey:="ID", IsForeignKey:=True)>  _
    Public Property CompanyType() As CompanyType
        Get
            Return Me._CompanyType.Entity
        End Get
        Set(ByVal value As CompanyType)
            Dim previousValue As CompanyType = Me._CompanyType.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._CompanyType.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._CompanyType.Entity = Nothing
                    previousValue.Faxes.Remove(Me)
                End If
                Me._CompanyType.Entity = value
                If (Not (value) Is Nothing) Then
                    value.Faxes.Add(Me)
                    Me._CompanyTypeID = value.ID
                Else
                    Me._CompanyTypeID = Nothing
                End If
                Me.SendPropertyChanged("CompanyType")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Level_Fax", Storage:="_Level", ThisKey:="LevelID", OtherKey:="ID", IsForeignKey:=True)>
    Public Property Level() As BradaBex.Level
        Get
            Return Me._Level.Entity
        End Get
        Set(ByVal value As BradaBex.Level)
            Dim previousValue As BradaBex.Level = Me._Level.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._Level.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._Level.Entity = Nothing
                    previousValue.Faxes.Remove(Me)
                End If
                Me._Level.Entity = value
                If (Not (value) Is Nothing) Then
                    value.Faxes.Add(Me)
                    Me._LevelID = value.ID
                Else
                    Me._LevelID = CType(Nothing, Integer?)
                End If
                Me.SendPropertyChanged("Level")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Product_Fax", Storage:="_Product", ThisKey:="ProductID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property Product() As Product
        Get
            Return Me._Product.Entity
        End Get
        Set(ByVal value As Product)
            Dim previousValue As Product = Me._Product.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._Product.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._Product.Entity = Nothing
                    previousValue.Faxes.Remove(Me)
                End If
                Me._Product.Entity = value
                If (Not (value) Is Nothing) Then
                    value.Faxes.Add(Me)
                    Me._ProductID = value.ID
                Else
                    Me._ProductID = CType(Nothing, Integer?)
                End If
                Me.SendPropertyChanged("Product")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Status_Fax", Storage:="_Status", ThisKey:="StatusID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property Status() As Status
        Get
            Return Me._Status.Entity
        End Get
        Set(ByVal value As Status)
            Dim previousValue As Status = Me._Status.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._Status.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._Status.Entity = Nothing
                    previousValue.Faxes.Remove(Me)
                End If
                Me._Status.Entity = value
                If (Not (value) Is Nothing) Then
                    value.Faxes.Add(Me)
                    Me._StatusID = value.ID
                Else
                    Me._StatusID = CType(Nothing, Long?)
                End If
                Me.SendPropertyChanged("Status")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_Fax", Storage:="_Company", ThisKey:="CompanyID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property Company() As Company
        Get
            Return Me._Company.Entity
        End Get
        Set(ByVal value As Company)
            Dim previousValue As Company = Me._Company.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._Company.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._Company.Entity = Nothing
                    previousValue.Faxes.Remove(Me)
                End If
                Me._Company.Entity = value
                If (Not (value) Is Nothing) Then
                    value.Faxes.Add(Me)
                    Me._CompanyID = value.ID
                Else
                    Me._CompanyID = CType(Nothing, Long?)
                End If
                Me.SendPropertyChanged("Company")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

    Private Sub attach_FaxCommissions(ByVal entity As FaxCommission)
        Me.SendPropertyChanging()
        entity.Fax = Me
    End Sub

    Private Sub detach_FaxCommissions(ByVal entity As FaxCommission)
        Me.SendPropertyChanging()
        entity.Fax = Nothing
    End Sub
End Class
