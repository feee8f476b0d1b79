' Stand-in for the chat room that chatsends go to, a service these machines cannot reach: each line
' the player hands it is printed to standard output.
Public Module ChatRoom
    Public Sub Send(ByVal Line As String)
        Console.WriteLine(Line)
    End Sub
End Module
