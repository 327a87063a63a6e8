Namespace RDS_Shadow
''' <summary>
''' Values count up from 0 in native order and are compared with query results; don't reorder or
''' insert members.
''' </summary>
Public Enum WTS_CONNECTSTATE_CLASS
    Active 'A user is logged on to the session.
    Connected 'A client is maintaining a connection to the session.
    ConnectQuery 'The session is in the process of connecting to a client.
    Shadow 'This session is shadowing another session.
    Disconnected 'The session is active, but the client has disconnected from it.
    Idle 'The session is waiting for a client to connect.
    Listen 'The session is listening for connections.
    Reset 'The session is being reset.
    Down 'The session is down due to an error.
    Init
End Enum
End Namespace
