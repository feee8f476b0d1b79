''' <summary>
''' Adds the files and folders dropped on the playlist, folders with their subfolders, on the
''' playlist's thread t. Tags are read there; the lists and myPList are touched on the UI thread
''' only, through the playlist window, since VB's default form instances are per thread.
''' </summary>
Public Class clsSongAdder
    Public ReadOnly ID As String = Guid.NewGuid.ToString
    Private Dropped() As String, Window As playlist, Number As Integer

    Public Sub New(ByVal Files() As String, ByVal Owner As playlist)
        Dropped = Files
        Window = Owner
    End Sub

    Public Sub AddSongs()
        For Each Path As String In Dropped
            If IO.Directory.Exists(Path) Then
                For Each FileName As String In IO.Directory.GetFiles(Path, "*", IO.SearchOption.AllDirectories)
                    AddFile(FileName)
                Next
            ElseIf Path.ToLower.EndsWith(".aml") Then
                Number += CInt(Window.Invoke(New Func(Of String, Boolean, Integer)(AddressOf LoadPlaylist), Path, False))
            Else
                AddFile(Path)
            End If
        Next
        Window.Invoke(New MethodInvoker(AddressOf Added))
    End Sub

    Private Sub AddFile(ByVal FileName As String)
        If CheckSong(FileName) = False Then Exit Sub
        Dim NewSong As New clsSongInfo
        With NewSong
            .FileName = FileName.ToLower : .Artist = GetArtist(FileName) : .Name = GetName(FileName)
            .Title = GetTitle(FileName) : .Length = GetLength(FileName)
        End With
        Window.Invoke(New Action(Of clsSongInfo)(AddressOf AddSong), NewSong)
    End Sub

    Private Sub AddSong(ByVal NewSong As clsSongInfo)
        If myPList.Contains(NewSong.FileName) Then Exit Sub
        myPList.Add(NewSong, NewSong.FileName)
        playlist.lstP.Items.Add(IIf(PLDisplay = "id3", NewSong.idEntry, NewSong.Title))
        Number += 1
    End Sub

    Private Sub Added()
        If playlist.lstP2.Visible Then playlist.DoSearch()
        CountSongs()
        AddedSongs(Number, Me, ID, True)
    End Sub
End Class
