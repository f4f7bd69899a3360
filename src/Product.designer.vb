Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Product")>  _
Partial Public Class Product
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Integer
	
	Private _DirectionID As System.Nullable(Of Integer)
	
	Private _CommissionTypeID As System.Nullable(Of Integer)
	
	Private _Name As String
	
	Private _Value As System.Nullable(Of Double)
	
	Private _RegularExpression As String
	
	Private _Deleted As System.Nullable(Of Boolean)
	
	Private _ProductTypeID As System.Nullable(Of Integer)
	
	Private _Code As String
	
	Private _Revenue As System.Nullable(Of Decimal)
	
	Private _CompanyFaxes As EntitySet(Of CompanyFax)
	
	Private _CompanyFax1s As EntitySet(Of CompanyFax1)
	
	Private _ProductLevels As EntitySet(Of ProductLevel)
	
	Private _ProductStartsWiths As EntitySet(Of ProductStartsWith)
	
	Private _Faxes As EntitySet(Of Fax)
	
	Private _CommissionType As EntityRef(Of CommissionType)
	
	Private _Direction As EntityRef(Of Direction)
	
	Private _ProductType As EntityRef(Of ProductType)
	
   #Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
	End Sub
	Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
	End Sub
	Partial Private Sub OnCreated()
	End Sub
	Partial Private Sub OnIDChanging(value As Integer)
	End Sub
	Partial Private Sub OnIDChanged()
	End Sub
	Partial Private Sub OnDirectionIDChanging(value As System.Nullable(Of Integer))
	End Sub
	Partial Private Sub OnDirectionIDChanged()
	End Sub
	Partial Private Sub OnCommissionTypeIDChanging(value As System.Nullable(Of Integer))
	End Sub
	Partial Private Sub OnCommissionTypeIDChanged()
	End Sub
	Partial Private Sub OnNameChanging(value As String)
	End Sub
	Partial Private Sub OnNameChanged()
	End Sub
	Partial Private Sub OnValueChanging(value As System.Nullable(Of Double))
	End Sub
	Partial Private Sub OnValueChanged()
	End Sub
	Partial Private Sub OnRegularExpressionChanging(value As String)
	End Sub
	Partial Private Sub OnRegularExpressionChanged()
	End Sub
	Partial Private Sub OnDeletedChanging(value As System.Nullable(Of Boolean))
	End Sub
	Partial Private Sub OnDeletedChanged()
	End Sub
	Partial Private Sub OnProductTypeIDChanging(value As System.Nullable(Of Integer))
	End Sub
	Partial Private Sub OnProductTypeIDChanged()
	End Sub
	Partial Private Sub OnCodeChanging(value As String)
	End Sub
	Partial Private Sub OnCodeChanged()
	End Sub
	Partial Private Sub OnRevenueChanging(value As System.Nullable(Of Decimal))
	End Sub
	Partial Private Sub OnRevenueChanged()
	End Sub
   #End Region
	
	Public Sub New()
		MyBase.New
		Me._CompanyFaxes = New EntitySet(Of CompanyFax)(AddressOf Me.attach_CompanyFaxes, AddressOf Me.detach_CompanyFaxes)
		Me._CompanyFax1s = New EntitySet(Of CompanyFax1)(AddressOf Me.attach_CompanyFax1s, AddressOf Me.detach_CompanyFax1s)
		Me._ProductLevels = New EntitySet(Of ProductLevel)(AddressOf Me.attach_ProductLevels, AddressOf Me.detach_ProductLevels)
		Me._ProductStartsWiths = New EntitySet(Of ProductStartsWith)(AddressOf Me.attach_ProductStartsWiths, AddressOf Me.detach_ProductStartsWiths)
		Me._Faxes = New EntitySet(Of Fax)(AddressOf Me.attach_Faxes, AddressOf Me.detach_Faxes)
		Me._CommissionType = CType(Nothing,EntityRef(Of CommissionType))
		Me._Direction = CType(Nothing,EntityRef(Of Direction))
		Me._ProductType = CType(Nothing,EntityRef(Of ProductType))
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Integer
		Get
			Return Me._ID
		End Get
		Set
			If ((Me._ID = value)  _
						= false) Then
				Me.OnIDChanging(value)
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
				Me.OnIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DirectionID", DbType:="Int")>  _
	Public Property DirectionID() As System.Nullable(Of Integer)
		Get
			Return Me._DirectionID
		End Get
		Set
			If (Me._DirectionID.Equals(value) = false) Then
				If Me._Direction.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.OnDirectionIDChanging(value)
				Me.SendPropertyChanging
				Me._DirectionID = value
				Me.SendPropertyChanged("DirectionID")
				Me.OnDirectionIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CommissionTypeID", DbType:="Int")>  _
	Public Property CommissionTypeID() As System.Nullable(Of Integer)
		Get
			Return Me._CommissionTypeID
		End Get
		Set
			If (Me._CommissionTypeID.Equals(value) = false) Then
				If Me._CommissionType.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.OnCommissionTypeIDChanging(value)
				Me.SendPropertyChanging
				Me._CommissionTypeID = value
				Me.SendPropertyChanged("CommissionTypeID")
				Me.OnCommissionTypeIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Name", DbType:="NVarChar(50)")>  _
	Public Property Name() As String
		Get
			Return Me._Name
		End Get
		Set
			If (String.Equals(Me._Name, value) = false) Then
				Me.OnNameChanging(value)
				Me.SendPropertyChanging
				Me._Name = value
				Me.SendPropertyChanged("Name")
				Me.OnNameChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Value", DbType:="Float")>  _
	Public Property Value() As System.Nullable(Of Double)
		Get
			Return Me._Value
		End Get
		Set
			If (Me._Value.Equals(value) = false) Then
				Me.OnValueChanging(value)
				Me.SendPropertyChanging
				Me._Value = value
				Me.SendPropertyChanged("Value")
				Me.OnValueChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RegularExpression", DbType:="NVarChar(MAX)")>  _
	Public Property RegularExpression() As String
		Get
			Return Me._RegularExpression
		End Get
		Set
			If (String.Equals(Me._RegularExpression, value) = false) Then
				Me.OnRegularExpressionChanging(value)
				Me.SendPropertyChanging
				Me._RegularExpression = value
				Me.SendPropertyChanged("RegularExpression")
				Me.OnRegularExpressionChanged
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
				Me.OnDeletedChanging(value)
				Me.SendPropertyChanging
				Me._Deleted = value
				Me.SendPropertyChanged("Deleted")
				Me.OnDeletedChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductTypeID", DbType:="Int")>  _
	Public Property ProductTypeID() As System.Nullable(Of Integer)
		Get
			Return Me._ProductTypeID
		End Get
		Set
			If (Me._ProductTypeID.Equals(value) = false) Then
				If Me._ProductType.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.OnProductTypeIDChanging(value)
				Me.SendPropertyChanging
				Me._ProductTypeID = value
				Me.SendPropertyChanged("ProductTypeID")
				Me.OnProductTypeIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Code", DbType:="NVarChar(50)")>  _
	Public Property Code() As String
		Get
			Return Me._Code
		End Get
		Set
			If (String.Equals(Me._Code, value) = false) Then
				Me.OnCodeChanging(value)
				Me.SendPropertyChanging
				Me._Code = value
				Me.SendPropertyChanged("Code")
				Me.OnCodeChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Revenue", DbType:="Money")>  _
	Public Property Revenue() As System.Nullable(Of Decimal)
		Get
			Return Me._Revenue
		End Get
		Set
			If (Me._Revenue.Equals(value) = false) Then
				Me.OnRevenueChanging(value)
				Me.SendPropertyChanging
				Me._Revenue = value
				Me.SendPropertyChanged("Revenue")
				Me.OnRevenueChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Product_CompanyFax", Storage:="_CompanyFaxes", ThisKey:="ID", OtherKey:="ProductID")>  _
	Public Property CompanyFaxes() As EntitySet(Of CompanyFax)
		Get
			Return Me._CompanyFaxes
		End Get
		Set
			Me._CompanyFaxes.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Product_CompanyFax1", Storage:="_CompanyFax1s", ThisKey:="ID", OtherKey:="ProductID")>  _
	Public Property CompanyFax1s() As EntitySet(Of CompanyFax1)
		Get
			Return Me._CompanyFax1s
		End Get
		Set
			Me._CompanyFax1s.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Product_ProductLevel", Storage:="_ProductLevels", ThisKey:="ID", OtherKey:="ProductID")>  _
	Public Property ProductLevels() As EntitySet(Of ProductLevel)
		Get
			Return Me._ProductLevels
		End Get
		Set
			Me._ProductLevels.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Product_ProductStartsWith", Storage:="_ProductStartsWiths", ThisKey:="ID", OtherKey:="ProductID")>  _
	Public Property ProductStartsWiths() As EntitySet(Of ProductStartsWith)
		Get
			Return Me._ProductStartsWiths
		End Get
		Set
			Me._ProductStartsWiths.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Product_Fax", Storage:="_Faxes", ThisKey:="ID", OtherKey:="ProductID")>  _
	Public Property Faxes() As EntitySet(Of Fax)
		Get
			Return Me._Faxes
		End Get
		Set
			Me._Faxes.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="CommissionType_Product", Storage:="_CommissionType", ThisKey:="CommissionTypeID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property CommissionType() As CommissionType
		Get
			Return Me._CommissionType.Entity
		End Get
		Set
			Dim previousValue As CommissionType = Me._CommissionType.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._CommissionType.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._CommissionType.Entity = Nothing
					previousValue.Products.Remove(Me)
				End If
				Me._CommissionType.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.Products.Add(Me)
					Me._CommissionTypeID = value.ID
				Else
					Me._CommissionTypeID = CType(Nothing,Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("CommissionType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Direction_Product", Storage:="_Direction", ThisKey:="DirectionID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property Direction() As Direction
		Get
			Return Me._Direction.Entity
		End Get
		Set
			Dim previousValue As Direction = Me._Direction.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._Direction.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._Direction.Entity = Nothing
					previousValue.Products.Remove(Me)
				End If
				Me._Direction.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.Products.Add(Me)
					Me._DirectionID = value.ID
				Else
					Me._DirectionID = CType(Nothing,Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("Direction")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="ProductType_Product", Storage:="_ProductType", ThisKey:="ProductTypeID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property ProductType() As ProductType
		Get
			Return Me._ProductType.Entity
		End Get
		Set
			Dim previousValue As ProductType = Me._ProductType.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._ProductType.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._ProductType.Entity = Nothing
					previousValue.Products.Remove(Me)
				End If
				Me._ProductType.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.Products.Add(Me)
					Me._ProductTypeID = value.ID
				Else
					Me._ProductTypeID = CType(Nothing,Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("ProductType")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_CompanyFaxes(ByVal entity As CompanyFax)
		Me.SendPropertyChanging
		entity.Product = Me
	End Sub
	
	Private Sub detach_CompanyFaxes(ByVal entity As CompanyFax)
		Me.SendPropertyChanging
		entity.Product = Nothing
	End Sub
	
	Private Sub attach_CompanyFax1s(ByVal entity As CompanyFax1)
		Me.SendPropertyChanging
		entity.Product = Me
	End Sub
	
	Private Sub detach_CompanyFax1s(ByVal entity As CompanyFax1)
		Me.SendPropertyChanging
		entity.Product = Nothing
	End Sub
	
	Private Sub attach_ProductLevels(ByVal entity As ProductLevel)
		Me.SendPropertyChanging
		entity.Product = Me
	End Sub
	
	Private Sub detach_ProductLevels(ByVal entity As ProductLevel)
		Me.SendPropertyChanging
		entity.Product = Nothing
	End Sub
	
	Private Sub attach_ProductStartsWiths(ByVal entity As ProductStartsWith)
		Me.SendPropertyChanging
		entity.Product = Me
	End Sub
	
	Private Sub detach_ProductStartsWiths(ByVal entity As ProductStartsWith)
		Me.SendPropertyChanging
		entity.Product = Nothing
	End Sub
	
	Private Sub attach_Faxes(ByVal entity As Fax)
		Me.SendPropertyChanging
		entity.Product = Me
	End Sub
	
	Private Sub detach_Faxes(ByVal entity As Fax)
		Me.SendPropertyChanging
		entity.Product = Nothing
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Server")>  _
Partial Public Class Server
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Integer
	
	Private _Name As String
	
	Private _IPAddress As String
	
	Private _Username As String
	
	Private _Password As String
	
	Private _MaxUsers As System.Nullable(Of Long)
	
	Private _ConnectionString As String
	
	Private _AlternateServers As EntitySet(Of AlternateServer)
	
	Private _Companies As EntitySet(Of Company)
	
   #Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
	End Sub
	Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
	End Sub
	Partial Private Sub OnCreated()
	End Sub
	Partial Private Sub OnIDChanging(value As Integer)
	End Sub
	Partial Private Sub OnIDChanged()
	End Sub
	Partial Private Sub OnNameChanging(value As String)
	End Sub
	Partial Private Sub OnNameChanged()
	End Sub
	Partial Private Sub OnIPAddressChanging(value As String)
	End Sub
	Partial Private Sub OnIPAddressChanged()
	End Sub
	Partial Private Sub OnUsernameChanging(value As String)
	End Sub
	Partial Private Sub OnUsernameChanged()
	End Sub
	Partial Private Sub OnPasswordChanging(value As String)
	End Sub
	Partial Private Sub OnPasswordChanged()
	End Sub
	Partial Private Sub OnMaxUsersChanging(value As System.Nullable(Of Long))
	End Sub
	Partial Private Sub OnMaxUsersChanged()
	End Sub
	Partial Private Sub OnConnectionStringChanging(value As String)
	End Sub
	Partial Private Sub OnConnectionStringChanged()
	End Sub
   #End Region
	
	Public Sub New()
		MyBase.New
		Me._AlternateServers = New EntitySet(Of AlternateServer)(AddressOf Me.attach_AlternateServers, AddressOf Me.detach_AlternateServers)
		Me._Companies = New EntitySet(Of Company)(AddressOf Me.attach_Companies, AddressOf Me.detach_Companies)
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Integer
		Get
			Return Me._ID
		End Get
		Set
			If ((Me._ID = value)  _
						= false) Then
				Me.OnIDChanging(value)
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
				Me.OnIDChanged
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
				Me.OnNameChanging(value)
				Me.SendPropertyChanging
				Me._Name = value
				Me.SendPropertyChanged("Name")
				Me.OnNameChanged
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
				Me.OnIPAddressChanging(value)
				Me.SendPropertyChanging
				Me._IPAddress = value
				Me.SendPropertyChanged("IPAddress")
				Me.OnIPAddressChanged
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
				Me.OnUsernameChanging(value)
				Me.SendPropertyChanging
				Me._Username = value
				Me.SendPropertyChanged("Username")
				Me.OnUsernameChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Password", DbType:="NVarChar(50)")>  _
	Public Property Password() As String
		Get
			Return Me._Password
		End Get
		Set
			If (String.Equals(Me._Password, value) = false) Then
				Me.OnPasswordChanging(value)
				Me.SendPropertyChanging
				Me._Password = value
				Me.SendPropertyChanged("Password")
				Me.OnPasswordChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaxUsers", DbType:="BigInt")>  _
	Public Property MaxUsers() As System.Nullable(Of Long)
		Get
			Return Me._MaxUsers
		End Get
		Set
			If (Me._MaxUsers.Equals(value) = false) Then
				Me.OnMaxUsersChanging(value)
				Me.SendPropertyChanging
				Me._MaxUsers = value
				Me.SendPropertyChanged("MaxUsers")
				Me.OnMaxUsersChanged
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
				Me.OnConnectionStringChanging(value)
				Me.SendPropertyChanging
				Me._ConnectionString = value
				Me.SendPropertyChanged("ConnectionString")
				Me.OnConnectionStringChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Server_AlternateServer", Storage:="_AlternateServers", ThisKey:="ID", OtherKey:="ServerID")>  _
	Public Property AlternateServers() As EntitySet(Of AlternateServer)
		Get
			Return Me._AlternateServers
		End Get
		Set
			Me._AlternateServers.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Server_Company", Storage:="_Companies", ThisKey:="ID", OtherKey:="ServerID")>  _
	Public Property Companies() As EntitySet(Of Company)
		Get
			Return Me._Companies
		End Get
		Set
			Me._Companies.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_AlternateServers(ByVal entity As AlternateServer)
		Me.SendPropertyChanging
		entity.Server = Me
	End Sub
	
	Private Sub detach_AlternateServers(ByVal entity As AlternateServer)
		Me.SendPropertyChanging
		entity.Server = Nothing
	End Sub
	
	Private Sub attach_Companies(ByVal entity As Company)
		Me.SendPropertyChanging
		entity.Server = Me
	End Sub
	
	Private Sub detach_Companies(ByVal entity As Company)
		Me.SendPropertyChanging
		entity.Server = Nothing
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ServerType")>  _
Partial Public Class ServerType
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Integer
	
	Private _Name As String
	
	Private _IsAlternate As System.Nullable(Of Boolean)
	
	Private _IsExtension As System.Nullable(Of Boolean)
	
	Private _AlternateServers As EntitySet(Of AlternateServer)
	
   #Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
	End Sub
	Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
	End Sub
	Partial Private Sub OnCreated()
	End Sub
	Partial Private Sub OnIDChanging(value As Integer)
	End Sub
	Partial Private Sub OnIDChanged()
	End Sub
	Partial Private Sub OnNameChanging(value As String)
	End Sub
	Partial Private Sub OnNameChanged()
	End Sub
	Partial Private Sub OnIsAlternateChanging(value As System.Nullable(Of Boolean))
	End Sub
	Partial Private Sub OnIsAlternateChanged()
	End Sub
	Partial Private Sub OnIsExtensionChanging(value As System.Nullable(Of Boolean))
	End Sub
	Partial Private Sub OnIsExtensionChanged()
	End Sub
   #End Region
	
	Public Sub New()
		MyBase.New
		Me._AlternateServers = New EntitySet(Of AlternateServer)(AddressOf Me.attach_AlternateServers, AddressOf Me.detach_AlternateServers)
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Integer
		Get
			Return Me._ID
		End Get
		Set
			If ((Me._ID = value)  _
						= false) Then
				Me.OnIDChanging(value)
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
				Me.OnIDChanged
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
				Me.OnNameChanging(value)
				Me.SendPropertyChanging
				Me._Name = value
				Me.SendPropertyChanged("Name")
				Me.OnNameChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsAlternate", DbType:="Bit")>  _
	Public Property IsAlternate() As System.Nullable(Of Boolean)
		Get
			Return Me._IsAlternate
		End Get
		Set
			If (Me._IsAlternate.Equals(value) = false) Then
				Me.OnIsAlternateChanging(value)
				Me.SendPropertyChanging
				Me._IsAlternate = value
				Me.SendPropertyChanged("IsAlternate")
				Me.OnIsAlternateChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsExtension", DbType:="Bit")>  _
	Public Property IsExtension() As System.Nullable(Of Boolean)
		Get
			Return Me._IsExtension
		End Get
		Set
			If (Me._IsExtension.Equals(value) = false) Then
				Me.OnIsExtensionChanging(value)
				Me.SendPropertyChanging
				Me._IsExtension = value
				Me.SendPropertyChanged("IsExtension")
				Me.OnIsExtensionChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="ServerType_AlternateServer", Storage:="_AlternateServers", ThisKey:="ID", OtherKey:="ServerTypeID")>  _
	Public Property AlternateServers() As EntitySet(Of AlternateServer)
		Get
			Return Me._AlternateServers
		End Get
		Set
			Me._AlternateServers.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_AlternateServers(ByVal entity As AlternateServer)
		Me.SendPropertyChanging
		entity.ServerType = Me
	End Sub
	
	Private Sub detach_AlternateServers(ByVal entity As AlternateServer)
		Me.SendPropertyChanging
		entity.ServerType = Nothing
	End Sub
End Class
