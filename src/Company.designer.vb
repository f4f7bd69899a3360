Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Company")> _
Public Class Company
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ID As Long

    Private _ParentID As System.Nullable(Of Long)

    Private _LevelID As System.Nullable(Of Integer)

    Private _CompanyTypeID As System.Nullable(Of Integer)

    Private _FormatID As System.Nullable(Of Integer)

    Private _Name As String

    Private _VATNumber As String

    Private _IDNumber As String

    Private _Phone As String

    Private _ContactPerson As String

    Private _PostalAddress As String

    Private _PhysicalAddress As String

    Private _GroupCode As String

    Private _IsAgent As System.Nullable(Of Boolean)

    Private _IsActive As System.Nullable(Of Boolean)

    Private _RequestConfirmation As System.Nullable(Of Boolean)

    Private _CreatedBy As String

    Private _DateCreated As System.Nullable(Of Date)

    Private _UpdatedBy As String

    Private _DateUpdated As System.Nullable(Of Date)

    Private _Deleted As System.Nullable(Of Boolean)

    Private _OutboundConfirmed As System.Nullable(Of Boolean)

    Private _URL As String

    Private _Skin As String

    Private _MaxImportRecords As System.Nullable(Of Integer)

    Private _ImportedRecords As System.Nullable(Of Integer)

    Private _Target As System.Nullable(Of Long)

    Private _Reference As String

    Private _Enable087 As System.Nullable(Of Boolean)

    Private _MinimumBilling As System.Nullable(Of Decimal)

    Private _MinimumBillingCode As String

    Private _ServerID As System.Nullable(Of Integer)

    Private _SalesPersonID As System.Nullable(Of Integer)

    Private _OverrideInbound As System.Nullable(Of Double)

    Private _OverrideOutbound As System.Nullable(Of Double)

    Private _OverrideInboundCommissionTypeID As System.Nullable(Of Integer)

    Private _OverrideOutboundCommissionTypeID As System.Nullable(Of Integer)

    Private _EnableCustomUsernames As System.Nullable(Of Boolean)

    Private _StartChannel As System.Nullable(Of Integer)

    Private _Suspended As System.Nullable(Of Boolean)

    Private _Isv As System.Nullable(Of Boolean)

    Private _Credit_Balance As System.Nullable(Of Double)

    Private _Credit_Limit As System.Nullable(Of Double)

    Private _Credit_Level As System.Nullable(Of Integer)

    Private _MinimumPages As System.Nullable(Of Integer)

    Private _BusinessPartner As System.Nullable(Of Boolean)

    Private _Billable087 As System.Nullable(Of Boolean)

    Private _CompanyFaxes As EntitySet(Of CompanyFax)

    Private _CompanyFax1s As EntitySet(Of CompanyFax1)

    Private _CoverPages As EntitySet(Of CoverPage)

    Private _Errors As EntitySet(Of [Error])

    Private _Settings As EntitySet(Of Setting)

    Private _UserDatas As EntitySet(Of UserData)

    Private _Companies As EntitySet(Of Company)

    Private _Faxes As EntitySet(Of Fax)

    Private _CommissionType As EntityRef(Of CommissionType)

    Private _CommissionType1 As EntityRef(Of CommissionType)

    Private _Company As EntityRef(Of Company)

    Private _CompanyType As EntityRef(Of CompanyType)

    Private _Format As EntityRef(Of Format)

    Private _Level As EntityRef(Of Level)

    Private _Server As EntityRef(Of Server)

    Public Sub New()
        MyBase.New()
        Me._CompanyFaxes = New EntitySet(Of CompanyFax)(AddressOf Me.attach_CompanyFaxes, AddressOf Me.detach_CompanyFaxes)
        Me._CompanyFax1s = New EntitySet(Of CompanyFax1)(AddressOf Me.attach_CompanyFax1s, AddressOf Me.detach_CompanyFax1s)
        Me._CoverPages = New EntitySet(Of CoverPage)(AddressOf Me.attach_CoverPages, AddressOf Me.detach_CoverPages)
        Me._Errors = New EntitySet(Of [Error])(AddressOf Me.attach_Errors, AddressOf Me.detach_Errors)
        Me._Settings = New EntitySet(Of Setting)(AddressOf Me.attach_Settings, AddressOf Me.detach_Settings)
        Me._UserDatas = New EntitySet(Of UserData)(AddressOf Me.attach_UserDatas, AddressOf Me.detach_UserDatas)
        Me._Companies = New EntitySet(Of Company)(AddressOf Me.attach_Companies, AddressOf Me.detach_Companies)
        Me._Faxes = New EntitySet(Of Fax)(AddressOf Me.attach_Faxes, AddressOf Me.detach_Faxes)
        Me._CommissionType = Nothing
        Me._CommissionType1 = Nothing
        Me._Company = Nothing
        Me._CompanyType = Nothing
        Me._Format = Nothing
        Me._Level = Nothing
        Me._Server = Nothing
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property ID() As Long
        Get
            Return Me._ID
        End Get
        Set(value As Long)
            If ((Me._ID = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ParentID", DbType:="BigInt")> _
    Public Property ParentID() As System.Nullable(Of Long)
        Get
            Return Me._ParentID
        End Get
        Set(value As System.Nullable(Of Long))
            If (Me._ParentID.Equals(value) = false) Then
                If Me._Company.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging
                Me._ParentID = value
                Me.SendPropertyChanged("ParentID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LevelID", DbType:="Int")> _
    Public Property LevelID() As System.Nullable(Of Integer)
        Get
            Return Me._LevelID
        End Get
        Set(value As System.Nullable(Of Integer))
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CompanyTypeID", DbType:="Int")> _
    Public Property CompanyTypeID() As System.Nullable(Of Integer)
        Get
            Return Me._CompanyTypeID
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._CompanyTypeID.Equals(value) = false) Then
                If Me._CompanyType.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging
                Me._CompanyTypeID = value
                Me.SendPropertyChanged("CompanyTypeID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FormatID", DbType:="Int")> _
    Public Property FormatID() As System.Nullable(Of Integer)
        Get
            Return Me._FormatID
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._FormatID.Equals(value) = false) Then
                If Me._Format.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging
                Me._FormatID = value
                Me.SendPropertyChanged("FormatID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Name", DbType:="VarChar(500)")> _
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(value As String)
            If (String.Equals(Me._Name, value) = false) Then
                Me.SendPropertyChanging
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VATNumber", DbType:="NVarChar(50)")> _
    Public Property VATNumber() As String
        Get
            Return Me._VATNumber
        End Get
        Set(value As String)
            If (String.Equals(Me._VATNumber, value) = false) Then
                Me.SendPropertyChanging
                Me._VATNumber = value
                Me.SendPropertyChanged("VATNumber")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IDNumber", DbType:="NVarChar(50)")> _
    Public Property IDNumber() As String
        Get
            Return Me._IDNumber
        End Get
        Set(value As String)
            If (String.Equals(Me._IDNumber, value) = false) Then
                Me.SendPropertyChanging
                Me._IDNumber = value
                Me.SendPropertyChanged("IDNumber")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Phone", DbType:="NVarChar(50)")> _
    Public Property Phone() As String
        Get
            Return Me._Phone
        End Get
        Set(value As String)
            If (String.Equals(Me._Phone, value) = false) Then
                Me.SendPropertyChanging
                Me._Phone = value
                Me.SendPropertyChanged("Phone")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ContactPerson", DbType:="NVarChar(500)")> _
    Public Property ContactPerson() As String
        Get
            Return Me._ContactPerson
        End Get
        Set(value As String)
            If (String.Equals(Me._ContactPerson, value) = false) Then
                Me.SendPropertyChanging
                Me._ContactPerson = value
                Me.SendPropertyChanged("ContactPerson")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PostalAddress", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PostalAddress() As String
        Get
            Return Me._PostalAddress
        End Get
        Set(value As String)
            If (String.Equals(Me._PostalAddress, value) = false) Then
                Me.SendPropertyChanging
                Me._PostalAddress = value
                Me.SendPropertyChanged("PostalAddress")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PhysicalAddress", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PhysicalAddress() As String
        Get
            Return Me._PhysicalAddress
        End Get
        Set(value As String)
            If (String.Equals(Me._PhysicalAddress, value) = false) Then
                Me.SendPropertyChanging
                Me._PhysicalAddress = value
                Me.SendPropertyChanged("PhysicalAddress")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GroupCode", DbType:="NVarChar(500)")> _
    Public Property GroupCode() As String
        Get
            Return Me._GroupCode
        End Get
        Set(value As String)
            If (String.Equals(Me._GroupCode, value) = false) Then
                Me.SendPropertyChanging
                Me._GroupCode = value
                Me.SendPropertyChanged("GroupCode")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsAgent", DbType:="Bit")> _
    Public Property IsAgent() As System.Nullable(Of Boolean)
        Get
            Return Me._IsAgent
        End Get
        Set(value As System.Nullable(Of Boolean))
            If (Me._IsAgent.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._IsAgent = value
                Me.SendPropertyChanged("IsAgent")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsActive", DbType:="Bit")> _
    Public Property IsActive() As System.Nullable(Of Boolean)
        Get
            Return Me._IsActive
        End Get
        Set(value As System.Nullable(Of Boolean))
            If (Me._IsActive.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._IsActive = value
                Me.SendPropertyChanged("IsActive")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RequestConfirmation", DbType:="Bit")> _
    Public Property RequestConfirmation() As System.Nullable(Of Boolean)
        Get
            Return Me._RequestConfirmation
        End Get
        Set(value As System.Nullable(Of Boolean))
            If (Me._RequestConfirmation.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._RequestConfirmation = value
                Me.SendPropertyChanged("RequestConfirmation")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="NVarChar(500)")> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(value As String)
            If (String.Equals(Me._CreatedBy, value) = false) Then
                Me.SendPropertyChanging
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateCreated", DbType:="DateTime")> _
    Public Property DateCreated() As System.Nullable(Of Date)
        Get
            Return Me._DateCreated
        End Get
        Set(value As System.Nullable(Of Date))
            If (Me._DateCreated.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._DateCreated = value
                Me.SendPropertyChanged("DateCreated")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdatedBy", DbType:="NVarChar(500)")> _
    Public Property UpdatedBy() As String
        Get
            Return Me._UpdatedBy
        End Get
        Set(value As String)
            If (String.Equals(Me._UpdatedBy, value) = false) Then
                Me.SendPropertyChanging
                Me._UpdatedBy = value
                Me.SendPropertyChanged("UpdatedBy")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateUpdated", DbType:="DateTime")> _
    Public Property DateUpdated() As System.Nullable(Of Date)
        Get
            Return Me._DateUpdated
        End Get
        Set(value As System.Nullable(Of Date))
            If (Me._DateUpdated.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._DateUpdated = value
                Me.SendPropertyChanged("DateUpdated")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Deleted", DbType:="Bit")> _
    Public Property Deleted() As System.Nullable(Of Boolean)
        Get
            Return Me._Deleted
        End Get
        Set(value As System.Nullable(Of Boolean))
            If (Me._Deleted.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Deleted = value
                Me.SendPropertyChanged("Deleted")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OutboundConfirmed", DbType:="Bit")> _
    Public Property OutboundConfirmed() As System.Nullable(Of Boolean)
        Get
            Return Me._OutboundConfirmed
        End Get
        Set(value As System.Nullable(Of Boolean))
            If (Me._OutboundConfirmed.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._OutboundConfirmed = value
                Me.SendPropertyChanged("OutboundConfirmed")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_URL", DbType:="VarChar(500)")> _
    Public Property URL() As String
        Get
            Return Me._URL
        End Get
        Set(value As String)
            If (String.Equals(Me._URL, value) = false) Then
                Me.SendPropertyChanging
                Me._URL = value
                Me.SendPropertyChanged("URL")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Skin", DbType:="VarChar(50)")> _
    Public Property Skin() As String
        Get
            Return Me._Skin
        End Get
        Set(value As String)
            If (String.Equals(Me._Skin, value) = false) Then
                Me.SendPropertyChanging
                Me._Skin = value
                Me.SendPropertyChanged("Skin")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaxImportRecords", DbType:="Int")> _
    Public Property MaxImportRecords() As System.Nullable(Of Integer)
        Get
            Return Me._MaxImportRecords
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._MaxImportRecords.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._MaxImportRecords = value
                Me.SendPropertyChanged("MaxImportRecords")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ImportedRecords", DbType:="Int")> _
    Public Property ImportedRecords() As System.Nullable(Of Integer)
        Get
            Return Me._ImportedRecords
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._ImportedRecords.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ImportedRecords = value
                Me.SendPropertyChanged("ImportedRecords")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Target", DbType:="BigInt")> _
    Public Property Target() As System.Nullable(Of Long)
        Get
            Return Me._Target
        End Get
        Set(value As System.Nullable(Of Long))
            If (Me._Target.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Target = value
                Me.SendPropertyChanged("Target")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Reference", DbType:="NVarChar(50)")> _
    Public Property Reference() As String
        Get
            Return Me._Reference
        End Get
        Set(value As String)
            If (String.Equals(Me._Reference, value) = false) Then
                Me.SendPropertyChanging
                Me._Reference = value
                Me.SendPropertyChanged("Reference")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Enable087", DbType:="Bit")> _
    Public Property Enable087() As System.Nullable(Of Boolean)
        Get
            Return Me._Enable087
        End Get
        Set(value As System.Nullable(Of Boolean))
            If (Me._Enable087.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Enable087 = value
                Me.SendPropertyChanged("Enable087")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MinimumBilling", DbType:="Money")> _
    Public Property MinimumBilling() As System.Nullable(Of Decimal)
        Get
            Return Me._MinimumBilling
        End Get
        Set(value As System.Nullable(Of Decimal))
            If (Me._MinimumBilling.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._MinimumBilling = value
                Me.SendPropertyChanged("MinimumBilling")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MinimumBillingCode", DbType:="NVarChar(50)")> _
    Public Property MinimumBillingCode() As String
        Get
            Return Me._MinimumBillingCode
        End Get
        Set(value As String)
            If (String.Equals(Me._MinimumBillingCode, value) = false) Then
                Me.SendPropertyChanging
                Me._MinimumBillingCode = value
                Me.SendPropertyChanged("MinimumBillingCode")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServerID", DbType:="Int")> _
    Public Property ServerID() As System.Nullable(Of Integer)
        Get
            Return Me._ServerID
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._ServerID.Equals(value) = false) Then
                If Me._Server.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging
                Me._ServerID = value
                Me.SendPropertyChanged("ServerID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesPersonID", DbType:="Int")> _
    Public Property SalesPersonID() As System.Nullable(Of Integer)
        Get
            Return Me._SalesPersonID
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._SalesPersonID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._SalesPersonID = value
                Me.SendPropertyChanged("SalesPersonID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OverrideInbound", DbType:="Float")> _
    Public Property OverrideInbound() As System.Nullable(Of Double)
        Get
            Return Me._OverrideInbound
        End Get
        Set(value As System.Nullable(Of Double))
            If (Me._OverrideInbound.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._OverrideInbound = value
                Me.SendPropertyChanged("OverrideInbound")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OverrideOutbound", DbType:="Float")> _
    Public Property OverrideOutbound() As System.Nullable(Of Double)
        Get
            Return Me._OverrideOutbound
        End Get
        Set(value As System.Nullable(Of Double))
            If (Me._OverrideOutbound.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._OverrideOutbound = value
                Me.SendPropertyChanged("OverrideOutbound")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OverrideInboundCommissionTypeID", DbType:="Int")> _
    Public Property OverrideInboundCommissionTypeID() As System.Nullable(Of Integer)
        Get
            Return Me._OverrideInboundCommissionTypeID
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._OverrideInboundCommissionTypeID.Equals(value) = false) Then
                If Me._CommissionType.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging
                Me._OverrideInboundCommissionTypeID = value
                Me.SendPropertyChanged("OverrideInboundCommissionTypeID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OverrideOutboundCommissionTypeID", DbType:="Int")> _
    Public Property OverrideOutboundCommissionTypeID() As System.Nullable(Of Integer)
        Get
            Return Me._OverrideOutboundCommissionTypeID
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._OverrideOutboundCommissionTypeID.Equals(value) = false) Then
                If Me._CommissionType1.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging
                Me._OverrideOutboundCommissionTypeID = value
                Me.SendPropertyChanged("OverrideOutboundCommissionTypeID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EnableCustomUsernames", DbType:="Bit")> _
    Public Property EnableCustomUsernames() As System.Nullable(Of Boolean)
        Get
            Return Me._EnableCustomUsernames
        End Get
        Set(value As System.Nullable(Of Boolean))
            If (Me._EnableCustomUsernames.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._EnableCustomUsernames = value
                Me.SendPropertyChanged("EnableCustomUsernames")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StartChannel", DbType:="Int")> _
    Public Property StartChannel() As System.Nullable(Of Integer)
        Get
            Return Me._StartChannel
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._StartChannel.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._StartChannel = value
                Me.SendPropertyChanged("StartChannel")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Suspended", DbType:="Bit")> _
    Public Property Suspended() As System.Nullable(Of Boolean)
        Get
            Return Me._Suspended
        End Get
        Set(value As System.Nullable(Of Boolean))
            If (Me._Suspended.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Suspended = value
                Me.SendPropertyChanged("Suspended")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Isv", DbType:="Bit")> _
    Public Property Isv() As System.Nullable(Of Boolean)
        Get
            Return Me._Isv
        End Get
        Set(value As System.Nullable(Of Boolean))
            If (Me._Isv.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Isv = value
                Me.SendPropertyChanged("Isv")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Credit_Balance", DbType:="Float")> _
    Public Property Credit_Balance() As System.Nullable(Of Double)
        Get
            Return Me._Credit_Balance
        End Get
        Set(value As System.Nullable(Of Double))
            If (Me._Credit_Balance.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Credit_Balance = value
                Me.SendPropertyChanged("Credit_Balance")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Credit_Limit", DbType:="Float")> _
    Public Property Credit_Limit() As System.Nullable(Of Double)
        Get
            Return Me._Credit_Limit
        End Get
        Set(value As System.Nullable(Of Double))
            If (Me._Credit_Limit.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Credit_Limit = value
                Me.SendPropertyChanged("Credit_Limit")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Credit_Level", DbType:="Int")> _
    Public Property Credit_Level() As System.Nullable(Of Integer)
        Get
            Return Me._Credit_Level
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._Credit_Level.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Credit_Level = value
                Me.SendPropertyChanged("Credit_Level")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MinimumPages", DbType:="Int")> _
    Public Property MinimumPages() As System.Nullable(Of Integer)
        Get
            Return Me._MinimumPages
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._MinimumPages.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._MinimumPages = value
                Me.SendPropertyChanged("MinimumPages")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BusinessPartner", DbType:="Bit")> _
    Public Property BusinessPartner() As System.Nullable(Of Boolean)
        Get
            Return Me._BusinessPartner
        End Get
        Set(value As System.Nullable(Of Boolean))
            If (Me._BusinessPartner.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._BusinessPartner = value
                Me.SendPropertyChanged("BusinessPartner")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Billable087", DbType:="Bit")> _
    Public Property Billable087() As System.Nullable(Of Boolean)
        Get
            Return Me._Billable087
        End Get
        Set(value As System.Nullable(Of Boolean))
            If (Me._Billable087.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Billable087 = value
                Me.SendPropertyChanged("Billable087")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_CompanyFax", Storage:="_CompanyFaxes", ThisKey:="ID", OtherKey:="CompanyID")> _
    Public Property CompanyFaxes() As EntitySet(Of CompanyFax)
        Get
            Return Me._CompanyFaxes
        End Get
        Set(value As EntitySet(Of CompanyFax))
            Me._CompanyFaxes.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_CompanyFax1", Storage:="_CompanyFax1s", ThisKey:="ID", OtherKey:="CompanyID")> _
    Public Property CompanyFax1s() As EntitySet(Of CompanyFax1)
        Get
            Return Me._CompanyFax1s
        End Get
        Set(value As EntitySet(Of CompanyFax1))
            Me._CompanyFax1s.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_CoverPage", Storage:="_CoverPages", ThisKey:="ID", OtherKey:="CompanyID")> _
    Public Property CoverPages() As EntitySet(Of CoverPage)
        Get
            Return Me._CoverPages
        End Get
        Set(value As EntitySet(Of CoverPage))
            Me._CoverPages.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_Error", Storage:="_Errors", ThisKey:="ID", OtherKey:="CompanyID")> _
    Public Property Errors() As EntitySet(Of [Error])
        Get
            Return Me._Errors
        End Get
        Set(value As EntitySet(Of [Error]))
            Me._Errors.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_Setting", Storage:="_Settings", ThisKey:="ID", OtherKey:="CompanyID")> _
    Public Property Settings() As EntitySet(Of Setting)
        Get
            Return Me._Settings
        End Get
        Set(value As EntitySet(Of Setting))
            Me._Settings.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_UserData", Storage:="_UserDatas", ThisKey:="ID", OtherKey:="CompanyID")> _
    Public Property UserDatas() As EntitySet(Of UserData)
        Get
            Return Me._UserDatas
        End Get
        Set(value As EntitySet(Of UserData))
            Me._UserDatas.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_Company", Storage:="_Companies", ThisKey:="ID", OtherKey:="ParentID")> _
    Public Property Companies() As EntitySet(Of Company)
        Get
            Return Me._Companies
        End Get
        Set(value As EntitySet(Of Company))
            Me._Companies.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_Fax", Storage:="_Faxes", ThisKey:="ID", OtherKey:="CompanyID")> _
    Public Property Faxes() As EntitySet(Of Fax)
        Get
            Return Me._Faxes
        End Get
        Set(value As EntitySet(Of Fax))
            Me._Faxes.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="CommissionType_Company", Storage:="_CommissionType", ThisKey:="OverrideInboundCommissionTypeID", OtherKey:="ID", IsForeignKey:=true)> _
    Public Property CommissionType() As CommissionType
        Get
            Return Me._CommissionType.Entity
        End Get
        Set(value As CommissionType)
            Dim previousValue As CommissionType = Me._CommissionType.Entity
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._CommissionType.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (previousValue IsNot Nothing) Then
                    Me._CommissionType.Entity = Nothing
                    previousValue.Companies.Remove(Me)
                End If

                Me._CommissionType.Entity = value
                If (value IsNot Nothing) Then
                    value.Companies.Add(Me)
                    Me._OverrideInboundCommissionTypeID = value.ID
                Else
                    Me._OverrideInboundCommissionTypeID = Nothing
                End If

                Me.SendPropertyChanged("CommissionType")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="CommissionType_Company1", Storage:="_CommissionType1", ThisKey:="OverrideOutboundCommissionTypeID", OtherKey:="ID", IsForeignKey:=true)> _
    Public Property CommissionType1() As CommissionType
        Get
            Return Me._CommissionType1.Entity
        End Get
        Set(value As CommissionType)
            Dim previousValue As CommissionType = Me._CommissionType1.Entity
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._CommissionType1.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (previousValue IsNot Nothing) Then
                    Me._CommissionType1.Entity = Nothing
                    previousValue.Companies1.Remove(Me)
                End If

                Me._CommissionType1.Entity = value
                If (value IsNot Nothing) Then
                    value.Companies1.Add(Me)
                    Me._OverrideOutboundCommissionTypeID = value.ID
                Else
                    Me._OverrideOutboundCommissionTypeID = Nothing
                End If

                Me.SendPropertyChanged("CommissionType1")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Company_Company", Storage:="_Company", ThisKey:="ParentID", OtherKey:="ID", IsForeignKey:=true)> _
    Public Property an() As Company
        Get
            Return Me._Company.Entity
        End Get
        Set(value As Company)
            Dim previousValue As Company = Me._Company.Entity
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._Company.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (previousValue IsNot Nothing) Then
                    Me._Company.Entity = Nothing
                    previousValue.Companies.Remove(Me)
                End If

                Me._Company.Entity = value
                If (value IsNot Nothing) Then
                    value.Companies.Add(Me)
                    Me._ParentID = value.ID
                Else
                    Me._ParentID = Nothing
                End If

                Me.SendPropertyChanged("an")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="CompanyType_Company", Storage:="_CompanyType", ThisKey:="CompanyTypeID", OtherKey:="ID", IsForeignKey:=true)> _
    Public Property CompanyType() As CompanyType
        Get
            Return Me._CompanyType.Entity
        End Get
        Set(value As CompanyType)
            Dim previousValue As CompanyType = Me._CompanyType.Entity
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._CompanyType.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (previousValue IsNot Nothing) Then
                    Me._CompanyType.Entity = Nothing
                    previousValue.Companies.Remove(Me)
                End If

                Me._CompanyType.Entity = value
                If (value IsNot Nothing) Then
                    value.Companies.Add(Me)
                    Me._CompanyTypeID = value.ID
                Else
                    Me._CompanyTypeID = Nothing
                End If

                Me.SendPropertyChanged("CompanyType")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Format_Company", Storage:="_Format", ThisKey:="FormatID", OtherKey:="ID", IsForeignKey:=true)> _
    Public Property Format() As Format
        Get
            Return Me._Format.Entity
        End Get
        Set(value As Format)
            Dim previousValue As Format = Me._Format.Entity
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._Format.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (previousValue IsNot Nothing) Then
                    Me._Format.Entity = Nothing
                    previousValue.Companies.Remove(Me)
                End If

                Me._Format.Entity = value
                If (value IsNot Nothing) Then
                    value.Companies.Add(Me)
                    Me._FormatID = value.ID
                Else
                    Me._FormatID = Nothing
                End If

                Me.SendPropertyChanged("Format")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Level_Company", Storage:="_Level", ThisKey:="LevelID", OtherKey:="ID", IsForeignKey:=true)> _
    Public Property Level() As Level
        Get
            Return Me._Level.Entity
        End Get
        Set(value As Level)
            Dim previousValue As Level = Me._Level.Entity
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._Level.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (previousValue IsNot Nothing) Then
                    Me._Level.Entity = Nothing
                    previousValue.Companies.Remove(Me)
                End If

                Me._Level.Entity = value
                If (value IsNot Nothing) Then
                    value.Companies.Add(Me)
                    Me._LevelID = value.ID
                Else
                    Me._LevelID = Nothing
                End If

                Me.SendPropertyChanged("Level")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Server_Company", Storage:="_Server", ThisKey:="ServerID", OtherKey:="ID", IsForeignKey:=true)> _
    Public Property Server() As Server
        Get
            Return Me._Server.Entity
        End Get
        Set(value As Server)
            Dim previousValue As Server = Me._Server.Entity
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._Server.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (previousValue IsNot Nothing) Then
                    Me._Server.Entity = Nothing
                    previousValue.Companies.Remove(Me)
                End If

                Me._Server.Entity = value
                If (value IsNot Nothing) Then
                    value.Companies.Add(Me)
                    Me._ServerID = value.ID
                Else
                    Me._ServerID = Nothing
                End If

                Me.SendPropertyChanged("Server")
            End If

        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, Company.emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

    Private Sub attach_CompanyFaxes(entity As CompanyFax)
        Me.SendPropertyChanging
        entity.Company = Me
    End Sub

    Private Sub detach_CompanyFaxes(entity As CompanyFax)
        Me.SendPropertyChanging
        entity.Company = Nothing
    End Sub

    Private Sub attach_CompanyFax1s(entity As CompanyFax1)
        Me.SendPropertyChanging
        entity.Company = Me
    End Sub

    Private Sub detach_CompanyFax1s(entity As CompanyFax1)
        Me.SendPropertyChanging
        entity.Company = Nothing
    End Sub

    Private Sub attach_CoverPages(entity As CoverPage)
        Me.SendPropertyChanging
        entity.Company = Me
    End Sub

    Private Sub detach_CoverPages(entity As CoverPage)
        Me.SendPropertyChanging
        entity.Company = Nothing
    End Sub

    Private Sub attach_Errors(entity As [Error])
        Me.SendPropertyChanging
        entity.Company = Me
    End Sub

    Private Sub detach_Errors(entity As [Error])
        Me.SendPropertyChanging
        entity.Company = Nothing
    End Sub

    Private Sub attach_Settings(entity As Setting)
        Me.SendPropertyChanging
        entity.Company = Me
    End Sub

    Private Sub detach_Settings(entity As Setting)
        Me.SendPropertyChanging
        entity.Company = Nothing
    End Sub

    Private Sub attach_UserDatas(entity As UserData)
        Me.SendPropertyChanging
        entity.Company = Me
    End Sub

    Private Sub detach_UserDatas(entity As UserData)
        Me.SendPropertyChanging
        entity.Company = Nothing
    End Sub

    Private Sub attach_Companies(entity As Company)
        Me.SendPropertyChanging
        entity.an = Me
    End Sub

    Private Sub detach_Companies(entity As Company)
        Me.SendPropertyChanging
        entity.an = Nothing
    End Sub

    Private Sub attach_Faxes(entity As Fax)
        Me.SendPropertyChanging
        entity.Company = Me
    End Sub

    Private Sub detach_Faxes(entity As Fax)
        Me.SendPropertyChanging
        entity.Company = Nothing
    End Sub

End Class
