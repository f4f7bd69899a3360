Imports System.ServiceProcess
Imports System.Data.Linq
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Timers


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BradaBex2
Inherits System.ServiceProcess.ServiceBase


#Region " Component Designer generated code "

    Public Sub New()
        InitializeComponent()
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally runs base disposal even if disposing components throws.
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    ' The main entry point for the process
    <MTAThread()> _
    <System.Diagnostics.DebuggerNonUserCode()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' More than one NT Service may run within the same process. To add
        ' another service to this process, change the following line to
        ' create a second service object.
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New BradaBex2}

        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    Friend WithEvents tChcek As System.Timers.Timer

    Private sdate As DateTime
#End Region

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tChcek = New System.Timers.Timer()
        CType(Me.tChcek, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'tChcek
        '
        Me.tChcek.Enabled = True
        Me.tChcek.Interval = 60000
        '
        'BradaBex2
        '
        Me.ServiceName = "BradaBex2"
        CType(Me.tChcek, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents tCheck As System.Threading.Timer
    Protected Overrides Sub OnStart(ByVal args() As String)
        Dim _errorlog As New Errorlog(Now & vbCrLf & "On Start")
        Try
            ' do start-up code here
            GetUsersDataTableByCompanyDates(1, Now, Now)
        Catch ex As Exception
            Dim errlog As New Errorlog(Now.ToString() & "  onStart Sub Routine Failure " & ex.Message & ex.StackTrace)
        End Try
        ' The timer is started even if the data load throws, so later passes still run.
        CrankTimer()
    End Sub
    Protected Overrides Sub OnStop()
        ' If the timer was never created (no start, or CrankTimer failed), tCheck is Nothing;
        ' the resulting exception is caught and logged.
        Try
            'do stop actions here
            tCheck.Dispose()
        Catch ex As Exception
            Dim _errorlog As New Errorlog(Now.ToString() & "  onStop Sub Routine Failure " & ex.Message & ex.StackTrace)
        End Try
    End Sub

    Sub CrankTimer()
        Try
            ' Only one timer is ever created, even if this is called again.
            If tCheck Is Nothing Then
                ' The field keeps the timer referenced so it is not collected. First run after 10
                ' ms, then every ServiceTimerInterval minutes, e.g. 5 gives 300000 ms.
                Me.tCheck = New System.Threading.Timer(New System.Threading.TimerCallback(AddressOf tCheck_Tick), Nothing, 10, ConSettings.ServiceTimerInterval * 60000)

            End If
        Catch ex As Exception
            Dim errlog As New Errorlog(Now & vbNewLine & "Timer Initilaization Failure " & ex.Message & ex.StackTrace)
        End Try
    End Sub


End Class
