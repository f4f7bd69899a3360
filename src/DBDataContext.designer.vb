Option Strict On
Option Explicit On

''' <summary>
''' The Cube database: the tables that the service reads and writes.
''' </summary>
<Global.System.Data.Linq.Mapping.DatabaseAttribute(Name:="Cube")>  _
Partial Public Class DBDataContext
    Inherits System.Data.Linq.DataContext
    
    Private Shared mappingSource As System.Data.Linq.Mapping.MappingSource = New System.Data.Linq.Mapping.AttributeMappingSource()
    
    Public Sub New(ByVal connection As String)
        MyBase.New(connection, mappingSource)
    End Sub
    
    Public ReadOnly Property Faxes() As System.Data.Linq.Table(Of Fax)
        Get
            Return Me.GetTable(Of Fax)
        End Get
    End Property
    
    Public ReadOnly Property UserDatas() As System.Data.Linq.Table(Of UserData)
        Get
            Return Me.GetTable(Of UserData)
        End Get
    End Property
    
    Public ReadOnly Property Companies() As System.Data.Linq.Table(Of Company)
        Get
            Return Me.GetTable(Of Company)
        End Get
    End Property
    
    Public ReadOnly Property GroupCodeLimits() As System.Data.Linq.Table(Of GroupCodeLimit)
        Get
            Return Me.GetTable(Of GroupCodeLimit)
        End Get
    End Property
    
    Public ReadOnly Property Internationals() As System.Data.Linq.Table(Of International)
        Get
            Return Me.GetTable(Of International)
        End Get
    End Property
    
    Public ReadOnly Property Stratus_Profax_Ratings() As System.Data.Linq.Table(Of Stratus_Profax_Rating)
        Get
            Return Me.GetTable(Of Stratus_Profax_Rating)
        End Get
    End Property
    
    Public ReadOnly Property Products() As System.Data.Linq.Table(Of Product)
        Get
            Return Me.GetTable(Of Product)
        End Get
    End Property
    
    Public ReadOnly Property FaxCommissions() As System.Data.Linq.Table(Of FaxCommission)
        Get
            Return Me.GetTable(Of FaxCommission)
        End Get
    End Property
    
    Public ReadOnly Property Conversions() As System.Data.Linq.Table(Of Conversion)
        Get
            Return Me.GetTable(Of Conversion)
        End Get
    End Property
    
    Public ReadOnly Property Settings_Globals() As System.Data.Linq.Table(Of Settings_Global)
        Get
            Return Me.GetTable(Of Settings_Global)
        End Get
    End Property
    
    Public ReadOnly Property AlternateServers() As System.Data.Linq.Table(Of AlternateServer)
        Get
            Return Me.GetTable(Of AlternateServer)
        End Get
    End Property
    
    Public ReadOnly Property Errors() As System.Data.Linq.Table(Of [Error])
        Get
            Return Me.GetTable(Of [Error])
        End Get
    End Property
End Class
