''' <summary>
''' One song of the playlist. FileName is lower-cased, as it is the playlist's key.
''' </summary>
Public Class clsSongInfo
    Public FileName, Artist, Name, Title, Length As String
    Public Function idEntry() As String
        ' The "ID3 Tags (a - n)" display text.
        Return Artist & " - " & Name
    End Function
End Class
