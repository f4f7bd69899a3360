Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.CompanyFax")>  _
Public Class CompanyFax1
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Long
	
	Private _CompanyID As System.Nullable(Of Long)
	
	Private _FaxID As System.Nullable(Of Integer)
	
	Private _Minutes As System.Nullable(Of Integer)
	
	Private _Cost As System.Nullable(Of Decimal)
	
	Private _TelkomRebate As System.Nullable(Of Decimal)
	
	Private _VoxRebate As System.Nullable(Of Decimal)
	
	Private _Commission As System.Nullable(Of Decimal)
	
	Private _ProductID As System.Nullable(Of Integer)
	
	Private _LevelID As System.Nullable(Of Integer)
	
	Private _DateSent As System.Nullable(Of Date)
	
	Private _Received As System.Nullable(Of Boolean)
	
	Private _Level As EntityRef(Of Level)
	
	Private _Product As EntityRef(Of Product)
	
	Private _Company As EntityRef(Of Company)
	
    Public Sub New()
		MyBase.New
		Me._Level = CType(Nothing,EntityRef(Of Level))
		Me._Product = CType(Nothing,EntityRef(Of Product))
		Me._Company = CType(Nothing,EntityRef(Of Company))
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CompanyID", DbType:="BigInt")>  _
	Public Property CompanyID() As System.Nullable(Of Long)
		Get
			Return Me._CompanyID
		End Get
		Set
			If (Me._CompanyID.Equals(value) = false) Then
				If Me._Company.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._CompanyID = value
				Me.SendPropertyChanged("CompanyID")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FaxID", DbType:="Int")>  _
	Public Property FaxID() As System.Nullable(Of Integer)
		Get
			Return Me._FaxID
		End Get
		Set
			If (Me._FaxID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._FaxID = value
				Me.SendPropertyChanged("FaxID")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Minutes", DbType:="Int")>  _
	Public Property Minutes() As System.Nullable(Of Integer)
		Get
			Return Me._Minutes
		End Get
		Set
			If (Me._Minutes.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Minutes = value
				Me.SendPropertyChanged("Minutes")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Cost", DbType:="Money")>  _
	Public Property Cost() As System.Nullable(Of Decimal)
		Get
			Return Me._Cost
		End Get
		Set
			If (Me._Cost.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Cost = value
				Me.SendPropertyChanged("Cost")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TelkomRebate", DbType:="Money")>  _
	Public Property TelkomRebate() As System.Nullable(Of Decimal)
		Get
			Return Me._TelkomRebate
		End Get
		Set
			If (Me._TelkomRebate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._TelkomRebate = value
				Me.SendPropertyChanged("TelkomRebate")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoxRebate", DbType:="Money")>  _
	Public Property VoxRebate() As System.Nullable(Of Decimal)
		Get
			Return Me._VoxRebate
		End Get
		Set
			If (Me._VoxRebate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._VoxRebate = value
				Me.SendPropertyChanged("VoxRebate")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Commission", DbType:="Money")>  _
	Public Property Commission() As System.Nullable(Of Decimal)
		Get
			Return Me._Commission
		End Get
		Set
			If (Me._Commission.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Commission = value
				Me.SendPropertyChanged("Commission")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductID", DbType:="Int")>  _
	Public Property ProductID() As System.Nullable(Of Integer)
		Get
			Return Me._ProductID
		End Get
		Set
			If (Me._ProductID.Equals(value) = false) Then
				If Me._Product.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._ProductID = value
				Me.SendPropertyChanged("ProductID")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LevelID", DbType:="Int")>  _
	Public Property LevelID() As System.Nullable(Of Integer)
		Get
			Return Me._LevelID
		End Get
		Set
			If (Me._LevelID.Equals(value) = false) Then
				If Me._Level.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._LevelID = value
				Me.SendPropertyChanged("LevelID")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateSent", DbType:="DateTime")>  _
	Public Property DateSent() As System.Nullable(Of Date)
		Get
			Return Me._DateSent
		End Get
		Set
			If (Me._DateSent.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._DateSent = value
				Me.SendPropertyChanged("DateSent")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Received", DbType:="Bit")>  _
	Public Property Received() As System.Nullable(Of Boolean)
		Get
			Return Me._Received
		End Get
		Set
			If (Me._Received.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Received = value
				Me.SendPropertyChanged("Received")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Level_CompanyFax1", Storage:="_Level", ThisKey:="LevelID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property Level() As Level
		Get
			Return Me._Level.Entity
		End Get
		Set
			Dim previousValue As Level = Me._Level.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._Level.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._Level.Entity = Nothing
					previousValue.CompanyFax1s.Remove(Me)
				End If
				
				Me._Level.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.CompanyFax1s.Add(Me)
					Me._LevelID = value.ID
				Else
					Me._LevelID = Nothing
				End If
				
				Me.SendPropertyChanged("Level")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Product_CompanyFax1", Storage:="_Product", ThisKey:="ProductID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property Product() As Product
		Get
			Return Me._Product.Entity
		End Get
		Set
			Dim previousValue As Product = Me._Product.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._Product.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._Product.Entity = Nothing
					previousValue.CompanyFax1s.Remove(Me)
				End If
				
				Me._Product.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.CompanyFax1s.Add(Me)
					Me._ProductID = value.ID
				Else
					Me._ProductID = Nothing
				End If
				
				Me.SendPropertyChanged("Product")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_CompanyFax1", Storage:="_Company", ThisKey:="CompanyID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property Company() As Company
		Get
			Return Me._Company.Entity
		End Get
		Set
			Dim previousValue As Company = Me._Company.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._Company.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._Company.Entity = Nothing
					previousValue.CompanyFax1s.Remove(Me)
				End If
				
				Me._Company.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.CompanyFax1s.Add(Me)
					Me._CompanyID = value.ID
				Else
					Me._CompanyID = Nothing
				End If
				
				Me.SendPropertyChanged("Company")
			End If
			
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, CompanyFax1.emptyChangingEventArgs)
		End If
		
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
		
	End Sub
	
End Class


	<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.CoverPage")>  _
	Public Class CoverPage
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _CoverPageID As Integer
	
	Private _CoverPage As String
	
	Private _HTMLContent As String
	
	Private _CompanyID As System.Nullable(Of Long)
	
	Private _Deleted As System.Nullable(Of Boolean)
	
	Private _Company As EntityRef(Of Company)
	
    Public Sub New()
		MyBase.New
		Me._Company = CType(Nothing,EntityRef(Of Company))
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CoverPageID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property CoverPageID() As Integer
		Get
			Return Me._CoverPageID
		End Get
		Set
			If ((Me._CoverPageID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CoverPageID = value
				Me.SendPropertyChanged("CoverPageID")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CoverPage", DbType:="NVarChar(500)")>  _
	Public Property CoverPage() As String
		Get
			Return Me._CoverPage
		End Get
		Set
			If (String.Equals(Me._CoverPage, value) = false) Then
				Me.SendPropertyChanging
				Me._CoverPage = value
				Me.SendPropertyChanged("CoverPage")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HTMLContent", DbType:="NText", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property HTMLContent() As String
		Get
			Return Me._HTMLContent
		End Get
		Set
			If (String.Equals(Me._HTMLContent, value) = false) Then
				Me.SendPropertyChanging
				Me._HTMLContent = value
				Me.SendPropertyChanged("HTMLContent")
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
				If Me._Company.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._CompanyID = value
				Me.SendPropertyChanged("CompanyID")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_CoverPage", Storage:="_Company", ThisKey:="CompanyID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property Company() As Company
		Get
			Return Me._Company.Entity
		End Get
		Set
			Dim previousValue As Company = Me._Company.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._Company.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._Company.Entity = Nothing
					previousValue.CoverPages.Remove(Me)
				End If
				
				Me._Company.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.CoverPages.Add(Me)
					Me._CompanyID = value.ID
				Else
					Me._CompanyID = Nothing
				End If
				
				Me.SendPropertyChanged("Company")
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
	
End Class


	<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Direction")>  _
	Public Class Direction
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Integer
	
	Private _Name As String
	
	Private _Deleted As System.Nullable(Of Boolean)
	
	Private _Products As EntitySet(Of Product)
	
    Public Sub New()
		MyBase.New
		Me._Products = New EntitySet(Of Product)(AddressOf Me.attach_Products, AddressOf Me.detach_Products)
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Direction_Product", Storage:="_Products", ThisKey:="ID", OtherKey:="DirectionID")>  _
	Public Property Products() As EntitySet(Of Product)
		Get
			Return Me._Products
		End Get
		Set
			Me._Products.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, Direction.emptyChangingEventArgs)
		End If
		
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
		
	End Sub
	
	Private Sub attach_Products(ByVal entity As Product)
		Me.SendPropertyChanging
		entity.Direction = Me
	End Sub
	
	Private Sub detach_Products(ByVal entity As Product)
		Me.SendPropertyChanging
		entity.Direction = Nothing
	End Sub
	
End Class


	<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Error")>  _
	Public Class [Error]
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Integer
	
	Private _Details As String
	
	Private _Message As String
	
	Private _ErrorDate As System.Nullable(Of Date)
	
	Private _CompanyID As System.Nullable(Of Long)
	
	Private _Username As String
	
	Private _Company As EntityRef(Of Company)
	
    Public Sub New()
		MyBase.New
		Me._Company = CType(Nothing,EntityRef(Of Company))
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Details", DbType:="NText", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Details() As String
		Get
			Return Me._Details
		End Get
		Set
			If (String.Equals(Me._Details, value) = false) Then
				Me.SendPropertyChanging
				Me._Details = value
				Me.SendPropertyChanged("Details")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Message", DbType:="NText", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Message() As String
		Get
			Return Me._Message
		End Get
		Set
			If (String.Equals(Me._Message, value) = false) Then
				Me.SendPropertyChanging
				Me._Message = value
				Me.SendPropertyChanged("Message")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ErrorDate", DbType:="DateTime")>  _
	Public Property ErrorDate() As System.Nullable(Of Date)
		Get
			Return Me._ErrorDate
		End Get
		Set
			If (Me._ErrorDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._ErrorDate = value
				Me.SendPropertyChanged("ErrorDate")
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
				If Me._Company.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._CompanyID = value
				Me.SendPropertyChanged("CompanyID")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Username", DbType:="NVarChar(250)")>  _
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_Error", Storage:="_Company", ThisKey:="CompanyID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property Company() As Company
		Get
			Return Me._Company.Entity
		End Get
		Set
			Dim previousValue As Company = Me._Company.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._Company.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._Company.Entity = Nothing
					previousValue.Errors.Remove(Me)
				End If
				
				Me._Company.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.Errors.Add(Me)
					Me._CompanyID = value.ID
				Else
					Me._CompanyID = Nothing
				End If
				
				Me.SendPropertyChanged("Company")
			End If
			
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, [Error].emptyChangingEventArgs)
		End If
		
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
		
	End Sub
	
End Class


	<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.International")>  _
	Public Class International
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Integer
	
	Private _Country As String
	
	Private _Code As String
	
	Private _Price As System.Nullable(Of Decimal)
	
    Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Country", DbType:="NVarChar(500)")>  _
	Public Property Country() As String
		Get
			Return Me._Country
		End Get
		Set
			If (String.Equals(Me._Country, value) = false) Then
				Me.SendPropertyChanging
				Me._Country = value
				Me.SendPropertyChanged("Country")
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
				Me.SendPropertyChanging
				Me._Code = value
				Me.SendPropertyChanged("Code")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Price", DbType:="Money")>  _
	Public Property Price() As System.Nullable(Of Decimal)
		Get
			Return Me._Price
		End Get
		Set
			If (Me._Price.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Price = value
				Me.SendPropertyChanged("Price")
			End If
			
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, International.emptyChangingEventArgs)
		End If
		
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
		
	End Sub
	
End Class


	
