Imports System.Runtime.InteropServices
Namespace RDS_Shadow
''' <summary>
''' Reads the sessions of a Remote Desktop Services server through wtsapi32.
''' </summary>
Module RDPInfo
    <StructLayout(LayoutKind.Sequential)>
    Private Structure WTS_SESSION_INFO
        Public SessionID As Int32
        Public pWinStationName As IntPtr
        Public State As WTS_CONNECTSTATE_CLASS
    End Structure

    <DllImport("wtsapi32.dll", CharSet:=CharSet.Ansi)>
    Private Function WTSOpenServer(pServerName As String) As IntPtr
    End Function
    <DllImport("wtsapi32.dll")>
    Private Sub WTSCloseServer(hServer As IntPtr)
    End Sub
    <DllImport("wtsapi32.dll", CharSet:=CharSet.Ansi)>
    Private Function WTSEnumerateSessions(hServer As IntPtr, Reserved As Int32, Version As Int32, ByRef ppSessionInfo As IntPtr, ByRef pCount As Int32) As Boolean
    End Function
    <DllImport("wtsapi32.dll", CharSet:=CharSet.Ansi)>
    Private Function WTSQuerySessionInformation(hServer As IntPtr, SessionId As Int32, WTSInfoClass As WTS_INFO_CLASS, ByRef ppBuffer As IntPtr, ByRef pBytesReturned As Int32) As Boolean
    End Function
    <DllImport("wtsapi32.dll")>
    Private Sub WTSFreeMemory(pMemory As IntPtr)
    End Sub

    <DllImport("wtsapi32.dll", CharSet:=CharSet.Ansi)>
    Private Function WTSSendMessage(hServer As IntPtr, SessionId As Int32, pTitle As String, TitleLength As Int32, pMessage As String, MessageLength As Int32, Style As Int32, Timeout As Int32, ByRef pResponse As Int32, bWait As Boolean) As Boolean
    End Function
    <DllImport("wtsapi32.dll")>
    Private Function WTSLogoffSession(hServer As IntPtr, SessionId As Int32, bWait As Boolean) As Boolean
    End Function

    ''' <summary>
    ''' Shows title and message in a message box of the session on this server, without waiting.
    ''' </summary>
    Public Function SendMessage(sessionId As Integer, title As String, message As String) As Boolean
        Dim response As Integer
        ' The lengths are in bytes of the ANSI strings; IntPtr.Zero is this server.
        Return WTSSendMessage(IntPtr.Zero, sessionId, title, Text.Encoding.Default.GetByteCount(title), message, Text.Encoding.Default.GetByteCount(message), 0, 0, response, False)
    End Function

    Public Function LogoffSession(sessionId As Integer) As Boolean
        Return WTSLogoffSession(IntPtr.Zero, sessionId, False)
    End Function

    Public Function ListUsers(server As String) As List(Of RDPSession)
        Dim sessions As New List(Of RDPSession)
        Dim hServer = WTSOpenServer(server)
        Dim pInfo As IntPtr, count As Integer
        If WTSEnumerateSessions(hServer, 0, 1, pInfo, count) Then
            Dim size = Marshal.SizeOf(GetType(WTS_SESSION_INFO))
            For i = 0 To count - 1
                Dim si As WTS_SESSION_INFO = Marshal.PtrToStructure(IntPtr.Add(pInfo, i * size), GetType(WTS_SESSION_INFO))
                Dim session As New RDPSession With {
                    .SessionId = si.SessionID, .ConnectionState = si.State, .Server = server,
                    .UserName = QueryString(hServer, si.SessionID, WTS_INFO_CLASS.WTSUserName),
                    .Domain = QueryString(hServer, si.SessionID, WTS_INFO_CLASS.WTSDomainName),
                    .Client = QueryString(hServer, si.SessionID, WTS_INFO_CLASS.WTSClientName)}
                Dim p As IntPtr, bytes As Integer
                ' WTS_CLIENT_ADDRESS: the family (2 is IPv4), then the address, IPv4 in bytes 2 to 5.
                If WTSQuerySessionInformation(hServer, si.SessionID, WTS_INFO_CLASS.WTSClientAddress, p, bytes) Then
                    If Marshal.ReadInt32(p) = 2 Then
                        session.IPAddress = String.Join(".", Enumerable.Range(6, 4).Select(Function(k) Marshal.ReadByte(p, k)))
                    End If
                    WTSFreeMemory(p)
                End If
                If WTSQuerySessionInformation(hServer, si.SessionID, WTS_INFO_CLASS.WTSSessionInfo, p, bytes) Then
                    session.sessionInfo = Marshal.PtrToStructure(p, GetType(WTSINFOA))
                    WTSFreeMemory(p)
                End If
                sessions.Add(session)
            Next
            WTSFreeMemory(pInfo)
        End If
        WTSCloseServer(hServer)
        Return sessions
    End Function

    ''' <summary>
    ''' An ANSI string of the session, "" when the query fails.
    ''' </summary>
    Private Function QueryString(hServer As IntPtr, sessionId As Integer, infoClass As WTS_INFO_CLASS) As String
        Dim p As IntPtr, bytes As Integer
        If Not WTSQuerySessionInformation(hServer, sessionId, infoClass, p, bytes) Then Return ""
        QueryString = Marshal.PtrToStringAnsi(p)
        WTSFreeMemory(p)
    End Function
End Module
End Namespace
