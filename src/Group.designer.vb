Option Strict On
Option Explicit On


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Groups")> _
Partial Public Class Group
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As  _
        System.ComponentModel.PropertyChangingEventArgs = _
        New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _handle As Integer

    Private _Flags As System.Nullable(Of Long)

    Private _GroupID As String

    Private _Admin As String

    Private _AltAdmin As String

    Private _GroupFCS As String

    Private _NotifyType As System.Nullable(Of Integer)

    Private _RecvDocAge As System.Nullable(Of Integer)

    Private _SentDocAge As System.Nullable(Of Integer)

    Private _DelDocAge As System.Nullable(Of Integer)

    Private _GroupRoutingCode As System.Nullable(Of Long)

    Private _SFDType As System.Nullable(Of Integer)

    Private _SFDFlags As System.Nullable(Of Integer)

    Private _ChangeTag As System.Nullable(Of Long)

    Private _MaxConcurrentPages As System.Nullable(Of Integer)

    Private _MaxConcurrentDocs As System.Nullable(Of Integer)

    Private _ConcurrentDelayTime As System.Nullable(Of Date)

    Private _ConcurrentStartTime As System.Nullable(Of Date)

    Private _ConcurrentEndTime As System.Nullable(Of Date)

    Private _NewDocAge As System.Nullable(Of Integer)

    Private _FailedDocAge As System.Nullable(Of Integer)

    Private _INCSentDocAge As System.Nullable(Of Integer)

    Private _FCSDlgCtrl1 As System.Nullable(Of Long)

    Private _FCSDlgCtrl2 As System.Nullable(Of Long)

    Private _HotLinkDocAge As System.Nullable(Of Integer)

    Private _ObjectGuid As System.Nullable(Of Guid)

    Private _UsnCreated As System.Nullable(Of Long)

    Private _UsnUpdated As System.Nullable(Of Long)

    Private _Users As System.Data.Linq.EntitySet(Of User)

#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
    Partial Private Sub OnhandleChanging(value As Integer)
    End Sub
    Partial Private Sub OnhandleChanged()
    End Sub
    Partial Private Sub OnFlagsChanging(value As System.Nullable(Of Long))
    End Sub
    Partial Private Sub OnFlagsChanged()
    End Sub
    Partial Private Sub OnGroupIDChanging(value As String)
    End Sub
    Partial Private Sub OnGroupIDChanged()
    End Sub
    Partial Private Sub OnAdminChanging(value As String)
    End Sub
    Partial Private Sub OnAdminChanged()
    End Sub
    Partial Private Sub OnAltAdminChanging(value As String)
    End Sub
    Partial Private Sub OnAltAdminChanged()
    End Sub
    Partial Private Sub OnGroupFCSChanging(value As String)
    End Sub
    Partial Private Sub OnGroupFCSChanged()
    End Sub
    Partial Private Sub OnNotifyTypeChanging(value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnNotifyTypeChanged()
    End Sub
    Partial Private Sub OnRecvDocAgeChanging(value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnRecvDocAgeChanged()
    End Sub
    Partial Private Sub OnSentDocAgeChanging(value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnSentDocAgeChanged()
    End Sub
    Partial Private Sub OnDelDocAgeChanging(value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnDelDocAgeChanged()
    End Sub
    Partial Private Sub OnGroupRoutingCodeChanging(value As System.Nullable(Of Long))
    End Sub
    Partial Private Sub OnGroupRoutingCodeChanged()
    End Sub
    Partial Private Sub OnSFDTypeChanging(value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnSFDTypeChanged()
    End Sub
    Partial Private Sub OnSFDFlagsChanging(value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnSFDFlagsChanged()
    End Sub
    Partial Private Sub OnChangeTagChanging(value As System.Nullable(Of Long))
    End Sub
    Partial Private Sub OnChangeTagChanged()
    End Sub
    Partial Private Sub OnMaxConcurrentPagesChanging(value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnMaxConcurrentPagesChanged()
    End Sub
    Partial Private Sub OnMaxConcurrentDocsChanging(value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnMaxConcurrentDocsChanged()
    End Sub
    Partial Private Sub OnConcurrentDelayTimeChanging(value As System.Nullable(Of Date))
    End Sub
    Partial Private Sub OnConcurrentDelayTimeChanged()
    End Sub
    Partial Private Sub OnConcurrentStartTimeChanging(value As System.Nullable(Of Date))
    End Sub
    Partial Private Sub OnConcurrentStartTimeChanged()
    End Sub
    Partial Private Sub OnConcurrentEndTimeChanging(value As System.Nullable(Of Date))
    End Sub
    Partial Private Sub OnConcurrentEndTimeChanged()
    End Sub
    Partial Private Sub OnNewDocAgeChanging(value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnNewDocAgeChanged()
    End Sub
    Partial Private Sub OnFailedDocAgeChanging(value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnFailedDocAgeChanged()
    End Sub
    Partial Private Sub OnINCSentDocAgeChanging(value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnINCSentDocAgeChanged()
    End Sub
    Partial Private Sub OnFCSDlgCtrl1Changing(value As System.Nullable(Of Long))
    End Sub
    Partial Private Sub OnFCSDlgCtrl1Changed()
    End Sub
    Partial Private Sub OnFCSDlgCtrl2Changing(value As System.Nullable(Of Long))
    End Sub
    Partial Private Sub OnFCSDlgCtrl2Changed()
    End Sub
    Partial Private Sub OnHotLinkDocAgeChanging(value As System.Nullable(Of Integer))
    End Sub
    Partial Private Sub OnHotLinkDocAgeChanged()
    End Sub
    Partial Private Sub OnObjectGuidChanging(value As System.Nullable(Of Guid))
    End Sub
    Partial Private Sub OnObjectGuidChanged()
    End Sub
    Partial Private Sub OnUsnCreatedChanging(value As System.Nullable(Of Long))
    End Sub
    Partial Private Sub OnUsnCreatedChanged()
    End Sub
    Partial Private Sub OnUsnUpdatedChanging(value As System.Nullable(Of Long))
    End Sub
    Partial Private Sub OnUsnUpdatedChanged()
    End Sub
#End Region

    Public Sub New()
        MyBase.New
        Me._Users = New System.Data.Linq.EntitySet(Of User)(AddressOf Me.attach_Users, AddressOf Me.detach_Users)
        OnCreated
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_handle", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property handle() As Integer
        Get
            Return Me._handle
        End Get
        Set
            If ((Me._handle = value)  _
                = false) Then
                Me.OnhandleChanging(value)
                Me.SendPropertyChanging
                Me._handle = value
                Me.SendPropertyChanged("handle")
                Me.OnhandleChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Flags", DbType:="BigInt")> _
    Public Property Flags() As System.Nullable(Of Long)
        Get
            Return Me._Flags
        End Get
        Set
            If (Me._Flags.Equals(value) = false) Then
                Me.OnFlagsChanging(value)
                Me.SendPropertyChanging
                Me._Flags = value
                Me.SendPropertyChanged("Flags")
                Me.OnFlagsChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GroupID", DbType:="VarChar(22)")> _
    Public Property GroupID() As String
        Get
            Return Me._GroupID
        End Get
        Set
            If (String.Equals(Me._GroupID, value) = false) Then
                Me.OnGroupIDChanging(value)
                Me.SendPropertyChanging
                Me._GroupID = value
                Me.SendPropertyChanged("GroupID")
                Me.OnGroupIDChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Admin", DbType:="VarChar(22)")> _
    Public Property Admin() As String
        Get
            Return Me._Admin
        End Get
        Set
            If (String.Equals(Me._Admin, value) = false) Then
                Me.OnAdminChanging(value)
                Me.SendPropertyChanging
                Me._Admin = value
                Me.SendPropertyChanged("Admin")
                Me.OnAdminChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AltAdmin", DbType:="VarChar(22)")> _
    Public Property AltAdmin() As String
        Get
            Return Me._AltAdmin
        End Get
        Set
            If (String.Equals(Me._AltAdmin, value) = false) Then
                Me.OnAltAdminChanging(value)
                Me.SendPropertyChanging
                Me._AltAdmin = value
                Me.SendPropertyChanged("AltAdmin")
                Me.OnAltAdminChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GroupFCS", DbType:="VarChar(14)")> _
    Public Property GroupFCS() As String
        Get
            Return Me._GroupFCS
        End Get
        Set
            If (String.Equals(Me._GroupFCS, value) = false) Then
                Me.OnGroupFCSChanging(value)
                Me.SendPropertyChanging
                Me._GroupFCS = value
                Me.SendPropertyChanged("GroupFCS")
                Me.OnGroupFCSChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NotifyType", DbType:="Int")> _
    Public Property NotifyType() As System.Nullable(Of Integer)
        Get
            Return Me._NotifyType
        End Get
        Set
            If (Me._NotifyType.Equals(value) = false) Then
                Me.OnNotifyTypeChanging(value)
                Me.SendPropertyChanging
                Me._NotifyType = value
                Me.SendPropertyChanged("NotifyType")
                Me.OnNotifyTypeChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecvDocAge", DbType:="Int")> _
    Public Property RecvDocAge() As System.Nullable(Of Integer)
        Get
            Return Me._RecvDocAge
        End Get
        Set
            If (Me._RecvDocAge.Equals(value) = false) Then
                Me.OnRecvDocAgeChanging(value)
                Me.SendPropertyChanging
                Me._RecvDocAge = value
                Me.SendPropertyChanged("RecvDocAge")
                Me.OnRecvDocAgeChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SentDocAge", DbType:="Int")> _
    Public Property SentDocAge() As System.Nullable(Of Integer)
        Get
            Return Me._SentDocAge
        End Get
        Set
            If (Me._SentDocAge.Equals(value) = false) Then
                Me.OnSentDocAgeChanging(value)
                Me.SendPropertyChanging
                Me._SentDocAge = value
                Me.SendPropertyChanged("SentDocAge")
                Me.OnSentDocAgeChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DelDocAge", DbType:="Int")> _
    Public Property DelDocAge() As System.Nullable(Of Integer)
        Get
            Return Me._DelDocAge
        End Get
        Set
            If (Me._DelDocAge.Equals(value) = false) Then
                Me.OnDelDocAgeChanging(value)
                Me.SendPropertyChanging
                Me._DelDocAge = value
                Me.SendPropertyChanged("DelDocAge")
                Me.OnDelDocAgeChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GroupRoutingCode", DbType:="BigInt")> _
    Public Property GroupRoutingCode() As System.Nullable(Of Long)
        Get
            Return Me._GroupRoutingCode
        End Get
        Set
            If (Me._GroupRoutingCode.Equals(value) = false) Then
                Me.OnGroupRoutingCodeChanging(value)
                Me.SendPropertyChanging
                Me._GroupRoutingCode = value
                Me.SendPropertyChanged("GroupRoutingCode")
                Me.OnGroupRoutingCodeChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SFDType", DbType:="Int")> _
    Public Property SFDType() As System.Nullable(Of Integer)
        Get
            Return Me._SFDType
        End Get
        Set
            If (Me._SFDType.Equals(value) = false) Then
                Me.OnSFDTypeChanging(value)
                Me.SendPropertyChanging
                Me._SFDType = value
                Me.SendPropertyChanged("SFDType")
                Me.OnSFDTypeChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SFDFlags", DbType:="Int")> _
    Public Property SFDFlags() As System.Nullable(Of Integer)
        Get
            Return Me._SFDFlags
        End Get
        Set
            If (Me._SFDFlags.Equals(value) = false) Then
                Me.OnSFDFlagsChanging(value)
                Me.SendPropertyChanging
                Me._SFDFlags = value
                Me.SendPropertyChanged("SFDFlags")
                Me.OnSFDFlagsChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChangeTag", DbType:="BigInt")> _
    Public Property ChangeTag() As System.Nullable(Of Long)
        Get
            Return Me._ChangeTag
        End Get
        Set
            If (Me._ChangeTag.Equals(value) = false) Then
                Me.OnChangeTagChanging(value)
                Me.SendPropertyChanging
                Me._ChangeTag = value
                Me.SendPropertyChanged("ChangeTag")
                Me.OnChangeTagChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaxConcurrentPages", DbType:="Int")> _
    Public Property MaxConcurrentPages() As System.Nullable(Of Integer)
        Get
            Return Me._MaxConcurrentPages
        End Get
        Set
            If (Me._MaxConcurrentPages.Equals(value) = false) Then
                Me.OnMaxConcurrentPagesChanging(value)
                Me.SendPropertyChanging
                Me._MaxConcurrentPages = value
                Me.SendPropertyChanged("MaxConcurrentPages")
                Me.OnMaxConcurrentPagesChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaxConcurrentDocs", DbType:="Int")> _
    Public Property MaxConcurrentDocs() As System.Nullable(Of Integer)
        Get
            Return Me._MaxConcurrentDocs
        End Get
        Set
            If (Me._MaxConcurrentDocs.Equals(value) = false) Then
                Me.OnMaxConcurrentDocsChanging(value)
                Me.SendPropertyChanging
                Me._MaxConcurrentDocs = value
                Me.SendPropertyChanged("MaxConcurrentDocs")
                Me.OnMaxConcurrentDocsChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ConcurrentDelayTime", DbType:="SmallDateTime")> _
    Public Property ConcurrentDelayTime() As System.Nullable(Of Date)
        Get
            Return Me._ConcurrentDelayTime
        End Get
        Set
            If (Me._ConcurrentDelayTime.Equals(value) = false) Then
                Me.OnConcurrentDelayTimeChanging(value)
                Me.SendPropertyChanging
                Me._ConcurrentDelayTime = value
                Me.SendPropertyChanged("ConcurrentDelayTime")
                Me.OnConcurrentDelayTimeChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ConcurrentStartTime", DbType:="SmallDateTime")> _
    Public Property ConcurrentStartTime() As System.Nullable(Of Date)
        Get
            Return Me._ConcurrentStartTime
        End Get
        Set
            If (Me._ConcurrentStartTime.Equals(value) = false) Then
                Me.OnConcurrentStartTimeChanging(value)
                Me.SendPropertyChanging
                Me._ConcurrentStartTime = value
                Me.SendPropertyChanged("ConcurrentStartTime")
                Me.OnConcurrentStartTimeChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ConcurrentEndTime", DbType:="SmallDateTime")> _
    Public Property ConcurrentEndTime() As System.Nullable(Of Date)
        Get
            Return Me._ConcurrentEndTime
        End Get
        Set
            If (Me._ConcurrentEndTime.Equals(value) = false) Then
                Me.OnConcurrentEndTimeChanging(value)
                Me.SendPropertyChanging
                Me._ConcurrentEndTime = value
                Me.SendPropertyChanged("ConcurrentEndTime")
                Me.OnConcurrentEndTimeChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NewDocAge", DbType:="Int")> _
    Public Property NewDocAge() As System.Nullable(Of Integer)
        Get
            Return Me._NewDocAge
        End Get
        Set
            If (Me._NewDocAge.Equals(value) = false) Then
                Me.OnNewDocAgeChanging(value)
                Me.SendPropertyChanging
                Me._NewDocAge = value
                Me.SendPropertyChanged("NewDocAge")
                Me.OnNewDocAgeChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FailedDocAge", DbType:="Int")> _
    Public Property FailedDocAge() As System.Nullable(Of Integer)
        Get
            Return Me._FailedDocAge
        End Get
        Set
            If (Me._FailedDocAge.Equals(value) = false) Then
                Me.OnFailedDocAgeChanging(value)
                Me.SendPropertyChanging
                Me._FailedDocAge = value
                Me.SendPropertyChanged("FailedDocAge")
                Me.OnFailedDocAgeChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_INCSentDocAge", DbType:="Int")> _
    Public Property INCSentDocAge() As System.Nullable(Of Integer)
        Get
            Return Me._INCSentDocAge
        End Get
        Set
            If (Me._INCSentDocAge.Equals(value) = false) Then
                Me.OnINCSentDocAgeChanging(value)
                Me.SendPropertyChanging
                Me._INCSentDocAge = value
                Me.SendPropertyChanged("INCSentDocAge")
                Me.OnINCSentDocAgeChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FCSDlgCtrl1", DbType:="BigInt")> _
    Public Property FCSDlgCtrl1() As System.Nullable(Of Long)
        Get
            Return Me._FCSDlgCtrl1
        End Get
        Set
            If (Me._FCSDlgCtrl1.Equals(value) = false) Then
                Me.OnFCSDlgCtrl1Changing(value)
                Me.SendPropertyChanging
                Me._FCSDlgCtrl1 = value
                Me.SendPropertyChanged("FCSDlgCtrl1")
                Me.OnFCSDlgCtrl1Changed
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FCSDlgCtrl2", DbType:="BigInt")> _
    Public Property FCSDlgCtrl2() As System.Nullable(Of Long)
        Get
            Return Me._FCSDlgCtrl2
        End Get
        Set
            If (Me._FCSDlgCtrl2.Equals(value) = false) Then
                Me.OnFCSDlgCtrl2Changing(value)
                Me.SendPropertyChanging
                Me._FCSDlgCtrl2 = value
                Me.SendPropertyChanged("FCSDlgCtrl2")
                Me.OnFCSDlgCtrl2Changed
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HotLinkDocAge", DbType:="Int")> _
    Public Property HotLinkDocAge() As System.Nullable(Of Integer)
        Get
            Return Me._HotLinkDocAge
        End Get
        Set
            If (Me._HotLinkDocAge.Equals(value) = false) Then
                Me.OnHotLinkDocAgeChanging(value)
                Me.SendPropertyChanging
                Me._HotLinkDocAge = value
                Me.SendPropertyChanged("HotLinkDocAge")
                Me.OnHotLinkDocAgeChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ObjectGuid", DbType:="UniqueIdentifier")> _
    Public Property ObjectGuid() As System.Nullable(Of Guid)
        Get
            Return Me._ObjectGuid
        End Get
        Set
            If (Me._ObjectGuid.Equals(value) = false) Then
                Me.OnObjectGuidChanging(value)
                Me.SendPropertyChanging
                Me._ObjectGuid = value
                Me.SendPropertyChanged("ObjectGuid")
                Me.OnObjectGuidChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UsnCreated", DbType:="BigInt")> _
    Public Property UsnCreated() As System.Nullable(Of Long)
        Get
            Return Me._UsnCreated
        End Get
        Set
            If (Me._UsnCreated.Equals(value) = false) Then
                Me.OnUsnCreatedChanging(value)
                Me.SendPropertyChanging
                Me._UsnCreated = value
                Me.SendPropertyChanged("UsnCreated")
                Me.OnUsnCreatedChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UsnUpdated", DbType:="BigInt")> _
    Public Property UsnUpdated() As System.Nullable(Of Long)
        Get
            Return Me._UsnUpdated
        End Get
        Set
            If (Me._UsnUpdated.Equals(value) = false) Then
                Me.OnUsnUpdatedChanging(value)
                Me.SendPropertyChanging
                Me._UsnUpdated = value
                Me.SendPropertyChanged("UsnUpdated")
                Me.OnUsnUpdatedChanged
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Group_User", Storage:="_Users", ThisKey:="handle", OtherKey:="GroupID")> _
    Public Property Users() As System.Data.Linq.EntitySet(Of User)
        Get
            Return Me._Users
        End Get
        Set
            Me._Users.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = false) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_Users(ByVal entity As User)
        Me.SendPropertyChanging
        entity.Group = Me
    End Sub

    Private Sub detach_Users(ByVal entity As User)
        Me.SendPropertyChanging
        entity.Group = Nothing
    End Sub
End Class
