' Maps rows of several SQL Server tables to LINQ to SQL entity classes. Each column lives in a
' private field and is exposed through a property whose Column or Association attribute tells a
' DataContext how to read and write it. In the classes that implement the notification interfaces,
' a setter first compares the new value with the old one, then raises PropertyChanging, stores the
' value and raises PropertyChanged with the property name, so listeners hear of a change before
' and after it happens. Relationships are kept in step from both ends: a child's reference setter
' (CompanyFax.Level, Product, Company) updates the parent's collection and the scalar key, while a
' parent's EntitySet runs attach and detach callbacks that set or clear the child's reference.
' Users is the exception: its setters only store a differing value and raise no events.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel



''' <summary>
''' One row of dbo.CompanyFax. Each of its three nullable keys (CompanyID, ProductID, LevelID) is
''' paired with an EntityRef, and the setters keep each key consistent with its loaded parent.
''' </summary>
<Table(Name:="dbo.CompanyFax")>  _
Public Class CompanyFax
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' Shared by all instances and passed on every PropertyChanging raise. The empty name reports
	''' that the entity is about to change without saying which property, so one object serves every
	''' setter.
	''' </summary>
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
	
	''' <summary>
	''' Holds the parent Level, if any. Its HasLoadedOrAssignedValue flag decides whether LevelID
	''' may still be set directly.
	''' </summary>
	Private _Level As EntityRef(Of Level)
	
	Private _Product As EntityRef(Of Product)
	
	Private _Company As EntityRef(Of Company)
	
	Public Sub New()
		MyBase.New
		' EntityRef is a structure, so casting Nothing yields its default value: no entity loaded
		' or assigned yet. This is what lets LevelID, ProductID and CompanyID be set freely on a
		' new object.
		Me._Level = CType(Nothing,EntityRef(Of Level))
		Me._Product = CType(Nothing,EntityRef(Of Product))
		Me._Company = CType(Nothing,EntityRef(Of Company))
	End Sub
	
	''' <summary>
	''' IsDbGenerated with AutoSync.OnInsert means the database supplies the identity value when the
	''' row is inserted, and LINQ to SQL copies it back into _ID after SubmitChanges.
	''' </summary>
	<Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Long
		Get
			Return Me._ID
		End Get
		Set
			' Comparing first means that assigning the current value again raises no events.
			If ((Me._ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_CompanyID", DbType:="BigInt")>  _
	Public Property CompanyID() As System.Nullable(Of Long)
		Get
			Return Me._CompanyID
		End Get
		Set
			' Nullable Equals treats two empty values as equal and an empty value as unequal to
			' any number. So a change from Nothing to 5 passes this test, but Nothing to Nothing
			' does not.
			If (Me._CompanyID.Equals(value) = false) Then
				' Once a Company entity is loaded or assigned, the key can only change through the
				' Company property. Setting CompanyID here could let the key and the reference
				' disagree, so ForeignKeyReferenceAlreadyHasValueException is thrown before
				' anything is stored.
				If Me._Company.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._CompanyID = value
				Me.SendPropertyChanged("CompanyID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_FaxID", DbType:="Int")>  _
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
	
	<Column(Storage:="_Minutes", DbType:="Int")>  _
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
	
	''' <summary>
	''' SQL Server Money keeps four decimal places, so a Decimal with more places is rounded when
	''' the row is saved.
	''' </summary>
	<Column(Storage:="_Cost", DbType:="Money")>  _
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
	
	<Column(Storage:="_TelkomRebate", DbType:="Money")>  _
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
	
	<Column(Storage:="_VoxRebate", DbType:="Money")>  _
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
	
	<Column(Storage:="_Commission", DbType:="Money")>  _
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
	
	<Column(Storage:="_ProductID", DbType:="Int")>  _
	Public Property ProductID() As System.Nullable(Of Integer)
		Get
			Return Me._ProductID
		End Get
		Set
			If (Me._ProductID.Equals(value) = false) Then
				' Same guard as CompanyID: once Product is loaded or assigned, change the product
				' through that reference instead.
				If Me._Product.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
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
				' Same guard for LevelID against the loaded or assigned Level reference.
				If Me._Level.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._LevelID = value
				Me.SendPropertyChanged("LevelID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' SQL DateTime starts in the year 1753, so an earlier Date such as Date.MinValue cannot be
	''' saved into this column.
	''' </summary>
	<Column(Storage:="_DateSent", DbType:="DateTime")>  _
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
	
	<Column(Storage:="_Received", DbType:="Bit")>  _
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
	
	''' <summary>
	''' IsForeignKey marks this end as holding the key: LevelID here is matched against the parent's
	''' ID, and the parent's CompanyFaxes collection is the other end that the setter keeps in step.
	''' </summary>
	<Association(Name:="Level_CompanyFax", Storage:="_Level", ThisKey:="LevelID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property Level() As Level
		Get
			Return Me._Level.Entity
		End Get
		Set
			Dim previousValue As Level = Me._Level.Entity
			' The body also runs when the reference was never loaded or assigned, even if both
			' values are Nothing. Assigning Nothing to a fresh object therefore still marks the
			' reference as assigned and clears LevelID.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._Level.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing) _
							= false) Then
					' The reference is cleared before Remove. If the parent's collection calls
					' back with Level = Nothing, as the detach handlers in Format and
					' CommissionType do for their children, this setter then sees Nothing equal to
					' Nothing with an assigned value and returns without recursing.
					Me._Level.Entity = Nothing
					previousValue.CompanyFaxes.Remove(Me)
				End If
				Me._Level.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					' After Add, the parent's ID is copied straight into _LevelID rather than
					' through the LevelID setter, which would throw now that the reference holds a
					' value. For example, assigning a Level whose ID is 3 leaves LevelID at 3.
					value.CompanyFaxes.Add(Me)
					Me._LevelID = value.ID
				Else
					' Clearing the reference also clears the key, so saving writes NULL to
					' LevelID.
					Me._LevelID = CType(Nothing,Integer?)
				End If
				Me.SendPropertyChanged("Level")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same two-ended sync as Level, applied to ProductID and the product's CompanyFaxes
	''' collection.
	''' </summary>
	<Association(Name:="Product_CompanyFax", Storage:="_Product", ThisKey:="ProductID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property Product() As Product
		Get
			Return Me._Product.Entity
		End Get
		Set
			Dim previousValue As Product = Me._Product.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._Product.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing) _
							= false) Then
					Me._Product.Entity = Nothing
					previousValue.CompanyFaxes.Remove(Me)
				End If
				Me._Product.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.CompanyFaxes.Add(Me)
					Me._ProductID = value.ID
				Else
					Me._ProductID = CType(Nothing,Integer?)
				End If
				Me.SendPropertyChanged("Product")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same sync again for CompanyID and the company's CompanyFaxes collection.
	''' </summary>
	<Association(Name:="Company_CompanyFax", Storage:="_Company", ThisKey:="CompanyID", OtherKey:="ID", IsForeignKey:=true)>  _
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
					previousValue.CompanyFaxes.Remove(Me)
				End If
				Me._Company.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.CompanyFaxes.Add(Me)
					Me._CompanyID = value.ID
				Else
					' CompanyID is BigInt, so the empty key is cast to Long? here rather than the
					' Integer? used for the other two keys.
					Me._CompanyID = CType(Nothing,Long?)
				End If
				Me.SendPropertyChanged("Company")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the backing delegate that Visual Basic declares for the
		' PropertyChanging event. It stays Nothing until something subscribes.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Unlike PropertyChanging, this event names the property, so a listener can refresh just that
	''' value. A new event-args object is created for each raise.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

''' <summary>
''' Parent end of two one-to-many relations: UserData rows and Company rows refer to this row
''' through their FormatID.
''' </summary>
<Table(Name:="dbo.Format")>  _
Public Class Format
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Integer
	
	Private _Name As String
	
	Private _Extension As String
	
	Private _Deleted As System.Nullable(Of Boolean)
	
	Private _UserDatas As EntitySet(Of UserData)
	
	Private _Companies As EntitySet(Of Company)
	
	Public Sub New()
		MyBase.New
		' Each EntitySet is given attach and detach callbacks. Adding an item to a collection, or
		' removing one, therefore also sets or clears that child's Format reference.
		Me._UserDatas = New EntitySet(Of UserData)(AddressOf Me.attach_UserDatas, AddressOf Me.detach_UserDatas)
		Me._Companies = New EntitySet(Of Company)(AddressOf Me.attach_Companies, AddressOf Me.detach_Companies)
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
	
	<Column(Storage:="_Name", DbType:="NVarChar(500)")>  _
	Public Property Name() As String
		Get
			Return Me._Name
		End Get
		Set
			' Shared String.Equals accepts Nothing on either side and compares ordinally, so
			' Nothing to "PDF" counts as a change, and so does "PDF" to "pdf".
			If (String.Equals(Me._Name, value) = false) Then
				Me.SendPropertyChanging
				Me._Name = value
				Me.SendPropertyChanged("Name")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Extension", DbType:="NVarChar(50)")>  _
	Public Property Extension() As String
		Get
			Return Me._Extension
		End Get
		Set
			If (String.Equals(Me._Extension, value) = false) Then
				Me.SendPropertyChanging
				Me._Extension = value
				Me.SendPropertyChanged("Extension")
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
	
	''' <summary>
	''' Matches this ID against UserData.FormatID. There is no IsForeignKey on this end, because the
	''' child holds the key.
	''' </summary>
	<Association(Name:="Format_UserData", Storage:="_UserDatas", ThisKey:="ID", OtherKey:="FormatID")>  _
	Public Property UserDatas() As EntitySet(Of UserData)
		Get
			Return Me._UserDatas
		End Get
		Set
			' Assign replaces the set's contents with the items of value rather than swapping in a
			' new instance. The attach and detach callbacks run for the items involved, and the
			' field keeps the same EntitySet.
			Me._UserDatas.Assign(value)
		End Set
	End Property
	
	<Association(Name:="Format_Company", Storage:="_Companies", ThisKey:="ID", OtherKey:="FormatID")>  _
	Public Property Companies() As EntitySet(Of Company)
		Get
			Return Me._Companies
		End Get
		Set
			Me._Companies.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Same notification helpers as in CompanyFax; the callbacks below also call
	''' SendPropertyChanging.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_UserDatas(ByVal entity As UserData)
		' Runs when a UserData is added to UserDatas. Listeners are notified first, then the
		' child's Format reference is pointed at this object.
		Me.SendPropertyChanging
		entity.Format = Me
	End Sub
	
	Private Sub detach_UserDatas(ByVal entity As UserData)
		' Runs when a UserData is removed, clearing that child's reference to this Format.
		Me.SendPropertyChanging
		entity.Format = Nothing
	End Sub
	
	Private Sub attach_Companies(ByVal entity As Company)
		Me.SendPropertyChanging
		entity.Format = Me
	End Sub
	
	Private Sub detach_Companies(ByVal entity As Company)
		Me.SendPropertyChanging
		entity.Format = Nothing
	End Sub
End Class

''' <summary>
''' Every property here is a plain mapped column. The class implements neither notification
''' interface, so its setters only store a value when it differs from the current one.
''' </summary>
<Table(Name:="")>  _
Public Class Users
	
	Private _Name As String
	
	Private _Phone As String
	
	Private _Email As String
	
	Private _Fax As String
	
	Private _Deleted As Boolean
	
	Private _Username As String
	
	Private _Password As String
	
	Private _IsActive As Boolean
	
	Private _ID As Guid
	
	Private _CompanyID As Long
	
	Private _FormatID As Integer
	
	Private _Surname As String
	
	Private _CreatedBy As String
	
	''' <summary>
	''' The dates in DateCreated and DateUpdated are held as text. Nothing in this class parses or
	''' checks their format.
	''' </summary>
	Private _DateCreated As String
	
	Private _UpdatedBy As String
	
	Private _DateUpdated As String
	
	Private _Reference As String
	
	Private _CompanyTypeID As Integer
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Storage points at _Name but no column Name is given, so the mapped column takes the property
	''' name FirstName.
	''' </summary>
	<Column(Storage:="_Name", CanBeNull:=false)>  _
	Public Property FirstName() As String
		Get
			Return Me._Name
		End Get
		Set
			If (String.Equals(Me._Name, value) = false) Then
				Me._Name = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_Phone", CanBeNull:=false)>  _
	Public Property Phone() As String
		Get
			Return Me._Phone
		End Get
		Set
			If (String.Equals(Me._Phone, value) = false) Then
				Me._Phone = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_Email", CanBeNull:=false)>  _
	Public Property Email() As String
		Get
			Return Me._Email
		End Get
		Set
			If (String.Equals(Me._Email, value) = false) Then
				Me._Email = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_Fax", CanBeNull:=false)>  _
	Public Property Fax() As String
		Get
			Return Me._Fax
		End Get
		Set
			If (String.Equals(Me._Fax, value) = false) Then
				Me._Fax = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Deleted, IsActive and the numeric keys are not nullable, so a new Users starts with False,
	''' zero and Guid.Empty.
	''' </summary>
	<Column(Storage:="_Deleted")>  _
	Public Property Deleted() As Boolean
		Get
			Return Me._Deleted
		End Get
		Set
			If ((Me._Deleted = value)  _
						= false) Then
				Me._Deleted = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_Username", CanBeNull:=false)>  _
	Public Property Username() As String
		Get
			Return Me._Username
		End Get
		Set
			If (String.Equals(Me._Username, value) = false) Then
				Me._Username = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_Password", CanBeNull:=false)>  _
	Public Property Password() As String
		Get
			Return Me._Password
		End Get
		Set
			If (String.Equals(Me._Password, value) = false) Then
				Me._Password = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_IsActive")>  _
	Public Property IsActive() As Boolean
		Get
			Return Me._IsActive
		End Get
		Set
			If ((Me._IsActive = value)  _
						= false) Then
				Me._IsActive = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' ID is not marked as a primary key or as database-generated, so it stays Guid.Empty until a
	''' caller assigns it.
	''' </summary>
	<Column(Storage:="_ID")>  _
	Public Property ID() As Guid
		Get
			Return Me._ID
		End Get
		Set
			If ((Me._ID = value)  _
						= false) Then
				Me._ID = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_CompanyID")>  _
	Public Property CompanyID() As Long
		Get
			Return Me._CompanyID
		End Get
		Set
			If ((Me._CompanyID = value)  _
						= false) Then
				Me._CompanyID = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_FormatID")>  _
	Public Property FormatID() As Integer
		Get
			Return Me._FormatID
		End Get
		Set
			If ((Me._FormatID = value)  _
						= false) Then
				Me._FormatID = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_Surname", CanBeNull:=false)>  _
	Public Property Surname() As String
		Get
			Return Me._Surname
		End Get
		Set
			If (String.Equals(Me._Surname, value) = false) Then
				Me._Surname = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_CreatedBy", CanBeNull:=false)>  _
	Public Property CreatedBy() As String
		Get
			Return Me._CreatedBy
		End Get
		Set
			If (String.Equals(Me._CreatedBy, value) = false) Then
				Me._CreatedBy = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_DateCreated", CanBeNull:=false)>  _
	Public Property DateCreated() As String
		Get
			Return Me._DateCreated
		End Get
		Set
			If (String.Equals(Me._DateCreated, value) = false) Then
				Me._DateCreated = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_UpdatedBy", CanBeNull:=false)>  _
	Public Property UpdatedBy() As String
		Get
			Return Me._UpdatedBy
		End Get
		Set
			If (String.Equals(Me._UpdatedBy, value) = false) Then
				Me._UpdatedBy = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_DateUpdated", CanBeNull:=false)>  _
	Public Property DateUpdated() As String
		Get
			Return Me._DateUpdated
		End Get
		Set
			If (String.Equals(Me._DateUpdated, value) = false) Then
				Me._DateUpdated = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_Reference", CanBeNull:=false)>  _
	Public Property Reference() As String
		Get
			Return Me._Reference
		End Get
		Set
			If (String.Equals(Me._Reference, value) = false) Then
				Me._Reference = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_CompanyTypeID")>  _
	Public Property CompanyTypeID() As Integer
		Get
			Return Me._CompanyTypeID
		End Get
		Set
			If ((Me._CompanyTypeID = value)  _
						= false) Then
				Me._CompanyTypeID = value
			End If
		End Set
	End Property
End Class

''' <summary>
''' Parent of products, and of companies through two separate keys. Companies follows
''' OverrideInboundCommissionTypeID and Companies1 follows OverrideOutboundCommissionTypeID, so one
''' Company can appear in either set, in both, or in neither.
''' </summary>
<Table(Name:="dbo.CommissionType")>  _
Public Class CommissionType
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Integer
	
	Private _Name As String
	
	Private _Deleted As System.Nullable(Of Boolean)
	
	Private _Products As EntitySet(Of Product)
	
	Private _Companies As EntitySet(Of Company)
	
	Private _Companies1 As EntitySet(Of Company)
	
	Public Sub New()
		MyBase.New
		' Each of the three sets gets its own callback pair, because each one writes a different
		' reference on the child.
		Me._Products = New EntitySet(Of Product)(AddressOf Me.attach_Products, AddressOf Me.detach_Products)
		Me._Companies = New EntitySet(Of Company)(AddressOf Me.attach_Companies, AddressOf Me.detach_Companies)
		Me._Companies1 = New EntitySet(Of Company)(AddressOf Me.attach_Companies1, AddressOf Me.detach_Companies1)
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
	
	<Association(Name:="CommissionType_Product", Storage:="_Products", ThisKey:="ID", OtherKey:="CommissionTypeID")>  _
	Public Property Products() As EntitySet(Of Product)
		Get
			Return Me._Products
		End Get
		Set
			Me._Products.Assign(value)
		End Set
	End Property
	
	<Association(Name:="CommissionType_Company", Storage:="_Companies", ThisKey:="ID", OtherKey:="OverrideInboundCommissionTypeID")>  _
	Public Property Companies() As EntitySet(Of Company)
		Get
			Return Me._Companies
		End Get
		Set
			Me._Companies.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Outbound counterpart of Companies. Its callbacks set CommissionType1 on the Company, not
	''' CommissionType.
	''' </summary>
	<Association(Name:="CommissionType_Company1", Storage:="_Companies1", ThisKey:="ID", OtherKey:="OverrideOutboundCommissionTypeID")>  _
	Public Property Companies1() As EntitySet(Of Company)
		Get
			Return Me._Companies1
		End Get
		Set
			Me._Companies1.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_Products(ByVal entity As Product)
		Me.SendPropertyChanging
		' The Product's CommissionType reference is set after listeners have been told this object
		' is changing.
		entity.CommissionType = Me
	End Sub
	
	Private Sub detach_Products(ByVal entity As Product)
		Me.SendPropertyChanging
		entity.CommissionType = Nothing
	End Sub
	
	Private Sub attach_Companies(ByVal entity As Company)
		Me.SendPropertyChanging
		' Companies follows the inbound override key, so its callbacks write the Company's
		' CommissionType reference.
		entity.CommissionType = Me
	End Sub
	
	Private Sub detach_Companies(ByVal entity As Company)
		Me.SendPropertyChanging
		entity.CommissionType = Nothing
	End Sub
	
	Private Sub attach_Companies1(ByVal entity As Company)
		Me.SendPropertyChanging
		' Companies1 follows the outbound override key, so its callbacks write CommissionType1,
		' keeping the two relations apart on the same Company.
		entity.CommissionType1 = Me
	End Sub
	
	Private Sub detach_Companies1(ByVal entity As Company)
		Me.SendPropertyChanging
		' Removing a Company from Companies1 clears only its outbound reference; any inbound link
		' through CommissionType is left as it was.
		entity.CommissionType1 = Nothing
	End Sub
End Class
