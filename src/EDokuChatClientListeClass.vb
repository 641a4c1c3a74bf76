''' <summary>
''' Pairs a client ID with a chat user name and, through the second constructor, an EID.
''' </summary>
Public Class EDokuChatClientListeClass
    Public ClientID As String = ""
    Public ChatUser As String = ""
    Public EID As String = ""

    Public Sub New(ByVal ClID As String, ByVal ChatUsr As String)
        ClientID = ClID
        ChatUser = ChatUsr
    End Sub

    ''' <summary>
    ''' Without this overload EID stays empty.
    ''' </summary>
    Public Sub New(ByVal ClID As String, ByVal ChatUsr As String, lEID As String)
        ClientID = ClID
        ChatUser = ChatUsr
        EID = lEID
    End Sub
End Class
