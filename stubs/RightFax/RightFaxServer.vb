' Stand-in for the RightFax server (a host that is not rebuilt here): the FaxServer and Group COM
' objects that BradaBex uses to create group codes. A saved group is written to the groups table
' of the server's rightfax database, on the SQL Server at ServerName.
Namespace RightFaxStandIn

    ''' <summary>Called by libole32.so for CoCreateInstance.</summary>
    Public NotInheritable Class ComServer

        Public Shared ReadOnly FaxServerClsid As New Guid("D7CA3941-DA83-4C87-949A-60DF378DD68E")

        Private Sub New()
        End Sub

        ''' <summary>The interface iid of a new object of class clsid, or zero for an unknown class.</summary>
        Public Shared Function Create(ByVal clsid As IntPtr, ByVal iid As IntPtr) As IntPtr
            If CType(Marshal.PtrToStructure(clsid, GetType(Guid)), Guid) <> FaxServerClsid Then Return IntPtr.Zero
            Dim unknown As IntPtr = Marshal.GetIUnknownForObject(New FaxServer())
            Dim result As IntPtr = IntPtr.Zero
            Marshal.QueryInterface(unknown, CType(Marshal.PtrToStructure(iid, GetType(Guid)), Guid), result)
            Marshal.Release(unknown)
            Return result
        End Function
    End Class

    Public Class FaxServer
        Implements RFCOMAPILib.FaxServer

        Private opened As Boolean

        Public Property ServerName As String Implements RFCOMAPILib.FaxServer.ServerName
        Public Property Protocol As RFCOMAPILib.CommunicationProtocolType Implements RFCOMAPILib.FaxServer.Protocol
        Public Property AuthorizationUserID As String Implements RFCOMAPILib.FaxServer.AuthorizationUserID
        Public Property AuthorizationUserPassword As String Implements RFCOMAPILib.FaxServer.AuthorizationUserPassword
        Public Property UseNTAuthentication As RFCOMAPILib.BoolType Implements RFCOMAPILib.FaxServer.UseNTAuthentication

        Public Sub OpenServer() Implements RFCOMAPILib.FaxServer.OpenServer
            If String.IsNullOrEmpty(ServerName) Then Throw New COMException("No server name is set.")
            ' Only the name is checked here: nothing is contacted and the credentials are not
            ' tried, so a bad host or password shows up only in Group.Save, whereas the RightFax
            ' API connects to the fax server when it is opened.
            opened = True
        End Sub

        Public Sub CloseServer() Implements RFCOMAPILib.FaxServer.CloseServer
            opened = False
        End Sub

        Public Function Item(ByVal ObjectType As RFCOMAPILib.CreateObjectType) As Object Implements RFCOMAPILib.FaxServer.Item
            If Not opened Then Throw New COMException("The fax server is not open.")
            If ObjectType <> RFCOMAPILib.CreateObjectType.coGroup Then Throw New NotSupportedException("Only groups can be created here.")
            ' Protocol and UseNTAuthentication are ignored, and Save later writes straight to SQL
            ' Server with AuthorizationUserID and AuthorizationUserPassword, where the RightFax
            ' API talks to the fax server over the chosen protocol.
            Return New Group("Data Source=" & ServerName & ";Initial Catalog=rightfax;User ID=" & AuthorizationUserID & ";Password=" & AuthorizationUserPassword)
        End Function
    End Class

    Public Class Group
        Implements RFCOMAPILib.Group

        Private ReadOnly connectionString As String

        Public Sub New(ByVal connectionString As String)
            Me.connectionString = connectionString
        End Sub

        Public Property ID As String Implements RFCOMAPILib.Group.ID
        Public Property NotifyType As RFCOMAPILib.NotifyType Implements RFCOMAPILib.Group.NotifyType
        Public Property FaxAgeReceived As Short Implements RFCOMAPILib.Group.FaxAgeReceived
        Public Property FaxAgeSent As Short Implements RFCOMAPILib.Group.FaxAgeSent
        Public Property FaxAgeDeleted As Short Implements RFCOMAPILib.Group.FaxAgeDeleted
        Public Property GroupRoutingCode As Integer Implements RFCOMAPILib.Group.GroupRoutingCode
        Public Property FaxAgeNew As Short Implements RFCOMAPILib.Group.FaxAgeNew
        Public Property FaxAgeFailed As Short Implements RFCOMAPILib.Group.FaxAgeFailed
        Public Property FaxAgeIncomplete As Short Implements RFCOMAPILib.Group.FaxAgeIncomplete

        Public Sub Save() Implements RFCOMAPILib.Group.Save
            Using connection As New SqlConnection(connectionString)
                connection.Open()
                Dim command As New SqlCommand("INSERT INTO Groups (GroupID, NotifyType, GroupRoutingCode, RecvDocAge, SentDocAge, DelDocAge, NewDocAge, FailedDocAge, INCSentDocAge) " &
                                              "VALUES (@id, @notify, @routing, @received, @sent, @deleted, @new, @failed, @incomplete)", connection)
                command.Parameters.AddWithValue("@id", ID)
                command.Parameters.AddWithValue("@notify", CInt(NotifyType))
                command.Parameters.AddWithValue("@routing", CLng(GroupRoutingCode))
                command.Parameters.AddWithValue("@received", CInt(FaxAgeReceived))
                command.Parameters.AddWithValue("@sent", CInt(FaxAgeSent))
                command.Parameters.AddWithValue("@deleted", CInt(FaxAgeDeleted))
                command.Parameters.AddWithValue("@new", CInt(FaxAgeNew))
                command.Parameters.AddWithValue("@failed", CInt(FaxAgeFailed))
                command.Parameters.AddWithValue("@incomplete", CInt(FaxAgeIncomplete))
                command.ExecuteNonQuery()
            End Using
        End Sub
    End Class

End Namespace
