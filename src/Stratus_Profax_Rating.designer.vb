Option Strict On
Option Explicit On

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Stratus_Profax_Rating")>  _
Public Class Stratus_Profax_Rating
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Long
    
    Private _Stratus_ID As Long
    
    Private _Profax_ID As Long
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Stratus_ID", DbType:="BigInt NOT NULL")>  _
    Public Property Stratus_ID() As Long
        Get
            Return Me._Stratus_ID
        End Get
        Set
            If ((Me._Stratus_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Stratus_ID = value
                Me.SendPropertyChanged("Stratus_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Profax_ID", DbType:="BigInt NOT NULL")>  _
    Public Property Profax_ID() As Long
        Get
            Return Me._Profax_ID
        End Get
        Set
            If ((Me._Profax_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Profax_ID = value
                Me.SendPropertyChanged("Profax_ID")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
    
End Class
