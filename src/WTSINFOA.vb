' Mirrors a native session information record so the marshaller can fill it from unmanaged memory.
' Its fixed-size ANSI byte fields are exposed as strings, and its 64-bit FILETIME counters as UTC
' DateTime values. The raw fields hold the data, and each property converts on every read without
' caching.
Imports System.Runtime.InteropServices
Imports System.Text
Namespace RDS_Shadow
    ''' <summary>
    ''' Sequential layout makes field order and sizes define the native offsets, so reordering or
    ''' resizing a field shifts everything after it.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure WTSINFOA
        Public Const WINSTATIONNAME_LENGTH As Integer = 32
        Public Const DOMAIN_LENGTH As Integer = 17
        Public Const USERNAME_LENGTH As Integer = 20
        Public State As WTS_CONNECTSTATE_CLASS
        Public SessionId As Int32
        Public IncomingBytes As Int32
        Public OutgoingBytes As Int32
        Public IncomingFrames As Int32
        Public OutgoingFrames As Int32
        Public IncomingCompressedBytes As Int32
        Public OutgoingCompressedBytes As Int32

        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=WINSTATIONNAME_LENGTH)>
        Public WinStationNameRaw As Byte()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=DOMAIN_LENGTH)>
        Public DomainRaw As Byte()
        ''' <summary>
        ''' The user name buffer holds USERNAME_LENGTH plus one, 21 bytes, while the other two
        ''' buffers use their constants as they are.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=USERNAME_LENGTH + 1)>
        Public UserNameRaw As Byte()

        ''' <summary>
        ''' Each time is a FILETIME count of 100-nanosecond intervals since the FILETIME epoch in
        ''' UTC, and a zero value converts to that epoch itself.
        ''' </summary>
        Public ConnectTimeUTC As Int64
        Public DisconnectTimeUTC As Int64
        Public LastInputTimeUTC As Int64
        Public LogonTimeUTC As Int64
        Public CurrentTimeUTC As Int64

        Public ReadOnly Property WinStationName As String
            Get
                ' Decodes the whole fixed buffer, including any bytes past the end of the name.
                Return ASCIIEncoding.ASCII.GetString(WinStationNameRaw)
            End Get
        End Property
        Public ReadOnly Property Domain As String
            Get
                Return ASCIIEncoding.ASCII.GetString(DomainRaw)
            End Get
        End Property
        Public ReadOnly Property UserName As String
            Get
                Return ASCIIEncoding.ASCII.GetString(UserNameRaw)
            End Get
        End Property
        Public ReadOnly Property ConnectTime() As DateTime
            Get
                Return DateTime.FromFileTimeUtc(ConnectTimeUTC)
            End Get
        End Property
        Public ReadOnly Property DisconnectTime() As DateTime
            Get
                Return DateTime.FromFileTimeUtc(DisconnectTimeUTC)
            End Get
        End Property
        Public ReadOnly Property LastInputTime() As DateTime
            Get
                Return DateTime.FromFileTimeUtc(LastInputTimeUTC)
            End Get
        End Property
        Public ReadOnly Property LogonTime() As DateTime
            Get
                Return DateTime.FromFileTimeUtc(LogonTimeUTC)
            End Get
        End Property
        Public ReadOnly Property CurrentTime() As DateTime
            Get
                Return DateTime.FromFileTimeUtc(CurrentTimeUTC)
            End Get
        End Property
    End Structure
End Namespace
