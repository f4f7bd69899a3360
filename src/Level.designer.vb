Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions



''' <summary>
''' The table name is bracketed so SQL Server reads Level as an identifier.
''' </summary>
<Table(Name:="dbo.[Level]")>  _
Public Class Level
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' A single shared instance with an empty name is used. The change tracker only needs to
	''' know that some column is about to change, so it can keep the original values, not which
	''' column.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Integer
	
	Private _Name As String
	
	Private _Value As System.Nullable(Of Integer)
	
	Private _Deleted As System.Nullable(Of Boolean)
	
	Private _CompanyFaxes As EntitySet(Of CompanyFax)
	
	Private _CompanyFax1s As EntitySet(Of CompanyFax1)
	
	Private _ProductLevels As EntitySet(Of ProductLevel)
	
	Private _FaxCommissions As EntitySet(Of FaxCommission)
	
	Private _Companies As EntitySet(Of Company)
	
	Private _Faxes As EntitySet(Of Fax)
	
	Public Sub New()
		MyBase.New
		' Each set gets attach and detach callbacks. Adding a child here sets the child's
		' Level and LevelID, and removing it clears both.
		Me._CompanyFaxes = New EntitySet(Of CompanyFax)(AddressOf Me.attach_CompanyFaxes, AddressOf Me.detach_CompanyFaxes)
		Me._CompanyFax1s = New EntitySet(Of CompanyFax1)(AddressOf Me.attach_CompanyFax1s, AddressOf Me.detach_CompanyFax1s)
		Me._ProductLevels = New EntitySet(Of ProductLevel)(AddressOf Me.attach_ProductLevels, AddressOf Me.detach_ProductLevels)
		Me._FaxCommissions = New EntitySet(Of FaxCommission)(AddressOf Me.attach_FaxCommissions, AddressOf Me.detach_FaxCommissions)
		Me._Companies = New EntitySet(Of Company)(AddressOf Me.attach_Companies, AddressOf Me.detach_Companies)
		Me._Faxes = New EntitySet(Of Fax)(AddressOf Me.attach_Faxes, AddressOf Me.detach_Faxes)
	End Sub
	
	''' <summary>
	''' The database fills this on insert and AutoSync copies it back afterwards. Until then a
	''' new Level has ID 0.
	''' </summary>
	<Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Integer
		Get
			Return Me._ID
		End Get
		Set
			' Assigning the current value raises nothing, so the row is not marked as changed.
			If ((Me._ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The setter does not check length. A value over 500 characters reaches the database
	''' unchanged and is handled there on submit.
	''' </summary>
	<Column(Storage:="_Name", DbType:="NVarChar(500)")>  _
	Public Property Name() As String
		Get
			Return Me._Name
		End Get
		Set
			' String.Equals is ordinal and case-sensitive here, so a change in case alone
			' counts as a change and is saved.
			If (String.Equals(Me._Name, value) = false) Then
				Me.SendPropertyChanging
				Me._Name = value
				Me.SendPropertyChanged("Name")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Value", DbType:="Int")>  _
	Public Property Value() As System.Nullable(Of Integer)
		Get
			Return Me._Value
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal, and treats Nothing as
			' different from 0.
			If (Me._Value.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Value = value
				Me.SendPropertyChanged("Value")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Deleted", DbType:="Bit")>  _
	Public Property Deleted() As System.Nullable(Of Boolean)
		Get
			Return Me._Deleted
		End Get
		Set
			' Nothing and False are different values here. Moving between them is saved as a
			' change.
			If (Me._Deleted.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Deleted = value
				Me.SendPropertyChanged("Deleted")
			End If
		End Set
	End Property
	
	<Association(Name:="Level_CompanyFax", Storage:="_CompanyFaxes", ThisKey:="ID", OtherKey:="LevelID")>  _
	Public Property CompanyFaxes() As EntitySet(Of CompanyFax)
		Get
			Return Me._CompanyFaxes
		End Get
		Set
			' Assign replaces the contents of the existing set, not the set itself. Each item
			' removed runs detach and each item added runs attach.
			Me._CompanyFaxes.Assign(value)
		End Set
	End Property
	
	<Association(Name:="Level_CompanyFax1", Storage:="_CompanyFax1s", ThisKey:="ID", OtherKey:="LevelID")>  _
	Public Property CompanyFax1s() As EntitySet(Of CompanyFax1)
		Get
			Return Me._CompanyFax1s
		End Get
		Set
			Me._CompanyFax1s.Assign(value)
		End Set
	End Property
	
	<Association(Name:="Level_ProductLevel", Storage:="_ProductLevels", ThisKey:="ID", OtherKey:="LevelID")>  _
	Public Property ProductLevels() As EntitySet(Of ProductLevel)
		Get
			Return Me._ProductLevels
		End Get
		Set
			Me._ProductLevels.Assign(value)
		End Set
	End Property
	
	<Association(Name:="Level_FaxCommission", Storage:="_FaxCommissions", ThisKey:="ID", OtherKey:="LevelID")>  _
	Public Property FaxCommissions() As EntitySet(Of FaxCommission)
		Get
			Return Me._FaxCommissions
		End Get
		Set
			Me._FaxCommissions.Assign(value)
		End Set
	End Property
	
	<Association(Name:="Level_Company", Storage:="_Companies", ThisKey:="ID", OtherKey:="LevelID")>  _
	Public Property Companies() As EntitySet(Of Company)
		Get
			Return Me._Companies
		End Get
		Set
			Me._Companies.Assign(value)
		End Set
	End Property
	
	<Association(Name:="Level_Fax", Storage:="_Faxes", ThisKey:="ID", OtherKey:="LevelID")>  _
	Public Property Faxes() As EntitySet(Of Fax)
		Get
			Return Me._Faxes
		End Get
		Set
			Me._Faxes.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		' With no subscriber nothing is raised, so an entity not attached to a DataContext or
		' other listener only stores the value.
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_CompanyFaxes(ByVal entity As CompanyFax)
		' The Level is reported as changing although none of its own columns change. Only the
		' child's LevelID is written.
		Me.SendPropertyChanging
		entity.Level = Me
	End Sub
	
	Private Sub detach_CompanyFaxes(ByVal entity As CompanyFax)
		Me.SendPropertyChanging
		entity.Level = Nothing
	End Sub
	
	Private Sub attach_CompanyFax1s(ByVal entity As CompanyFax1)
		Me.SendPropertyChanging
		entity.Level = Me
	End Sub
	
	Private Sub detach_CompanyFax1s(ByVal entity As CompanyFax1)
		Me.SendPropertyChanging
		entity.Level = Nothing
	End Sub
	
	Private Sub attach_ProductLevels(ByVal entity As ProductLevel)
		Me.SendPropertyChanging
		entity.Level = Me
	End Sub
	
	Private Sub detach_ProductLevels(ByVal entity As ProductLevel)
		Me.SendPropertyChanging
		entity.Level = Nothing
	End Sub
	
	Private Sub attach_FaxCommissions(ByVal entity As FaxCommission)
		Me.SendPropertyChanging
		entity.Level = Me
	End Sub
	
	Private Sub detach_FaxCommissions(ByVal entity As FaxCommission)
		Me.SendPropertyChanging
		entity.Level = Nothing
	End Sub
	
	Private Sub attach_Companies(ByVal entity As Company)
		Me.SendPropertyChanging
		entity.Level = Me
	End Sub
	
	Private Sub detach_Companies(ByVal entity As Company)
		Me.SendPropertyChanging
		entity.Level = Nothing
	End Sub
	
	Private Sub attach_Faxes(ByVal entity As Fax)
		Me.SendPropertyChanging
		entity.Level = Me
	End Sub
	
	Private Sub detach_Faxes(ByVal entity As Fax)
		Me.SendPropertyChanging
		entity.Level = Nothing
	End Sub
End Class

<Table(Name:="dbo.MergeField")>  _
Public Class MergeField
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Long
	
	Private _Name As String
	
	Private _Value As String
	
	Private _Overridable As System.Nullable(Of Boolean)
	
	Private _LeaveLink As System.Nullable(Of Boolean)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' BigInt key, unlike the Int keys of the other tables, so it is held as Long.
	''' </summary>
	<Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Column(Storage:="_Name", DbType:="NVarChar(500)")>  _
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
	
	''' <summary>
	''' NText columns cannot be compared in a WHERE clause, so Value is left out of the
	''' optimistic concurrency check. A concurrent edit that touches only this column raises no
	''' conflict.
	''' </summary>
	<Column(Storage:="_Value", DbType:="NText", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Value() As String
		Get
			Return Me._Value
		End Get
		Set
			If (String.Equals(Me._Value, value) = false) Then
				Me.SendPropertyChanging
				Me._Value = value
				Me.SendPropertyChanged("Value")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The property name is bracketed because Overridable is a VB keyword. Name maps it to the
	''' plain column name.
	''' </summary>
	<Column(Name:="Overridable", Storage:="_Overridable", DbType:="Bit")>  _
	Public Property [Overridable]() As System.Nullable(Of Boolean)
		Get
			Return Me._Overridable
		End Get
		Set
			If (Me._Overridable.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Overridable = value
				' PropertyChanged reports the name with its brackets, exactly as written here.
				Me.SendPropertyChanged("[Overridable]")
			End If
		End Set
	End Property
	
	<Column(Storage:="_LeaveLink", DbType:="Bit")>  _
	Public Property LeaveLink() As System.Nullable(Of Boolean)
		Get
			Return Me._LeaveLink
		End Get
		Set
			If (Me._LeaveLink.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._LeaveLink = value
				Me.SendPropertyChanged("LeaveLink")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Table(Name:="dbo.ProductLevel")>  _
Public Class ProductLevel
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Integer
	
	Private _ProductID As System.Nullable(Of Integer)
	
	Private _LevelID As System.Nullable(Of Integer)
	
	Private _Commission As System.Nullable(Of Double)
	
	Private _SubCommission As System.Nullable(Of Double)
	
	Private _Deleted As System.Nullable(Of Boolean)
	
	Private _Target As System.Nullable(Of Double)
	
	Private _Level As EntityRef(Of Level)
	
	Private _Product As EntityRef(Of Product)
	
	Public Sub New()
		MyBase.New
		Me._Level = New EntityRef(Of Level)
		Me._Product = New EntityRef(Of Product)
	End Sub
	
	<Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Column(Storage:="_ProductID", DbType:="Int")>  _
	Public Property ProductID() As System.Nullable(Of Integer)
		Get
			Return Me._ProductID
		End Get
		Set
			If (Me._ProductID.Equals(value) = false) Then
				' Once Product is loaded or assigned, ProductID can only change through the
				' Product property. A direct write throws.
				If Me._Product.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._ProductID = value
				Me.SendPropertyChanged("ProductID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_LevelID", DbType:="Int")>  _
	Public Property LevelID() As System.Nullable(Of Integer)
		Get
			Return Me._LevelID
		End Get
		Set
			If (Me._LevelID.Equals(value) = false) Then
				' Once Level is loaded or assigned, the key can only change through the Level
				' property. Writing LevelID directly then throws, so the key and the reference
				' cannot disagree.
				If Me._Level.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._LevelID = value
				Me.SendPropertyChanged("LevelID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Commission", DbType:="Float")>  _
	Public Property Commission() As System.Nullable(Of Double)
		Get
			Return Me._Commission
		End Get
		Set
			' Equals compares the Doubles exactly. Assigning 0.1 + 0.2 over 0.3 counts as a
			' change, because the sum is 0.30000000000000004.
			If (Me._Commission.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Commission = value
				Me.SendPropertyChanged("Commission")
			End If
		End Set
	End Property
	
	<Column(Storage:="_SubCommission", DbType:="Float")>  _
	Public Property SubCommission() As System.Nullable(Of Double)
		Get
			Return Me._SubCommission
		End Get
		Set
			If (Me._SubCommission.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._SubCommission = value
				Me.SendPropertyChanged("SubCommission")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Deleted", DbType:="Bit")>  _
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
	
	<Column(Storage:="_Target", DbType:="Float")>  _
	Public Property Target() As System.Nullable(Of Double)
		Get
			Return Me._Target
		End Get
		Set
			If (Me._Target.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Target = value
				Me.SendPropertyChanged("Target")
			End If
		End Set
	End Property
	
	<Association(Name:="Level_ProductLevel", Storage:="_Level", ThisKey:="LevelID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property Level() As Level
		Get
			Return Me._Level.Entity
		End Get
		Set
			Dim previousValue As Level = Me._Level.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._Level.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' The old reference is cleared before Remove. Remove runs the detach callback
				' on the old Level, which sets this property back to Nothing, and that call
				' then finds nothing to change and returns. If these two lines are swapped,
				' the setter re-enters itself.
				If (Not (previousValue) Is Nothing) Then
					Me._Level.Entity = Nothing
					previousValue.ProductLevels.Remove(Me)
				End If
				' Entity is set before Add for the same reason. The attach callback assigns
				' value back to this property, which already matches, so it returns at once.
				Me._Level.Entity = value
				If (Not (value) Is Nothing) Then
					value.ProductLevels.Add(Me)
					' This copies value.ID as it stands now, which is 0 for a Level not yet
					' inserted. The generated key reaches LevelID through the association when
					' changes are submitted.
					Me._LevelID = value.ID
				Else
					Me._LevelID = CType(Nothing,Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("Level")
			End If
		End Set
	End Property
	
	<Association(Name:="Product_ProductLevel", Storage:="_Product", ThisKey:="ProductID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property Product() As Product
		Get
			Return Me._Product.Entity
		End Get
		Set
			Dim previousValue As Product = Me._Product.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._Product.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' Same ordering as Level: clear first, then Remove, so the detach callback
				' does not re-enter this setter.
				If (Not (previousValue) Is Nothing) Then
					Me._Product.Entity = Nothing
					previousValue.ProductLevels.Remove(Me)
				End If
				Me._Product.Entity = value
				If (Not (value) Is Nothing) Then
					value.ProductLevels.Add(Me)
					Me._ProductID = value.ID
				Else
					Me._ProductID = CType(Nothing,Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("Product")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Table(Name:="dbo.ProductStartsWith")>  _
Public Class ProductStartsWith
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Integer
	
	Private _ProductID As System.Nullable(Of Integer)
	
	Private _StartsWith As String
	
	Private _Product As EntityRef(Of Product)
	
	Public Sub New()
		MyBase.New
		Me._Product = New EntityRef(Of Product)
	End Sub
	
	<Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Column(Storage:="_ProductID", DbType:="Int")>  _
	Public Property ProductID() As System.Nullable(Of Integer)
		Get
			Return Me._ProductID
		End Get
		Set
			If (Me._ProductID.Equals(value) = false) Then
				' Same rule as in ProductLevel: once Product is loaded or assigned, ProductID
				' is changed only through Product.
				If Me._Product.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._ProductID = value
				Me.SendPropertyChanged("ProductID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_StartsWith", DbType:="NVarChar(50)")>  _
	Public Property StartsWith() As String
		Get
			Return Me._StartsWith
		End Get
		Set
			If (String.Equals(Me._StartsWith, value) = false) Then
				Me.SendPropertyChanging
				Me._StartsWith = value
				Me.SendPropertyChanged("StartsWith")
			End If
		End Set
	End Property
	
	<Association(Name:="Product_ProductStartsWith", Storage:="_Product", ThisKey:="ProductID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property Product() As Product
		Get
			Return Me._Product.Entity
		End Get
		Set
			Dim previousValue As Product = Me._Product.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._Product.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' Clearing before Remove and setting before Add keep the attach and detach
				' callbacks from re-entering this setter.
				If (Not (previousValue) Is Nothing) Then
					Me._Product.Entity = Nothing
					previousValue.ProductStartsWiths.Remove(Me)
				End If
				Me._Product.Entity = value
				If (Not (value) Is Nothing) Then
					value.ProductStartsWiths.Add(Me)
					Me._ProductID = value.ID
				Else
					Me._ProductID = CType(Nothing,Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("Product")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Table(Name:="dbo.ProductType")>  _
Public Class ProductType
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Integer
	
	Private _Name As String
	
	Private _Deleted As System.Nullable(Of Boolean)
	
	Private _Products As EntitySet(Of Product)
	
	Public Sub New()
		MyBase.New
		Me._Products = New EntitySet(Of Product)(AddressOf Me.attach_Products, AddressOf Me.detach_Products)
	End Sub
	
	<Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	''' <summary>
	''' VarChar, unlike the NVarChar names in the other tables, stores characters through the
	''' column's code page. Text outside that code page does not survive the save.
	''' </summary>
	<Column(Storage:="_Name", DbType:="VarChar(500)")>  _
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
	
	<Column(Storage:="_Deleted", DbType:="Bit")>  _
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
	
	<Association(Name:="ProductType_Product", Storage:="_Products", ThisKey:="ID", OtherKey:="ProductTypeID")>  _
	Public Property Products() As EntitySet(Of Product)
		Get
			Return Me._Products
		End Get
		Set
			Me._Products.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	''' <summary>
	''' Adding a Product to this set assigns it to this type, which also removes it from any
	''' earlier type's Products.
	''' </summary>
	Private Sub attach_Products(ByVal entity As Product)
		Me.SendPropertyChanging
		entity.ProductType = Me
	End Sub
	
	''' <summary>
	''' Removing a Product from this set leaves its ProductType as Nothing, and its key is
	''' cleared with it.
	''' </summary>
	Private Sub detach_Products(ByVal entity As Product)
		Me.SendPropertyChanging
		entity.ProductType = Nothing
	End Sub
End Class
