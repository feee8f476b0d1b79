''' <summary>
''' The playlist and the helpers that SongStuff, playlist and config share.
''' </summary>
Module Functions
#Region " Variables "
    Public myPList As New Collection ' the playlist: clsSongInfo keyed by the lower-cased file name
    Public curSong As clsSongInfo ' song being looked at
    Public ClassAddresses As New Collection ' running clsSongAdder keyed by their ID
    Public AddingSongs As Boolean = False ' whether or not songs are being added
    Private Randomizer As New Random
#End Region
#Region " Text Functions "
    Public Function RS(ByVal Text As String) As String
        ' Removes the spaces, so a blank text equals Nothing, and lower-cases, so the search ignores case.
        Return LCase(Replace(Text, " ", ""))
    End Function
    Public Function FixFile(ByRef FileName As String) As String
        ' Strips the characters a file name cannot hold.
        For Each BadChar As Char In IO.Path.GetInvalidFileNameChars
            FileName = FileName.Replace(BadChar, "")
        Next
        Return FileName
    End Function
    Public Function FixSetting(ByVal Setting As TextBox) As Boolean
        ' Trims the box; False when it is blank.
        Setting.Text = Setting.Text.Trim
        Return Setting.Text <> ""
    End Function
    Public Function FixSetting2(ByRef Setting As String) As Boolean
        Setting = Trim(Setting)
        Return Setting <> ""
    End Function
    Public Function Ran(ByVal Max As Integer, ByVal Min As Integer) As Integer
        ' A whole number from Min to Max, both included.
        Return Randomizer.Next(Min, Max + 1)
    End Function
#End Region
#Region " Chat Functions "
    Public Sub SendToChat(ByVal Message As String)
        If Chatsends.send = False Then Exit Sub
        ' %c1%, %c2% and %c3% become the colours; the line is set in the chatsend font and framed
        ' by the prefix and suffix.
        Message = Message.Replace("%c1%", "<font color=""" & Chatsends.c1 & """>")
        Message = Message.Replace("%c2%", "<font color=""" & Chatsends.c2 & """>")
        Message = Message.Replace("%c3%", "<font color=""" & Chatsends.c3 & """>")
        ChatRoom.Send("<font face=""" & Chatsends.font & """>" & Chatsends.prefix & Message & Chatsends.suffix)
    End Sub
#End Region
End Module
