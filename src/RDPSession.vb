' Plain holder for one remote desktop session's user, host, state and address, plus its raw native
' session record.
Namespace RDS_Shadow
Public Class RDPSession
    Public UserName As String
    Public Domain As String
    Public SessionId As Integer
    Public Client As String
    Public Server As String
    Public ConnectionState As WTS_CONNECTSTATE_CLASS
    Public sessionInfo As WTSINFOA
    Public IPAddress As String = String.Empty
End Class
End Namespace
