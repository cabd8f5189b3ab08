' Stand-in for agsXMPP (a chat server can't be had here): the members SP calls. Open fails with a
' message naming the server and the connection never authenticates, so the status line shows
' that message and the program's real "not connected" state.
Namespace Global.agsXMPP
    Public Enum XmppConnectionState
        Disconnected
        Connecting
        Connected
        Authenticating
        Authenticated
        SessionStarted
    End Enum

    Public Class Jid
        Public ReadOnly Property User As String = ""
        Public ReadOnly Property Server As String = ""

        Public Sub New(ByVal jid As String)
            Dim Parts() As String = (jid & "").Split("@"c)
            If Parts.Length = 2 Then
                _User = Parts(0)
                _Server = Parts(1)
            Else
                _Server = Parts(0)
            End If
        End Sub
    End Class

    Public Class XmppClientConnection
        Public ReadOnly Property Server As String
        Public ReadOnly Property XmppConnectionState As XmppConnectionState = XmppConnectionState.Disconnected
        Public ReadOnly Property Authenticated As Boolean = False
        Public Property KeepAlive As Boolean

        Public Sub New(ByVal server As String)
            Me.Server = server
        End Sub

        Public Sub Open(ByVal username As String, ByVal password As String)
            Throw New InvalidOperationException("No chat server here (stand-in): cannot connect to '" & Server & "'")
        End Sub

        Public Sub Close()
        End Sub

        Public Sub Send(ByVal presence As protocol.client.Presence)
        End Sub
    End Class
End Namespace

Namespace Global.agsXMPP.protocol.client
    Public Enum ShowType
        NONE
        away
        chat
        dnd
        xa
    End Enum

    Public Enum PresenceType
        available
        unavailable
    End Enum

    Public Class Presence
        Public ReadOnly Property Show As ShowType
        Public ReadOnly Property Status As String
        Public Property Type As PresenceType

        Public Sub New(ByVal show As ShowType, ByVal status As String)
            Me.Show = show
            Me.Status = status
        End Sub
    End Class
End Namespace
