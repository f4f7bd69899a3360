' Declares COM interop types for a fax server library: two dual interfaces with fixed dispatch
' IDs, and four enums passed through them. None of them holds code. Each call goes through COM to
' an object created elsewhere, so member order, dispatch IDs and GUIDs must stay as declared.
' FaxServer holds connection settings and has OpenServer, CloseServer and Item; Item returns a
' dispatch object chosen by a CreateObjectType value. Group exposes settings and a Save method.
Option Compare Binary
Option Explicit On
Option Strict On
Option Infer Off
Imports BradaBex
Imports System

Namespace Global.RFCOMAPILib

' Member of RFCOMAPILib
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.TypeIdentifier()> _
<System.Reflection.DefaultMember("ID")> _
<System.Runtime.InteropServices.GuidAttribute("A4412691-8414-4971-846D-2740A7895082")> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsDual)> _
Public Interface Group
    ''' <summary>
    ''' Dispatch ID 0 is the COM default member, which matches DefaultMember("ID") above, so
    ''' late-bound use of a Group without a member name reaches ID.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(0)> _
    Property ID() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
    ''' <summary>
    ''' Dispatch IDs skip numbers (0, 3, 13 to 17, 27 to 29). Late binding goes by these IDs, while
    ''' early binding goes by vtable slots in declaration order, so members must be neither
    ''' renumbered nor reordered.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(3)> _
    Sub Save()
    <System.Runtime.InteropServices.DispId(13)> _
    Property NotifyType() As RFCOMAPILib.NotifyType
    ''' <summary>
    ''' Short is 16-bit, so each FaxAge value lies in -32768 to 32767; under Option Strict an
    ''' Integer needs CShort, which throws OverflowException for 40000.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(14)> _
    Property FaxAgeReceived() As Short
    <System.Runtime.InteropServices.DispId(15)> _
    Property FaxAgeSent() As Short
    <System.Runtime.InteropServices.DispId(16)> _
    Property FaxAgeDeleted() As Short
    <System.Runtime.InteropServices.DispId(17)> _
    Property GroupRoutingCode() As Integer
    <System.Runtime.InteropServices.DispId(27)> _
    Property FaxAgeNew() As Short
    <System.Runtime.InteropServices.DispId(28)> _
    Property FaxAgeFailed() As Short
    <System.Runtime.InteropServices.DispId(29)> _
    Property FaxAgeIncomplete() As Short
End Interface

' Member of RFCOMAPILib
' The fax server's interface GUID is not known here; the one below was chosen for this file and
' need not match the fax server's type library.
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("5E3A1C52-7B0D-4F8A-9C61-2D4B8E7F0A13")> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsDual)> _
Public Interface FaxServer
    <System.Runtime.InteropServices.DispId(1)> _
    Property ServerName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
    <System.Runtime.InteropServices.DispId(2)> _
    Property Protocol() As RFCOMAPILib.CommunicationProtocolType
    <System.Runtime.InteropServices.DispId(3)> _
    Property AuthorizationUserID() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
    <System.Runtime.InteropServices.DispId(4)> _
    Property AuthorizationUserPassword() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
    ''' <summary>
    ''' Takes BoolType rather than Boolean, so pass BoolType.True (1); a VB True converted to a
    ''' number is -1, which is not a member.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(5)> _
    Property UseNTAuthentication() As RFCOMAPILib.BoolType
    <System.Runtime.InteropServices.DispId(6)> _
    Sub OpenServer()
    <System.Runtime.InteropServices.DispId(7)> _
    Sub CloseServer()
    ''' <summary>
    ''' The result is typed Object and marshaled as IDispatch, so the caller must cast it. The cast
    ''' queries the COM object for the target interface's GUID and fails if the object lacks it.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(8)> _
    Function Item(ByVal ObjectType As RFCOMAPILib.CreateObjectType) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)> Object
End Interface

' Member of RFCOMAPILib
<System.Runtime.InteropServices.TypeIdentifier("fd0fbd6b-7484-4e50-b95a-ac5e3a5affae", "RFCOMAPILib.CreateObjectType")> _
Public Enum CreateObjectType
    coAttachment = 0
    coBillingCode = 1
    coCoverSheet = 2
    coDelegatee = 3
    coDelegator = 4
    coFax = 5
    coFolder = 6
    coForm = 7
    coGroup = 8
    coLibraryDocument = 9
    coPhoneItemGroup = 10
    coPhoneItemElement = 11
    coPrinter = 12
    coSignature = 13
    coUser = 14
    coUsers = 15
    ''' <summary>
    ''' coNone breaks the 0 to 15 sequence with 999, so code must not assume the members are
    ''' contiguous.
    ''' </summary>
    coNone = 999
End Enum

' Member of RFCOMAPILib
<System.Runtime.InteropServices.TypeIdentifier("fd0fbd6b-7484-4e50-b95a-ac5e3a5affae", "RFCOMAPILib.BoolType")> _
Public Enum BoolType
    ''' <summary>
    ''' Brackets let the keywords True and False serve as member names.
    ''' </summary>
    [True] = &H1
    [False] = &H00
End Enum
' Member of RFCOMAPILib
<System.Runtime.InteropServices.TypeIdentifier("fd0fbd6b-7484-4e50-b95a-ac5e3a5affae", "RFCOMAPILib.CommunicationProtocolType")> _
Public Enum CommunicationProtocolType
    ''' <summary>
    ''' No member is 0, so an unassigned CommunicationProtocolType variable holds a value that names
    ''' no protocol.
    ''' </summary>
    cpNamedPipes = 1
    cpIPXOS2 = 2
    cpSPX = 3
    cpTCPIP = 4
    cpIPX = 5
    cpSecTCPIP = 6
    cpSecSPX = 7
End Enum
' Member of RFCOMAPILib
<System.Runtime.InteropServices.TypeIdentifier("fd0fbd6b-7484-4e50-b95a-ac5e3a5affae", "RFCOMAPILib.NotifyType")> _
Public Enum NotifyType
    nNetworkBroadcast = 0
    nCustom1 = 1
    nCustom2 = 2
    nCustom3 = 3
    nCustom4 = 4
    nCustom5 = 5
    nCustom6 = 6
    nCustom7 = 7
    nCustom8 = 8
    nCustom9 = 9
    nCCMail = 10
    nMSMail = 11
    nGroupWise = 12
    nTRS = 13
    nCX3 = 14
    nPager = 15
    nNotes = 16
    nExchange = 17
    nSMTP = 18
End Enum

End Namespace
