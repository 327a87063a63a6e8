' Rebuilds the module-wide UserData table from RDPInfo.ListUsers for this computer, with one
' string row per session that has a user name. Each row is reshaped for display: times become
' local-time text, Active is demoted after idle input, and disconnected rows lose their address
' and client.
Namespace RDS_Shadow
Module mdGetUserData

    ''' <summary>
    ''' Eight-cell String arrays with cells 0 to 6 filled; stays Nothing when no session qualifies.
    ''' </summary>
    Friend UserData() As Object

    Public Sub GetInfo()

        UserData = Nothing
        Dim sessions = RDPInfo.ListUsers(My.Computer.Name)

        For Each rdpSession As RDPSession In sessions
            If rdpSession.UserName <> "" And rdpSession.SessionId <> 65536 Then
                Dim data(7) As String

                data(0) = rdpSession.SessionId.ToString
                data(1) = rdpSession.UserName
                data(2) = rdpSession.IPAddress

                data(3) = rdpSession.Client
                data(4) = rdpSession.ConnectionState.ToString   'Disconnected,Connected,ConnectState,Idle,Listen,Reset,Down,Init, Active
                data(5) = CStr(rdpSession.sessionInfo.LogonTime.ToLocalTime)
                data(6) = CStr(rdpSession.sessionInfo.LastInputTime.ToLocalTime)
                ' A last input at the FILETIME epoch means none was recorded, so the cell is
                ' blanked.
                If Date.Compare(rdpSession.sessionInfo.LastInputTime, CDate("1.01.1601 00:00:00")) = 0 Then
                    data(6) = ""
                End If

                If data(4) = "Active" Then
                    If data(6) <> "" Then
                        Dim lastInput As DateTime = Convert.ToDateTime(data(6))
                        ' For example, last input at 10:00:00 and now at 10:00:45 gives 45
                        ' seconds, so the state shows NotActive.
                        If DateDiff(DateInterval.Second, lastInput, Now) >= 30 Then
                            data(4) = "NotActive"
                        End If
                    End If
                End If

                If data(4) = "Disconnected" Then
                    data(2) = ""
                    data(3) = ""
                End If

                If UserData Is Nothing Then
                    ReDim Preserve UserData(0)
                Else
                    ReDim Preserve UserData(UBound(UserData) + 1)
                End If
                UserData(UBound(UserData)) = data
                data = Nothing
            End If
        Next
        sessions.Clear()

    End Sub

End Module
End Namespace
