' Maps one row of the dbo.Users table to an object that LINQ to SQL can query, track and write
' back. Each column lives in a private field named by the mapping's Storage setting. Each column
' setter compares the new value with the stored one and, only when they differ, raises
' PropertyChanging, writes the field, then raises PropertyChanged with the property's name. A
' DataContext listens to these events to learn which entities belong in the next SubmitChanges.
' Two associations link the row to other tables: the Documents set, keyed by this row's handle,
' and the Group reference, kept in step with GroupID by the Group setter and the attach and detach
' callbacks.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

''' <summary>
''' Instances are change-tracked entities. The two notification interfaces let a DataContext
''' snapshot an entity only when its first PropertyChanging arrives, rather than copying every
''' entity it loads. No setter checks string widths such as VarChar(22). An over-long value is
''' accepted here and only meets the column limit when the row reaches the database at submit time.
''' </summary>
<Table(Name:="dbo.Users")>  _
Public Class User
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance serves every User and every property. PropertyChanging listeners
	''' therefore receive an empty property name and learn only that this entity is about to change,
	''' not which member. This saves an allocation on each setter call, including the ones made from
	''' the Documents callbacks.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Backing field for the identity key. Through the Storage setting, LINQ to SQL writes it
	''' directly when materializing rows and after an insert, so those writes raise no change
	''' events.
	''' </summary>
	Private _handle As Integer
	
	''' <summary>
	''' Holds the foreign key that the Group reference also describes. The Group setter writes this
	''' field directly so both stay in agreement.
	''' </summary>
	Private _GroupID As System.Nullable(Of Integer)
	
	Private _UserFlags As System.Nullable(Of Long)
	
	Private _UserID As String
	
	Private _UserName As String
	
	Private _Password As String
	
	Private _UserDIDNumber As System.Nullable(Of Long)
	
	Private _FCSModelName As String
	
	Private _NotifyType As System.Nullable(Of Integer)
	
	Private _STDIDNum As String
	
	Private _STGenFaxNum As String
	
	Private _STCallback As System.Nullable(Of Short)
	
	Private _STOperNum As String
	
	Private _STFromName As String
	
	Private _STFromPhone As String
	
	Private _STToFaxNum As String
	
	Private _STToContactNum As String
	
	Private _STToName As String
	
	Private _STToCompany As String
	
	Private _STToCityState As String
	
	Private _AutoPrintNetPrintID As String
	
	Private _DefaultPrinter As String
	
	Private _WebImageFormat As System.Nullable(Of Short)
	
	Private _LastUpgradedFolderID As System.Nullable(Of Short)
	
	Private _AutoSentPrinter As String
	
	Private _AutoPrintFlags As System.Nullable(Of Integer)
	
	Private _SubscriberID As System.Nullable(Of Long)
	
	Private _UserFlags2 As System.Nullable(Of Long)
	
	Private _HighestPriority As System.Nullable(Of Short)
	
	Private _DefaultPriority As System.Nullable(Of Short)
	
	Private _NewDocNotifyUser As String
	
	Private _RouteType As System.Nullable(Of Short)
	
	Private _RouteFmt As System.Nullable(Of Short)
	
	Private _AFPhone As String
	
	Private _SendNotify As System.Nullable(Of Integer)
	
	Private _ReceiveNotify As System.Nullable(Of Integer)
	
	Private _UpdateInterval As System.Nullable(Of Integer)
	
	Private _AutoDelete As System.Nullable(Of Integer)
	
	Private _DefaultViewScale As System.Nullable(Of Integer)
	
	Private _AutoOCRFlags As System.Nullable(Of Integer)
	
	Private _AutoOCRLayout As System.Nullable(Of Short)
	
	Private _AutoOCRFormat As System.Nullable(Of Short)
	
	Private _AutoOCRExt As String
	
	Private _AFUser As System.Nullable(Of Short)
	
	Private _RouteDeleteAfter As System.Nullable(Of Short)
	
	Private _ChangeTag As System.Nullable(Of Long)
	
	Private _RouteInfo As String
	
	Private _NWDSName As String
	
	Private _Folders As String
	
	Private _OtherPBID_0 As String
	
	Private _OtherPBID_1 As String
	
	Private _OtherPBID_2 As String
	
	Private _OtherPBID_3 As String
	
	Private _OtherPBPass_0 As String
	
	Private _OtherPBPass_1 As String
	
	Private _OtherPBPass_2 As String
	
	Private _OtherPBPass_3 As String
	
	Private _RPOStartPage As System.Nullable(Of Short)
	
	Private _RPOEndPage As System.Nullable(Of Short)
	
	Private _RPOFlags As System.Nullable(Of Short)
	
	Private _RPORes As System.Nullable(Of Short)
	
	Private _RPOSize As System.Nullable(Of Short)
	
	Private _RPOSource As System.Nullable(Of Short)
	
	Private _RPOOutputBin As System.Nullable(Of Short)
	
	Private _RPODuplex As System.Nullable(Of Short)
	
	Private _RPOSecurityCode As System.Nullable(Of Integer)
	
	Private _RPOCopies As System.Nullable(Of Short)
	
	Private _EmailRouteForm As System.Nullable(Of Short)
	
	''' <summary>
	''' Unlike the Nullable value fields, this is a reference to a Binary object, and Nothing here
	''' stands for a NULL column.
	''' </summary>
	Private _RPOAcctCode As System.Data.Linq.Binary
	
	Private _RPOPriority As System.Nullable(Of Short)
	
	Private _RPOOther As System.Nullable(Of Short)
	
	Private _DefaultBI1 As String
	
	Private _DefaultBI2 As String
	
	Private _SID As String
	
	Private _EmailAddr As String
	
	Private _SMSServiceID As String
	
	Private _MobileAddr As String
	
	Private _NotifyInfo As String
	
	Private _ObjectGuid As System.Nullable(Of System.Guid)
	
	Private _UsnCreated As System.Nullable(Of Long)
	
	Private _UsnUpdated As System.Nullable(Of Long)
	
	Private _SyncGuid As String
	
	Private _SyncSource As String
	
	Private _SyncUSN As System.Nullable(Of Long)
	
	''' <summary>
	''' The set is created once in the constructor and is never replaced. The Documents setter
	''' copies items into this existing object instead.
	''' </summary>
	Private _Documents As EntitySet(Of Document)
	
	''' <summary>
	''' EntityRef is a structure, so the reference state lives inline in this field. Its
	''' HasLoadedOrAssignedValue flag drives the checks in both GroupID and Group.
	''' </summary>
	Private _Group As EntityRef(Of Group)
	
	''' <summary>
	''' Wires the Documents set to attach_Documents and detach_Documents, so adding or removing a
	''' Document through the set also sets or clears that Document's User. The Group reference
	''' starts empty, which is what lets GroupID be set directly on a fresh object.
	''' </summary>
	Public Sub New()
		MyBase.New
		' AddressOf binds both callbacks to this instance, so each Document added or removed is
		' linked to or unlinked from this particular user.
		Me._Documents = New EntitySet(Of Document)(AddressOf Me.attach_Documents, AddressOf Me.detach_Documents)
		' A default EntityRef has Entity equal to Nothing and HasLoadedOrAssignedValue False,
		' until the Group setter runs or a DataContext supplies a loader.
		Me._Group = New EntityRef(Of Group)
	End Sub
	
	''' <summary>
	''' IDENTITY with IsDbGenerated means the database picks the number, and AutoSync.OnInsert makes
	''' LINQ to SQL read it back into _handle right after the INSERT. Until SubmitChanges, a new
	''' User reads 0 here, the default for Integer, and Documents associated by handle have no real
	''' key to match yet.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_handle", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property handle() As Integer
		Get
			Return Me._handle
		End Get
		Set
			' Plain Integer equality is used because this field is not nullable. Assigning the
			' same number, for example 42 over 42, raises no events.
			If ((Me._handle = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._handle = value
				Me.SendPropertyChanged("handle")
			End If
		End Set
	End Property
	
	''' <summary>
	''' This key and the Group reference describe the same link, so the two must agree.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GroupID", DbType:="Int")>  _
	Public Property GroupID() As System.Nullable(Of Integer)
		Get
			Return Me._GroupID
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal but Nothing and 0 as different.
			' Clearing an unset GroupID is therefore a no-op, while setting it to 0 raises both
			' events.
			If (Me._GroupID.Equals(value) = false) Then
				' Once the Group reference has been loaded or assigned, changing only the key
				' would leave the reference pointing at a different group. The exception forces
				' callers to change the link through the Group property, which updates both sides.
				If (Me._Group.HasLoadedOrAssignedValue = true) Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				' Past the check, the usual sequence runs, and only a GroupID notification is
				' raised, none for Group.
				Me.SendPropertyChanging
				Me._GroupID = value
				Me.SendPropertyChanged("GroupID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' BigInt maps to a nullable Long. Any bitwise use of this value is up to callers, since the
	''' setter compares only whole values: changing 5 to 7 raises one pair of events.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserFlags", DbType:="BigInt")>  _
	Public Property UserFlags() As System.Nullable(Of Long)
		Get
			Return Me._UserFlags
		End Get
		Set
			If (Me._UserFlags.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._UserFlags = value
				Me.SendPropertyChanged("UserFlags")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Shares its VarChar(22) width with NewDocNotifyUser, SMSServiceID and the four OtherPBID
	''' columns. String.Equals with two arguments handles Nothing on either side and compares
	''' ordinally. Changing only letter case, say "abc" to "ABC", therefore counts as a change and
	''' is written back.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserID", DbType:="VarChar(22)")>  _
	Public Property UserID() As String
		Get
			Return Me._UserID
		End Get
		Set
			If (String.Equals(Me._UserID, value) = false) Then
				Me.SendPropertyChanging
				Me._UserID = value
				Me.SendPropertyChanged("UserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserName", DbType:="VarChar(29)")>  _
	Public Property UserName() As String
		Get
			Return Me._UserName
		End Get
		Set
			If (String.Equals(Me._UserName, value) = false) Then
				Me.SendPropertyChanging
				Me._UserName = value
				Me.SendPropertyChanged("UserName")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The setter neither transforms nor checks the text. Its VarChar(34) width matches the four
	''' OtherPBPass columns.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Password", DbType:="VarChar(34)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserDIDNumber", DbType:="BigInt")>  _
	Public Property UserDIDNumber() As System.Nullable(Of Long)
		Get
			Return Me._UserDIDNumber
		End Get
		Set
			If (Me._UserDIDNumber.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._UserDIDNumber = value
				Me.SendPropertyChanged("UserDIDNumber")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FCSModelName", DbType:="VarChar(14)")>  _
	Public Property FCSModelName() As String
		Get
			Return Me._FCSModelName
		End Get
		Set
			If (String.Equals(Me._FCSModelName, value) = false) Then
				Me.SendPropertyChanging
				Me._FCSModelName = value
				Me.SendPropertyChanged("FCSModelName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NotifyType", DbType:="Int")>  _
	Public Property NotifyType() As System.Nullable(Of Integer)
		Get
			Return Me._NotifyType
		End Get
		Set
			If (Me._NotifyType.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._NotifyType = value
				Me.SendPropertyChanged("NotifyType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_STDIDNum", DbType:="VarChar(32)")>  _
	Public Property STDIDNum() As String
		Get
			Return Me._STDIDNum
		End Get
		Set
			If (String.Equals(Me._STDIDNum, value) = false) Then
				Me.SendPropertyChanging
				Me._STDIDNum = value
				Me.SendPropertyChanged("STDIDNum")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_STGenFaxNum", DbType:="VarChar(32)")>  _
	Public Property STGenFaxNum() As String
		Get
			Return Me._STGenFaxNum
		End Get
		Set
			If (String.Equals(Me._STGenFaxNum, value) = false) Then
				Me.SendPropertyChanging
				Me._STGenFaxNum = value
				Me.SendPropertyChanged("STGenFaxNum")
			End If
		End Set
	End Property
	
	''' <summary>
	''' SmallInt maps to Short, whose range of -32768 to 32767 equals the column's, so any value
	''' this property accepts fits the column.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_STCallback", DbType:="SmallInt")>  _
	Public Property STCallback() As System.Nullable(Of Short)
		Get
			Return Me._STCallback
		End Get
		Set
			If (Me._STCallback.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._STCallback = value
				Me.SendPropertyChanged("STCallback")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_STOperNum", DbType:="VarChar(32)")>  _
	Public Property STOperNum() As String
		Get
			Return Me._STOperNum
		End Get
		Set
			If (String.Equals(Me._STOperNum, value) = false) Then
				Me.SendPropertyChanging
				Me._STOperNum = value
				Me.SendPropertyChanged("STOperNum")
			End If
		End Set
	End Property
	
	''' <summary>
	''' This column and STToName, STToCompany and STToCityState are 60 characters wide. The other
	''' text columns whose names start with ST are 32.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_STFromName", DbType:="VarChar(60)")>  _
	Public Property STFromName() As String
		Get
			Return Me._STFromName
		End Get
		Set
			If (String.Equals(Me._STFromName, value) = false) Then
				Me.SendPropertyChanging
				Me._STFromName = value
				Me.SendPropertyChanged("STFromName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_STFromPhone", DbType:="VarChar(32)")>  _
	Public Property STFromPhone() As String
		Get
			Return Me._STFromPhone
		End Get
		Set
			If (String.Equals(Me._STFromPhone, value) = false) Then
				Me.SendPropertyChanging
				Me._STFromPhone = value
				Me.SendPropertyChanged("STFromPhone")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_STToFaxNum", DbType:="VarChar(32)")>  _
	Public Property STToFaxNum() As String
		Get
			Return Me._STToFaxNum
		End Get
		Set
			If (String.Equals(Me._STToFaxNum, value) = false) Then
				Me.SendPropertyChanging
				Me._STToFaxNum = value
				Me.SendPropertyChanged("STToFaxNum")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_STToContactNum", DbType:="VarChar(32)")>  _
	Public Property STToContactNum() As String
		Get
			Return Me._STToContactNum
		End Get
		Set
			If (String.Equals(Me._STToContactNum, value) = false) Then
				Me.SendPropertyChanging
				Me._STToContactNum = value
				Me.SendPropertyChanged("STToContactNum")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_STToName", DbType:="VarChar(60)")>  _
	Public Property STToName() As String
		Get
			Return Me._STToName
		End Get
		Set
			If (String.Equals(Me._STToName, value) = false) Then
				Me.SendPropertyChanging
				Me._STToName = value
				Me.SendPropertyChanged("STToName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_STToCompany", DbType:="VarChar(60)")>  _
	Public Property STToCompany() As String
		Get
			Return Me._STToCompany
		End Get
		Set
			If (String.Equals(Me._STToCompany, value) = false) Then
				Me.SendPropertyChanging
				Me._STToCompany = value
				Me.SendPropertyChanged("STToCompany")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_STToCityState", DbType:="VarChar(60)")>  _
	Public Property STToCityState() As String
		Get
			Return Me._STToCityState
		End Get
		Set
			If (String.Equals(Me._STToCityState, value) = false) Then
				Me.SendPropertyChanging
				Me._STToCityState = value
				Me.SendPropertyChanged("STToCityState")
			End If
		End Set
	End Property
	
	''' <summary>
	''' AutoPrintNetPrintID, DefaultPrinter and AutoSentPrinter are all VarChar(10). A longer name
	''' is kept in memory here and only meets the limit at the database.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AutoPrintNetPrintID", DbType:="VarChar(10)")>  _
	Public Property AutoPrintNetPrintID() As String
		Get
			Return Me._AutoPrintNetPrintID
		End Get
		Set
			If (String.Equals(Me._AutoPrintNetPrintID, value) = false) Then
				Me.SendPropertyChanging
				Me._AutoPrintNetPrintID = value
				Me.SendPropertyChanged("AutoPrintNetPrintID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultPrinter", DbType:="VarChar(10)")>  _
	Public Property DefaultPrinter() As String
		Get
			Return Me._DefaultPrinter
		End Get
		Set
			If (String.Equals(Me._DefaultPrinter, value) = false) Then
				Me.SendPropertyChanging
				Me._DefaultPrinter = value
				Me.SendPropertyChanged("DefaultPrinter")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WebImageFormat", DbType:="SmallInt")>  _
	Public Property WebImageFormat() As System.Nullable(Of Short)
		Get
			Return Me._WebImageFormat
		End Get
		Set
			If (Me._WebImageFormat.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._WebImageFormat = value
				Me.SendPropertyChanged("WebImageFormat")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastUpgradedFolderID", DbType:="SmallInt")>  _
	Public Property LastUpgradedFolderID() As System.Nullable(Of Short)
		Get
			Return Me._LastUpgradedFolderID
		End Get
		Set
			If (Me._LastUpgradedFolderID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._LastUpgradedFolderID = value
				Me.SendPropertyChanged("LastUpgradedFolderID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AutoSentPrinter", DbType:="VarChar(10)")>  _
	Public Property AutoSentPrinter() As String
		Get
			Return Me._AutoSentPrinter
		End Get
		Set
			If (String.Equals(Me._AutoSentPrinter, value) = false) Then
				Me.SendPropertyChanging
				Me._AutoSentPrinter = value
				Me.SendPropertyChanged("AutoSentPrinter")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AutoPrintFlags", DbType:="Int")>  _
	Public Property AutoPrintFlags() As System.Nullable(Of Integer)
		Get
			Return Me._AutoPrintFlags
		End Get
		Set
			If (Me._AutoPrintFlags.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._AutoPrintFlags = value
				Me.SendPropertyChanged("AutoPrintFlags")
			End If
		End Set
	End Property
	
	''' <summary>
	''' SubscriberID, UserDIDNumber, ChangeTag and the USN columns all use BigInt mapped to a
	''' nullable Long, so values beyond Integer's range fit.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubscriberID", DbType:="BigInt")>  _
	Public Property SubscriberID() As System.Nullable(Of Long)
		Get
			Return Me._SubscriberID
		End Get
		Set
			If (Me._SubscriberID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._SubscriberID = value
				Me.SendPropertyChanged("SubscriberID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserFlags2", DbType:="BigInt")>  _
	Public Property UserFlags2() As System.Nullable(Of Long)
		Get
			Return Me._UserFlags2
		End Get
		Set
			If (Me._UserFlags2.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._UserFlags2 = value
				Me.SendPropertyChanged("UserFlags2")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HighestPriority", DbType:="SmallInt")>  _
	Public Property HighestPriority() As System.Nullable(Of Short)
		Get
			Return Me._HighestPriority
		End Get
		Set
			If (Me._HighestPriority.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._HighestPriority = value
				Me.SendPropertyChanged("HighestPriority")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultPriority", DbType:="SmallInt")>  _
	Public Property DefaultPriority() As System.Nullable(Of Short)
		Get
			Return Me._DefaultPriority
		End Get
		Set
			If (Me._DefaultPriority.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._DefaultPriority = value
				Me.SendPropertyChanged("DefaultPriority")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NewDocNotifyUser", DbType:="VarChar(22)")>  _
	Public Property NewDocNotifyUser() As String
		Get
			Return Me._NewDocNotifyUser
		End Get
		Set
			If (String.Equals(Me._NewDocNotifyUser, value) = false) Then
				Me.SendPropertyChanging
				Me._NewDocNotifyUser = value
				Me.SendPropertyChanged("NewDocNotifyUser")
			End If
		End Set
	End Property
	
	''' <summary>
	''' RouteType, RouteFmt and RouteDeleteAfter are SmallInt, while RouteInfo is text of up to 100
	''' characters.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RouteType", DbType:="SmallInt")>  _
	Public Property RouteType() As System.Nullable(Of Short)
		Get
			Return Me._RouteType
		End Get
		Set
			If (Me._RouteType.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RouteType = value
				Me.SendPropertyChanged("RouteType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RouteFmt", DbType:="SmallInt")>  _
	Public Property RouteFmt() As System.Nullable(Of Short)
		Get
			Return Me._RouteFmt
		End Get
		Set
			If (Me._RouteFmt.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RouteFmt = value
				Me.SendPropertyChanged("RouteFmt")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AFPhone", DbType:="VarChar(32)")>  _
	Public Property AFPhone() As String
		Get
			Return Me._AFPhone
		End Get
		Set
			If (String.Equals(Me._AFPhone, value) = false) Then
				Me.SendPropertyChanging
				Me._AFPhone = value
				Me.SendPropertyChanged("AFPhone")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SendNotify", DbType:="Int")>  _
	Public Property SendNotify() As System.Nullable(Of Integer)
		Get
			Return Me._SendNotify
		End Get
		Set
			If (Me._SendNotify.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._SendNotify = value
				Me.SendPropertyChanged("SendNotify")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReceiveNotify", DbType:="Int")>  _
	Public Property ReceiveNotify() As System.Nullable(Of Integer)
		Get
			Return Me._ReceiveNotify
		End Get
		Set
			If (Me._ReceiveNotify.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._ReceiveNotify = value
				Me.SendPropertyChanged("ReceiveNotify")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateInterval", DbType:="Int")>  _
	Public Property UpdateInterval() As System.Nullable(Of Integer)
		Get
			Return Me._UpdateInterval
		End Get
		Set
			If (Me._UpdateInterval.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._UpdateInterval = value
				Me.SendPropertyChanged("UpdateInterval")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AutoDelete", DbType:="Int")>  _
	Public Property AutoDelete() As System.Nullable(Of Integer)
		Get
			Return Me._AutoDelete
		End Get
		Set
			If (Me._AutoDelete.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._AutoDelete = value
				Me.SendPropertyChanged("AutoDelete")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultViewScale", DbType:="Int")>  _
	Public Property DefaultViewScale() As System.Nullable(Of Integer)
		Get
			Return Me._DefaultViewScale
		End Get
		Set
			If (Me._DefaultViewScale.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._DefaultViewScale = value
				Me.SendPropertyChanged("DefaultViewScale")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AutoOCRFlags", DbType:="Int")>  _
	Public Property AutoOCRFlags() As System.Nullable(Of Integer)
		Get
			Return Me._AutoOCRFlags
		End Get
		Set
			If (Me._AutoOCRFlags.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._AutoOCRFlags = value
				Me.SendPropertyChanged("AutoOCRFlags")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AutoOCRLayout", DbType:="SmallInt")>  _
	Public Property AutoOCRLayout() As System.Nullable(Of Short)
		Get
			Return Me._AutoOCRLayout
		End Get
		Set
			If (Me._AutoOCRLayout.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._AutoOCRLayout = value
				Me.SendPropertyChanged("AutoOCRLayout")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AutoOCRFormat", DbType:="SmallInt")>  _
	Public Property AutoOCRFormat() As System.Nullable(Of Short)
		Get
			Return Me._AutoOCRFormat
		End Get
		Set
			If (Me._AutoOCRFormat.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._AutoOCRFormat = value
				Me.SendPropertyChanged("AutoOCRFormat")
			End If
		End Set
	End Property
	
	''' <summary>
	''' VarChar(4) allows at most four characters, so a longer extension is not caught by this
	''' setter.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AutoOCRExt", DbType:="VarChar(4)")>  _
	Public Property AutoOCRExt() As String
		Get
			Return Me._AutoOCRExt
		End Get
		Set
			If (String.Equals(Me._AutoOCRExt, value) = false) Then
				Me.SendPropertyChanging
				Me._AutoOCRExt = value
				Me.SendPropertyChanged("AutoOCRExt")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AFUser", DbType:="SmallInt")>  _
	Public Property AFUser() As System.Nullable(Of Short)
		Get
			Return Me._AFUser
		End Get
		Set
			If (Me._AFUser.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._AFUser = value
				Me.SendPropertyChanged("AFUser")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RouteDeleteAfter", DbType:="SmallInt")>  _
	Public Property RouteDeleteAfter() As System.Nullable(Of Short)
		Get
			Return Me._RouteDeleteAfter
		End Get
		Set
			If (Me._RouteDeleteAfter.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RouteDeleteAfter = value
				Me.SendPropertyChanged("RouteDeleteAfter")
			End If
		End Set
	End Property
	
	''' <summary>
	''' ChangeTag is an ordinary column and is not marked IsVersion. Under the default UpdateCheck,
	''' LINQ to SQL instead detects concurrent edits by comparing the original values of the mapped
	''' columns, except RPOAcctCode.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChangeTag", DbType:="BigInt")>  _
	Public Property ChangeTag() As System.Nullable(Of Long)
		Get
			Return Me._ChangeTag
		End Get
		Set
			If (Me._ChangeTag.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._ChangeTag = value
				Me.SendPropertyChanged("ChangeTag")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RouteInfo", DbType:="VarChar(100)")>  _
	Public Property RouteInfo() As String
		Get
			Return Me._RouteInfo
		End Get
		Set
			If (String.Equals(Me._RouteInfo, value) = false) Then
				Me.SendPropertyChanging
				Me._RouteInfo = value
				Me.SendPropertyChanged("RouteInfo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NWDSName", DbType:="VarChar(80)")>  _
	Public Property NWDSName() As String
		Get
			Return Me._NWDSName
		End Get
		Set
			If (String.Equals(Me._NWDSName, value) = false) Then
				Me.SendPropertyChanging
				Me._NWDSName = value
				Me.SendPropertyChanged("NWDSName")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Holds up to 256 characters as one string, and this class does not parse any structure inside
	''' it.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Folders", DbType:="VarChar(256)")>  _
	Public Property Folders() As String
		Get
			Return Me._Folders
		End Get
		Set
			If (String.Equals(Me._Folders, value) = false) Then
				Me.SendPropertyChanging
				Me._Folders = value
				Me.SendPropertyChanged("Folders")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The four OtherPBID columns and the four OtherPBPass columns are separate properties rather
	''' than an array. Code that walks slots 0 to 3 has to name each property.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherPBID_0", DbType:="VarChar(22)")>  _
	Public Property OtherPBID_0() As String
		Get
			Return Me._OtherPBID_0
		End Get
		Set
			If (String.Equals(Me._OtherPBID_0, value) = false) Then
				Me.SendPropertyChanging
				Me._OtherPBID_0 = value
				Me.SendPropertyChanged("OtherPBID_0")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherPBID_1", DbType:="VarChar(22)")>  _
	Public Property OtherPBID_1() As String
		Get
			Return Me._OtherPBID_1
		End Get
		Set
			If (String.Equals(Me._OtherPBID_1, value) = false) Then
				Me.SendPropertyChanging
				Me._OtherPBID_1 = value
				Me.SendPropertyChanged("OtherPBID_1")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherPBID_2", DbType:="VarChar(22)")>  _
	Public Property OtherPBID_2() As String
		Get
			Return Me._OtherPBID_2
		End Get
		Set
			If (String.Equals(Me._OtherPBID_2, value) = false) Then
				Me.SendPropertyChanging
				Me._OtherPBID_2 = value
				Me.SendPropertyChanged("OtherPBID_2")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherPBID_3", DbType:="VarChar(22)")>  _
	Public Property OtherPBID_3() As String
		Get
			Return Me._OtherPBID_3
		End Get
		Set
			If (String.Equals(Me._OtherPBID_3, value) = false) Then
				Me.SendPropertyChanging
				Me._OtherPBID_3 = value
				Me.SendPropertyChanged("OtherPBID_3")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherPBPass_0", DbType:="VarChar(34)")>  _
	Public Property OtherPBPass_0() As String
		Get
			Return Me._OtherPBPass_0
		End Get
		Set
			If (String.Equals(Me._OtherPBPass_0, value) = false) Then
				Me.SendPropertyChanging
				Me._OtherPBPass_0 = value
				Me.SendPropertyChanged("OtherPBPass_0")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherPBPass_1", DbType:="VarChar(34)")>  _
	Public Property OtherPBPass_1() As String
		Get
			Return Me._OtherPBPass_1
		End Get
		Set
			If (String.Equals(Me._OtherPBPass_1, value) = false) Then
				Me.SendPropertyChanging
				Me._OtherPBPass_1 = value
				Me.SendPropertyChanged("OtherPBPass_1")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherPBPass_2", DbType:="VarChar(34)")>  _
	Public Property OtherPBPass_2() As String
		Get
			Return Me._OtherPBPass_2
		End Get
		Set
			If (String.Equals(Me._OtherPBPass_2, value) = false) Then
				Me.SendPropertyChanging
				Me._OtherPBPass_2 = value
				Me.SendPropertyChanged("OtherPBPass_2")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherPBPass_3", DbType:="VarChar(34)")>  _
	Public Property OtherPBPass_3() As String
		Get
			Return Me._OtherPBPass_3
		End Get
		Set
			If (String.Equals(Me._OtherPBPass_3, value) = false) Then
				Me.SendPropertyChanging
				Me._OtherPBPass_3 = value
				Me.SendPropertyChanged("OtherPBPass_3")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The columns whose names start with RPO are SmallInt, except RPOSecurityCode, which is Int,
	''' and RPOAcctCode, which is Binary(8).
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RPOStartPage", DbType:="SmallInt")>  _
	Public Property RPOStartPage() As System.Nullable(Of Short)
		Get
			Return Me._RPOStartPage
		End Get
		Set
			If (Me._RPOStartPage.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RPOStartPage = value
				Me.SendPropertyChanged("RPOStartPage")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RPOEndPage", DbType:="SmallInt")>  _
	Public Property RPOEndPage() As System.Nullable(Of Short)
		Get
			Return Me._RPOEndPage
		End Get
		Set
			If (Me._RPOEndPage.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RPOEndPage = value
				Me.SendPropertyChanged("RPOEndPage")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RPOFlags", DbType:="SmallInt")>  _
	Public Property RPOFlags() As System.Nullable(Of Short)
		Get
			Return Me._RPOFlags
		End Get
		Set
			If (Me._RPOFlags.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RPOFlags = value
				Me.SendPropertyChanged("RPOFlags")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RPORes", DbType:="SmallInt")>  _
	Public Property RPORes() As System.Nullable(Of Short)
		Get
			Return Me._RPORes
		End Get
		Set
			If (Me._RPORes.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RPORes = value
				Me.SendPropertyChanged("RPORes")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RPOSize", DbType:="SmallInt")>  _
	Public Property RPOSize() As System.Nullable(Of Short)
		Get
			Return Me._RPOSize
		End Get
		Set
			If (Me._RPOSize.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RPOSize = value
				Me.SendPropertyChanged("RPOSize")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RPOSource", DbType:="SmallInt")>  _
	Public Property RPOSource() As System.Nullable(Of Short)
		Get
			Return Me._RPOSource
		End Get
		Set
			If (Me._RPOSource.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RPOSource = value
				Me.SendPropertyChanged("RPOSource")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RPOOutputBin", DbType:="SmallInt")>  _
	Public Property RPOOutputBin() As System.Nullable(Of Short)
		Get
			Return Me._RPOOutputBin
		End Get
		Set
			If (Me._RPOOutputBin.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RPOOutputBin = value
				Me.SendPropertyChanged("RPOOutputBin")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RPODuplex", DbType:="SmallInt")>  _
	Public Property RPODuplex() As System.Nullable(Of Short)
		Get
			Return Me._RPODuplex
		End Get
		Set
			If (Me._RPODuplex.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RPODuplex = value
				Me.SendPropertyChanged("RPODuplex")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RPOSecurityCode", DbType:="Int")>  _
	Public Property RPOSecurityCode() As System.Nullable(Of Integer)
		Get
			Return Me._RPOSecurityCode
		End Get
		Set
			If (Me._RPOSecurityCode.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RPOSecurityCode = value
				Me.SendPropertyChanged("RPOSecurityCode")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RPOCopies", DbType:="SmallInt")>  _
	Public Property RPOCopies() As System.Nullable(Of Short)
		Get
			Return Me._RPOCopies
		End Get
		Set
			If (Me._RPOCopies.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RPOCopies = value
				Me.SendPropertyChanged("RPOCopies")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EmailRouteForm", DbType:="SmallInt")>  _
	Public Property EmailRouteForm() As System.Nullable(Of Short)
		Get
			Return Me._EmailRouteForm
		End Get
		Set
			If (Me._EmailRouteForm.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._EmailRouteForm = value
				Me.SendPropertyChanged("EmailRouteForm")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Binary(8) is a fixed eight-byte column. UpdateCheck.Never leaves it out of the optimistic
	''' concurrency comparison, so a concurrent change to this column alone does not cause an update
	''' conflict.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RPOAcctCode", DbType:="Binary(8)", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property RPOAcctCode() As System.Data.Linq.Binary
		Get
			Return Me._RPOAcctCode
		End Get
		Set
			' Object.Equals returns True when both sides are Nothing and False when only one is;
			' otherwise it defers to Binary's own Equals, which compares the bytes. A fresh Binary
			' holding the same eight bytes therefore raises no events.
			If (Object.Equals(Me._RPOAcctCode, value) = false) Then
				Me.SendPropertyChanging
				Me._RPOAcctCode = value
				Me.SendPropertyChanged("RPOAcctCode")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RPOPriority", DbType:="SmallInt")>  _
	Public Property RPOPriority() As System.Nullable(Of Short)
		Get
			Return Me._RPOPriority
		End Get
		Set
			If (Me._RPOPriority.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RPOPriority = value
				Me.SendPropertyChanged("RPOPriority")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RPOOther", DbType:="SmallInt")>  _
	Public Property RPOOther() As System.Nullable(Of Short)
		Get
			Return Me._RPOOther
		End Get
		Set
			If (Me._RPOOther.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RPOOther = value
				Me.SendPropertyChanged("RPOOther")
			End If
		End Set
	End Property
	
	''' <summary>
	''' DefaultBI1 and DefaultBI2 are twin VarChar(16) columns with identical setters.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultBI1", DbType:="VarChar(16)")>  _
	Public Property DefaultBI1() As String
		Get
			Return Me._DefaultBI1
		End Get
		Set
			If (String.Equals(Me._DefaultBI1, value) = false) Then
				Me.SendPropertyChanging
				Me._DefaultBI1 = value
				Me.SendPropertyChanged("DefaultBI1")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultBI2", DbType:="VarChar(16)")>  _
	Public Property DefaultBI2() As String
		Get
			Return Me._DefaultBI2
		End Get
		Set
			If (String.Equals(Me._DefaultBI2, value) = false) Then
				Me.SendPropertyChanging
				Me._DefaultBI2 = value
				Me.SendPropertyChanged("DefaultBI2")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SID", DbType:="VarChar(88)")>  _
	Public Property SID() As String
		Get
			Return Me._SID
		End Get
		Set
			If (String.Equals(Me._SID, value) = false) Then
				Me.SendPropertyChanging
				Me._SID = value
				Me.SendPropertyChanged("SID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' EmailAddr and Folders are the widest text columns, at 256 characters each.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EmailAddr", DbType:="VarChar(256)")>  _
	Public Property EmailAddr() As String
		Get
			Return Me._EmailAddr
		End Get
		Set
			If (String.Equals(Me._EmailAddr, value) = false) Then
				Me.SendPropertyChanging
				Me._EmailAddr = value
				Me.SendPropertyChanged("EmailAddr")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SMSServiceID", DbType:="VarChar(22)")>  _
	Public Property SMSServiceID() As String
		Get
			Return Me._SMSServiceID
		End Get
		Set
			If (String.Equals(Me._SMSServiceID, value) = false) Then
				Me.SendPropertyChanging
				Me._SMSServiceID = value
				Me.SendPropertyChanged("SMSServiceID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MobileAddr", DbType:="VarChar(32)")>  _
	Public Property MobileAddr() As String
		Get
			Return Me._MobileAddr
		End Get
		Set
			If (String.Equals(Me._MobileAddr, value) = false) Then
				Me.SendPropertyChanging
				Me._MobileAddr = value
				Me.SendPropertyChanged("MobileAddr")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NotifyInfo", DbType:="VarChar(100)")>  _
	Public Property NotifyInfo() As String
		Get
			Return Me._NotifyInfo
		End Get
		Set
			If (String.Equals(Me._NotifyInfo, value) = false) Then
				Me.SendPropertyChanging
				Me._NotifyInfo = value
				Me.SendPropertyChanged("NotifyInfo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Compared by Guid value, unlike SyncGuid, which is text compared ordinally, so two spellings
	''' of the same identifier differing only in case count as a change there.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ObjectGuid", DbType:="UniqueIdentifier")>  _
	Public Property ObjectGuid() As System.Nullable(Of System.Guid)
		Get
			Return Me._ObjectGuid
		End Get
		Set
			If (Me._ObjectGuid.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._ObjectGuid = value
				Me.SendPropertyChanged("ObjectGuid")
			End If
		End Set
	End Property
	
	''' <summary>
	''' No code in this class increments UsnCreated, UsnUpdated or SyncUSN; each changes only when a
	''' caller or a database load sets it.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UsnCreated", DbType:="BigInt")>  _
	Public Property UsnCreated() As System.Nullable(Of Long)
		Get
			Return Me._UsnCreated
		End Get
		Set
			If (Me._UsnCreated.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._UsnCreated = value
				Me.SendPropertyChanged("UsnCreated")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UsnUpdated", DbType:="BigInt")>  _
	Public Property UsnUpdated() As System.Nullable(Of Long)
		Get
			Return Me._UsnUpdated
		End Get
		Set
			If (Me._UsnUpdated.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._UsnUpdated = value
				Me.SendPropertyChanged("UsnUpdated")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SyncGuid", DbType:="VarChar(128)")>  _
	Public Property SyncGuid() As String
		Get
			Return Me._SyncGuid
		End Get
		Set
			If (String.Equals(Me._SyncGuid, value) = false) Then
				Me.SendPropertyChanging
				Me._SyncGuid = value
				Me.SendPropertyChanged("SyncGuid")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SyncSource", DbType:="VarChar(32)")>  _
	Public Property SyncSource() As String
		Get
			Return Me._SyncSource
		End Get
		Set
			If (String.Equals(Me._SyncSource, value) = false) Then
				Me.SendPropertyChanging
				Me._SyncSource = value
				Me.SendPropertyChanged("SyncSource")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SyncUSN", DbType:="BigInt")>  _
	Public Property SyncUSN() As System.Nullable(Of Long)
		Get
			Return Me._SyncUSN
		End Get
		Set
			If (Me._SyncUSN.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._SyncUSN = value
				Me.SendPropertyChanged("SyncUSN")
			End If
		End Set
	End Property
	
	''' <summary>
	''' One-to-many link: the set holds the Document rows whose OwnerID equals this row's handle,
	''' under the association name User_Document.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="User_Document", Storage:="_Documents", ThisKey:="handle", OtherKey:="OwnerID")>  _
	Public Property Documents() As EntitySet(Of Document)
		Get
			Return Me._Documents
		End Get
		Set
			' Assign does not swap the set object; it makes the existing set take on the items of
			' value, so the attach and detach callbacks stay wired.
			Me._Documents.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Many-to-one link from this row's GroupID to Group.handle. IsForeignKey marks this side as
	''' the one holding the key, which is why the setter writes _GroupID.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Group_User", Storage:="_Group", ThisKey:="GroupID", OtherKey:="handle", IsForeignKey:=true)>  _
	Public Property [Group]() As Group
		Get
			' For an object that came from a DataContext, reading Entity may load the group on
			' demand. Afterwards HasLoadedOrAssignedValue is True, and GroupID can no longer be
			' set directly.
			Return Me._Group.Entity
		End Get
		Set
			Dim previousValue As Group = Me._Group.Entity
			' The second condition lets the first assignment through even when the value matches,
			' for example Nothing over an unloaded reference. The reference then counts as
			' assigned, and the events fire.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._Group.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing) _
							= false) Then
					' The entity is cleared before this user is removed from the old group's
					' Users. If that removal leads back into this setter, previousValue and value
					' are both Nothing and the reference already counts as assigned, so the nested
					' call ends without recursing.
					Me._Group.Entity = Nothing
					previousValue.Users.Remove(Me)
				End If
				' The new entity is set before Users.Add for the same reason: a nested call into
				' this setter with the same group finds no change and returns.
				Me._Group.Entity = value
				If ((value Is Nothing) _
							= false) Then
					value.Users.Add(Me)
					' Written to the field rather than through GroupID, whose setter would throw
					' now that the reference is assigned. Example: moving a user from a group with
					' handle 3 to one with handle 7 leaves _GroupID at 7, with one Changing event
					' and one Changed event for Group; no Changed event is raised for GroupID.
					Me._GroupID = value.handle
				Else
					' Clearing the group also clears the key, so the row is saved with a NULL
					' GroupID.
					Me._GroupID = Nothing
				End If
				Me.SendPropertyChanged("Group")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	''' <summary>
	''' Handlers of this event run after the field holds the new value, so bindings that reread the
	''' property see the updated data.
	''' </summary>
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Each setter calls this before the field changes, so listeners, including a DataContext, can
	''' capture the old state; a setter that skipped it could leave a change untracked. The test on
	''' the hidden PropertyChangingEvent field skips raising when nobody has subscribed.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing) _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Unlike the changing event, each call allocates fresh arguments carrying the property name,
	''' such as "Group" from the Group setter.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing) _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	''' <summary>
	''' Runs when a Document is added to Documents. PropertyChanging is raised first so that
	''' tracking treats this user as changing, and then the Document's User is pointed at this
	''' instance.
	''' </summary>
	Private Sub attach_Documents(ByVal entity As Document)
		Me.SendPropertyChanging
		entity.User = Me
	End Sub
	
	''' <summary>
	''' Runs when a Document is removed from Documents. It raises PropertyChanging for this user,
	''' then clears that Document's User reference.
	''' </summary>
	Private Sub detach_Documents(ByVal entity As Document)
		Me.SendPropertyChanging
		entity.User = Nothing
	End Sub
End Class
