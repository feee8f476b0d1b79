''' <summary>
''' Keeps a music playlist in memory, plays it through a shared Windows Media Player instance and
''' announces songs through SendToChat. Songs live in myPList, a collection of clsSongInfo keyed by
''' lower-cased file name, mirrored as display text in playlist.lstP. Many routines look songs up by
''' that display text, so PLDisplay must stay in step with what lstP shows. Playlists are saved to
''' and loaded from six-line text blocks in the application folder, and settings are kept with
''' GetSetting and SaveSetting under one section. Player state events drive automatic advancing
''' through NextSong, PlaySong and the LastSong history.
''' </summary>
Module SongStuff
#Region " Variables "
    Public WithEvents test As New Collection
    ''' <summary>
    ''' One player is shared by every routine here; its URL is compared against lower-cased myPList
    ''' keys, so it is always lower-cased before comparing.
    ''' </summary>
    Public WithEvents w As WMPLib.WindowsMediaPlayer = New WMPLib.WindowsMediaPlayerClass
    Public WithEvents SongAdder As clsSongAdder
    Public NowPlaying As clsSongInfo 'current song
    Public Structure ChatsendsX ' stores all chatsends related variables
        Public playing, font, c1, c2, c3, prefix, suffix, myfont, mycolor, mytags As String ' variables
        Public send As Boolean ' variables
    End Structure
    Public Chatsends As ChatsendsX
    ''' <summary>
    ''' Set to True only when the player reports Playing; w_PlayStateChange auto-advances only while
    ''' it is True.
    ''' </summary>
    Public IsPlaying As Boolean = False ' whether or not it's playing
    Public PlayMode As String = "random", PlayOnly As Boolean = False ' order of playing, and whether or not to only play searched results
    Public LastSong As String = "" 'last played song
    Public PLDisplay As String = "id3" 'how to display songs
    Public trigger As String = "", coms As Boolean = True ' command trigger and whether or not to accept commands
    Public AutoSave As Boolean = True ' whether or not to save playlist before exiting
    Public LastPlaylist As String = "default" ' last successfully loaded playlist (default = default)
#End Region
#Region " Playlist Handling Functions "
    ''' <summary>
    ''' Scans myPList in order and leaves curSong on the first song whose display text equals Match.
    ''' And binds tighter than Or, so the test is (id3 and idEntry matches) or (fnt and Title
    ''' matches). With no match it falls through and returns False, leaving curSong on the last song
    ''' scanned.
    ''' </summary>
    Public Function SetCurSong(ByVal Match As String) As Boolean
        For n As Integer = 1 To myPList.Count
            curSong = CType(myPList(n), clsSongInfo)
            If PLDisplay = "id3" And curSong.idEntry = Match Or PLDisplay = "fnt" And curSong.Title = Match Then Return True
        Next
    End Function
    ''' <summary>
    ''' Falls back to the text before the first hyphen of the cleaned file title when the media has
    ''' no author, e.g. "C:\Music\daft punk - one more time.mp3" gives "Daft Punk"; with no hyphen
    ''' it gives "Unknown".
    ''' </summary>
    Public Function GetArtist(ByVal FileName As String) As String
        Dim NewTitle As String = GetTitle(FileName)
        GetArtist = w.newMedia(FileName).getItemInfo("author")
        If GetArtist = Nothing Then If NewTitle.Contains("-") Then GetArtist = NewTitle.Remove(NewTitle.IndexOf("-")) Else GetArtist = "Unknown"
        Return GetArtist.Trim
    End Function
    ''' <summary>
    ''' Mirror of GetArtist: with no name tag it takes the text after the first hyphen, e.g. "One
    ''' More Time", or the whole title when there is no hyphen.
    ''' </summary>
    Public Function GetName(ByVal FileName As String) As String
        Dim NewTitle As String = GetTitle(FileName)
        GetName = w.newMedia(FileName).getItemInfo("name")
        If GetName = Nothing Then If NewTitle.Contains("-") Then GetName = NewTitle.Substring(NewTitle.IndexOf("-") + 1) Else GetName = NewTitle
        Return GetName.Trim
    End Function
    ''' <summary>
    ''' Drops one leading zero so "03:45" becomes "3:45"; media without a duration string yields
    ''' "0:00".
    ''' </summary>
    Public Function GetLength(ByVal FileName As String) As String
        GetLength = w.newMedia(FileName).durationString
        If GetLength = Nothing Then Return "0:00"
        If GetLength.StartsWith("0") Then GetLength = GetLength.Substring(1)
    End Function
    ''' <summary>
    ''' Keeps only the part after the last directory separator, drops the extension and proper-cases
    ''' it, e.g. "...\daft punk - one.mp3" becomes "Daft Punk - One". A name with no dot is returned
    ''' as it stands, neither proper-cased nor trimmed.
    ''' </summary>
    Public Function GetTitle(ByVal FileName As String) As String
        GetTitle = FileName
        GetTitle = GetTitle.Substring(GetTitle.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
        If GetTitle.Contains(".") = False Then Return GetTitle
        GetTitle = GetTitle.Remove(GetTitle.LastIndexOf("."))
        GetTitle = StrConv(GetTitle, vbProperCase)
        Return GetTitle.Trim
    End Function
    ''' <summary>
    ''' Accepts only .mp3 and .wma files, case-insensitively, and rejects anything under a folder
    ''' named "incomplete". Any other extension falls through and returns False.
    ''' </summary>
    Public Function CheckSong(ByVal FileName As String) As Boolean
        Try
            FileName = FileName.ToLower()
            If FileName.Contains(IO.Path.DirectorySeparatorChar & "incomplete" & IO.Path.DirectorySeparatorChar) Then Return False
            If FileName.EndsWith(".mp3") Or FileName.EndsWith(".wma") Then
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Maps the displayed text back to a song with the same rule as SetCurSong, then removes it by
    ''' file name through RemoveFile.
    ''' </summary>
    Public Function RemoveSong(ByVal SongName As String) As Boolean
        For N As Integer = 1 To myPList.Count
            curSong = CType(myPList(N), clsSongInfo)
            If PLDisplay = "id3" And curSong.idEntry = SongName Or PLDisplay = "fnt" And curSong.Title = SongName Then Return RemoveFile(curSong.FileName)
        Next
    End Function
    ''' <summary>
    ''' FileName must be lower-case: it is the myPList key and is compared with the lower-cased
    ''' player URL. Returns False and changes nothing if the key is absent or no lstP item shows the
    ''' song's text.
    ''' </summary>
    Public Function RemoveFile(ByVal FileName As String) As Boolean
        If myPList.Contains(FileName) = False Then Return False
        curSong = CType(myPList(FileName), clsSongInfo)
        Dim SCRS As Boolean
        ' SCRS moves on to another song once the file is out of the list. The in-order mode goes
        ' on from the current URL, so the URL is cleared, stopping playback, only where no other
        ' song then starts.
        If w.URL.ToLower = FileName Then SCRS = True
        If LastSong = FileName Then LastSong = Nothing
        Dim SongX As String = IIf(PLDisplay = "id3", curSong.idEntry, curSong.Title)
        ' Only the first lstP item with matching text is removed, together with the myPList entry,
        ' so the two stay the same length.
        For N As Integer = 0 To playlist.lstP.Items.Count - 1
            Application.DoEvents()
            If playlist.lstP.Items(N).ToString = SongX Then
                playlist.lstP.Items.RemoveAt(N)
                myPList.Remove(FileName)
                ' Re-runs the search so the visible filtered list drops the removed song too.
                If playlist.lstP2.Visible Then playlist.DoSearch()
                CountSongs()
                If SCRS Then NextSong() : If w.URL.ToLower = FileName Then w.URL = ""
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Returns the full playlist size, but while the search list lstP2 is visible the label and the
    ''' clear-menu item follow the search result count instead.
    ''' </summary>
    Public Function CountSongs() As Integer
        Dim X As Integer = myPList.Count
        main.tray.Text = "Aero ~ Amp Xero [songs: " & X.ToString & "]"
        With playlist
            If .lstP2.Visible = False Then
                If X = 0 Then .ClearPlaylistToolStripMenuItem.Visible = False Else .ClearPlaylistToolStripMenuItem.Visible = True
                .lblPNum.Text = X.ToString
            Else
                .lblPNum.Text = .lstP2.Items.Count.ToString
                If .lblPNum.Text = "0" Then .ClearPlaylistToolStripMenuItem.Visible = False Else .ClearPlaylistToolStripMenuItem.Visible = True
            End If
        End With
        Return X
    End Function
    ''' <summary>
    ''' Appends to songs the file name of each playlist entry whose cleaned display text contains
    ''' the cleaned query. An empty query returns at once, leaving songs unchanged.
    ''' </summary>
    Public Sub FindSongs(ByVal SongString As String, ByVal songs As Collection)
        Dim TempString As String
        SongString = RS(SongString)
        If SongString = Nothing Then Exit Sub
        For X As Integer = 1 To myPList.Count
            Application.DoEvents()
            curSong = CType(myPList(X), clsSongInfo)
            ' Only the entry text loses - _ . and :. RS lower-cases both sides, so case is ignored.
            TempString = RS(IIf(PLDisplay = "id3", curSong.idEntry, curSong.Title))
            TempString = Replace(TempString, "-", "")
            TempString = Replace(TempString, "_", "")
            TempString = Replace(TempString, ".", "")
            TempString = Replace(TempString, ":", "")
            If TempString = Nothing Then Continue For
            If TempString.Contains(SongString) Then songs.Add(curSong.FileName)
        Next
    End Sub
    ''' <summary>
    ''' A blank name falls back to the last loaded playlist, else "default". Any existing file is
    ''' deleted, then each song is written as &lt;SONG&gt;, five tagged fields in a fixed order and
    ''' &lt;/SONG&gt;. LoadPlaylist reads exactly this layout by line position.
    ''' </summary>
    Public Function SavePlaylist(Optional ByVal FileName As String = "default") As Integer
        If RS(FileName) = Nothing Then FileName = IIf(LastPlaylist <> Nothing, LastPlaylist, "default")
        Dim NewFile As String = My.Application.Info.DirectoryPath & IO.Path.DirectorySeparatorChar & FixFile(FileName) & ".aml"
        If PlaylistExists(FileName) Then Kill(NewFile)
        Dim Writer As New IO.StreamWriter(NewFile), n As Integer, So As clsSongInfo
        For n = 1 To myPList.Count
            Application.DoEvents()
            So = CType(myPList(n), clsSongInfo)
            Writer.WriteLine("<SONG>")
            Writer.WriteLine("<DIR>" & So.FileName & "</DIR>")
            Writer.WriteLine("<ARTIST>" & So.Artist & "</ARTIST>")
            Writer.WriteLine("<NAME>" & So.Name & "</NAME>")
            Writer.WriteLine("<TITLE>" & So.Title & "</TITLE>")
            Writer.WriteLine("<LENGTH>" & So.Length & "</LENGTH>")
            Writer.WriteLine("</SONG>")
        Next
        Writer.Close()
        Writer.Dispose()
        ' Remembered so a later blank save or the saved settings point at this file.
        LastPlaylist = FixFile(FileName)
        Dim N2 As Integer = CountSongs()
        Return N2
    End Function
    ''' <summary>
    ''' With DefaultPath the name is resolved to a .aml file in the application folder and
    ''' remembered in LastPlaylist; otherwise FileName is used as a full path and LastPlaylist is
    ''' untouched. Songs are appended to the current list, and the count returned covers only songs
    ''' newly added.
    ''' </summary>
    Public Function LoadPlaylist(Optional ByVal FileName As String = "default", Optional ByVal DefaultPath As Boolean = True) As Integer
        If RS(FileName) = Nothing Then FileName = "default" : DefaultPath = True
        Dim NewFile As String
        If DefaultPath Then
            If PlaylistExists(FileName) = False Then Return 0
            FixFile(FileName)
            NewFile = My.Application.Info.DirectoryPath & IO.Path.DirectorySeparatorChar & FileName & ".aml"
            LastPlaylist = FileName
        Else
            NewFile = FileName
        End If
        Dim Reader As New IO.StreamReader(NewFile), SongLine As String = Nothing, L1, L2, L3, L4, L5 As String, Count As Integer
        While Not Reader.EndOfStream
            Application.DoEvents()
            ' Skips any lines up to the next "<SONG>" marker; reaching the end of file here ends
            ' the load.
            While SongLine <> "<SONG>"
                Application.DoEvents()
                If Reader.EndOfStream Then
                    Reader.Close()
                    Return Count
                Else
                    SongLine = Reader.ReadLine
                End If
            End While
            Try
                ' The file name is lower-cased to match the myPList key used everywhere else. Past
                ' the end, ReadLine gives Nothing and ToLower throws; the catch turns that into
                ' one more pass that finds the end of file.
                L1 = Reader.ReadLine.ToLower
                L2 = Reader.ReadLine
                L3 = Reader.ReadLine
                L4 = Reader.ReadLine
                L5 = Reader.ReadLine
                SongLine = Reader.ReadLine
                ' A block without "</SONG>" in the sixth line is dropped; SongLine is then not
                ' "<SONG>", so scanning resumes at the next marker.
                If SongLine <> "</SONG>" Then
                    Continue While
                End If
            Catch ex As Exception
                Continue While
            End Try
            ' An entry is skipped when any field lacks its tags, and also when its file is already
            ' in the list, so duplicates are never added.
            If Not StripTags(L1) Or Not StripTags(L2) Or Not StripTags(L3) Or Not StripTags(L4) Or Not StripTags(L5) Then
            ElseIf myPList.Contains(L1) = False Then
                Dim NewSong As New clsSongInfo
                With NewSong
                    .FileName = L1 : .Artist = L2 : .Name = L3 : .Title = L4 : .Length = L5
                End With
                myPList.Add(NewSong, L1)
                playlist.lstP.Items.Add(IIf(PLDisplay = "id3", NewSong.idEntry, NewSong.Title))
                Count += 1
            End If
        End While
        Reader.Close()
        Reader.Dispose()
        Return Count
    End Function
    ''' <summary>
    ''' Keeps the text between the first "&gt;" and the last "&lt;", e.g.
    ''' "&lt;DIR&gt;c:\a.mp3&lt;/DIR&gt;" becomes "c:\a.mp3". A line with no "&lt;" or no "&gt;"
    ''' makes Substring or Remove throw, so it returns False.
    ''' </summary>
    Public Function StripTags(ByRef FileLine As String) As Boolean
        Try
            FileLine = FileLine.Substring(FileLine.IndexOf(">") + 1)
            FileLine = FileLine.Remove(FileLine.LastIndexOf("<"))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub ClearPlaylist()
        ' Playback is stopped first, so no state event can look up a song in the emptied list.
        w.URL = ""
        myPList.Clear()
        curSong = Nothing
        LastSong = Nothing
        playlist.lstP.Items.Clear()
        playlist.lstP2.Items.Clear()
        CountSongs()
    End Sub
    ''' <summary>
    ''' Uses the same FixFile-based path as SavePlaylist; when the file is absent it falls through
    ''' and returns False.
    ''' </summary>
    Public Function PlaylistExists(ByVal FileName As String) As Boolean
        Dim NewFile As String = My.Application.Info.DirectoryPath & IO.Path.DirectorySeparatorChar & FixFile(FileName) & ".aml", PL As IO.FileInfo
        PL = New IO.FileInfo(NewFile)
        If PL.Exists Then Return True
    End Function
#End Region
#Region " Settings Handling Functions "
    ''' <summary>
    ''' Reads every setting with a built-in default and pushes the values into the config and
    ''' playlist forms. If FixSetting2 rejects a colour or the font, it returns False before the
    ''' trigger, play mode, display mode and the rest are read, and those keep their current values.
    ''' </summary>
    Public Function LoadSettings() As Boolean
        Chatsends.c1 = GetSetting("Aero", "Main", "c1", "#000000")
        Chatsends.c2 = GetSetting("Aero", "Main", "c2", "#000000")
        Chatsends.c3 = GetSetting("Aero", "Main", "c3", "#000000")
        Chatsends.font = GetSetting("Aero", "Main", "font", "Arial")
        Chatsends.prefix = GetSetting("Aero", "Main", "prefix", "( ")
        Chatsends.suffix = GetSetting("Aero", "Main", "suffix", " )")
        Chatsends.playing = GetSetting("Aero", "Main", "playing", "%a - %n")
        ' Booleans are stored as "1" or "0", which CBool turns into True or False.
        Chatsends.send = CBool(GetSetting("Aero", "Main", "cs", "1"))
        If FixSetting2(Chatsends.c1) = False Or FixSetting2(Chatsends.c2) = False Or FixSetting2(Chatsends.c3) = False Or FixSetting2(Chatsends.font) = False Then Return False
        trigger = GetSetting("Aero", "Main", "trigger", "")
        coms = CBool(GetSetting("Aero", "Main", "coms", "1"))
        LastPlaylist = GetSetting("Aero", "Main", "LastPlaylist", "default")
        PlayMode = GetSetting("Aero", "Main", "PlayMode", "random")
        PLDisplay = GetSetting("Aero", "Main", "PLDisplay", "id3")
        PlayOnly = CBool(GetSetting("Aero", "Main", "PlayOnly", "0"))
        playlist.chkPOnly.Checked = PlayOnly
        AutoSave = CBool(GetSetting("Aero", "Main", "AutoSave", "1"))
        If RS(LastPlaylist) = Nothing Then LastPlaylist = "default"
        With config
            .c1.Text = GetSetting("Aero", "Main", "c1", "#000000")
            .c2.Text = GetSetting("Aero", "Main", "c2", "#000000")
            .c3.Text = GetSetting("Aero", "Main", "c3", "#000000")
            .fontx.Text = GetSetting("Aero", "Main", "font", "Arial")
            .prefix.Text = GetSetting("Aero", "Main", "prefix", "")
            .suffix.Text = GetSetting("Aero", "Main", "suffix", "")
            .playing.Text = GetSetting("Aero", "Main", "playing", "%a - %n")
            .trigger.Text = GetSetting("Aero", "Main", "trigger", "")
            ' These boxes are inverted: checked means commands, or chat sends, are turned off.
            .chkComs.Checked = Not coms
            .chkAutoSave.Checked = AutoSave
            .chkCS.Checked = Not Chatsends.send
            If PlayMode = "next" Then .optOrder.Checked = True Else .optRandom.Checked = True
        End With
        Select Case PLDisplay
            Case "id3" : playlist.optID3.Checked = True
            Case "fnt" : playlist.optFNT.Checked = True
            ' Any unknown display mode is normalised to id3 so the lookups that compare PLDisplay
            ' keep working.
            Case Else : playlist.optID3.Checked = True : PLDisplay = "id3"
        End Select
        Return True
    End Function
    ''' <summary>
    ''' Blank values are replaced with the same defaults LoadSettings uses before saving, and
    ''' Booleans are written as "1" or "0" to round-trip through CBool.
    ''' </summary>
    Public Sub SaveSettings()
        If RS(LastPlaylist) = Nothing Then LastPlaylist = "default"
        If RS(PLDisplay) = Nothing Then PLDisplay = "id3"
        If RS(PlayMode) = Nothing Then PlayMode = "random"
        SaveSetting("Aero", "Main", "LastPlaylist", LastPlaylist)
        SaveSetting("Aero", "Main", "PLDisplay", PLDisplay)
        SaveSetting("Aero", "Main", "PlayMode", PlayMode)
        SaveSetting("Aero", "Main", "PSearch", IIf(playlist.txtPSearch.Text <> Nothing, playlist.txtPSearch.Text, ""))
        SaveSetting("Aero", "Main", "trigger", trigger)
        SaveSetting("Aero", "Main", "AutoSave", IIf(AutoSave, "1", "0").ToString)
        SaveSetting("Aero", "Main", "PlayOnly", IIf(PlayOnly, "1", "0").ToString)
        SaveSetting("Aero", "Main", "coms", IIf(coms, "1", "0").ToString)
        SaveSetting("Aero", "Main", "cs", IIf(Chatsends.send, "1", "0").ToString)
        SaveSetting("Aero", "Main", "c1", IIf(Chatsends.c1 <> Nothing, Chatsends.c1, ""))
        SaveSetting("Aero", "Main", "c2", IIf(Chatsends.c2 <> Nothing, Chatsends.c2, ""))
        SaveSetting("Aero", "Main", "c3", IIf(Chatsends.c3 <> Nothing, Chatsends.c3, ""))
        SaveSetting("Aero", "Main", "font", IIf(Chatsends.font <> Nothing, Chatsends.font, ""))
        SaveSetting("Aero", "Main", "prefix", IIf(Chatsends.prefix <> Nothing, Chatsends.prefix, ""))
        SaveSetting("Aero", "Main", "suffix", IIf(Chatsends.suffix <> Nothing, Chatsends.suffix, ""))
        SaveSetting("Aero", "Main", "playing", IIf(Chatsends.playing <> Nothing, Chatsends.playing, ""))
    End Sub
#End Region
#Region " Add Classes Handling "
    ''' <summary>
    ''' Drops the finished adder's entry from ClassAddresses by its ID. Only when SendNum is set
    ''' does it clear AddingSongs and announce how many songs were added.
    ''' </summary>
    Public Sub AddedSongs(ByVal Number As Integer, ByVal TheClass As clsSongAdder, ByVal MyID As String, ByVal SendNum As Boolean)
        ClassAddresses.Remove(MyID.ToString)
        TheClass = Nothing
        If SendNum = True Then AddingSongs = False : SendToChat("%c1%Added %c2%" & Number & "%c1% songs")
    End Sub
#End Region
#Region " WMP Functions "
    ''' <summary>
    ''' Transitioning is Static, so it survives between events. It is set by Stopped or MediaEnded
    ''' and cleared by Playing. A Transitioning event advances to the next song only right after a
    ''' stop or end while IsPlaying is True, and it clears the flag first so one stop advances once.
    ''' </summary>
    Private Sub w_PlayStateChange(ByVal NewState As Integer) Handles w.PlayStateChange
        Static Transitioning As Boolean
        Select Case NewState
            Case WMPLib.WMPPlayState.wmppsStopped
                Transitioning = True
            Case WMPLib.WMPPlayState.wmppsPlaying
                Transitioning = False
                Dim msg As String = w.currentMedia.sourceURL.ToLower()
                ' The lower-cased source URL is the myPList key, so the song info is fetched
                ' directly.
                NowPlaying = CType(myPList.Item(msg), clsSongInfo)
                Dim tempme As String = Chatsends.playing
                ParsePlaying(tempme)
                SendToChat("%c1%" & tempme)
                IsPlaying = True
            Case WMPLib.WMPPlayState.wmppsMediaEnded
                Transitioning = True
            Case WMPLib.WMPPlayState.wmppsTransitioning
                If Not Transitioning Or Not IsPlaying Then Exit Sub
                Transitioning = False
                NextSong()
        End Select
    End Sub
    ''' <summary>
    ''' Replaces %a, %n, %t and %l with the current song's artist, name, title and length, e.g. "%a
    ''' - %n" gives "Daft Punk - One More Time". NowPlaying must already be set.
    ''' </summary>
    Public Sub ParsePlaying(ByRef Message As String)
        Message = Message.Replace("%a", NowPlaying.Artist)
        Message = Message.Replace("%n", NowPlaying.Name)
        Message = Message.Replace("%t", NowPlaying.Title)
        Message = Message.Replace("%l", NowPlaying.Length)
    End Sub
    ''' <summary>
    ''' With a song given, it loads it and records the previous URL as LastSong when the song
    ''' changes. With none and nothing loaded, it plays the selected item of the visible list, or
    ''' its first item, by mapping the displayed text back through SetCurSong. With a song loaded,
    ''' it toggles between pause, which is announced, and play.
    ''' </summary>
    Public Sub PlaySong(Optional ByVal Song As String = Nothing)
        If Song <> Nothing Then
            If w.URL.ToLower <> Song.ToLower Then LastSong = w.URL.ToLower
            w.URL = Song
        Else
            If w.URL = Nothing Then
                If playlist.lblPNum.Text = "0" Then Exit Sub
                Dim strText As String
                If playlist.lstP2.Visible Then
                    If playlist.lstP2.SelectedIndex < 0 Then
                        strText = playlist.lstP2.Items(0).ToString
                    Else
                        strText = playlist.lstP2.Items.Item(playlist.lstP2.SelectedIndex).ToString
                    End If
                Else
                    If playlist.lstP.SelectedIndex < 0 Then
                        strText = playlist.lstP.Items(0).ToString
                    Else
                        strText = playlist.lstP.Items.Item(playlist.lstP.SelectedIndex).ToString
                    End If
                End If
                If SetCurSong(strText) = False Then Exit Sub
                PlaySong(curSong.FileName)
            ElseIf w.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                w.controls.pause()
                SendToChat("%c1%Song %c2%paused")
            Else
                w.controls.play()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Candidates are the search results when PlayOnly is set, else every song in playlist order.
    ''' Random mode picks a 1-based index from Ran. Next mode plays the entry after the current URL,
    ''' wrapping from the last to the first: with three candidates and the third playing, X becomes
    ''' 1.
    ''' </summary>
    Public Sub NextSong()
        Dim PStuff As New Collection, X As Integer
        If myPList.Count = 0 Then Exit Sub
        If PlayOnly Then
            FindSongs(playlist.txtPSearch.Text, PStuff)
        Else
            For X = 1 To myPList.Count
                curSong = CType(myPList(X), clsSongInfo)
                PStuff.Add(curSong.FileName)
            Next
        End If
        ' With no search results there is nothing to play.
        If PStuff.Count = 0 Then Exit Sub
        Select Case PlayMode
            Case "random" : PlaySong(PStuff(CInt(Ran(PStuff.Count, 1))).ToString)
            Case "next"
                If w.URL <> Nothing Then
                    For X = 1 To PStuff.Count
                        If PStuff(X).ToString = w.URL.ToLower Then
                            If X = PStuff.Count Then X = 1 Else X += 1
                            PlaySong(PStuff(X).ToString)
                            Exit Sub
                        End If
                    Next
                    ' The current song is not among the candidates, for example outside the search
                    ' results, so the first candidate is played. With no URL loaded, next mode
                    ' does nothing.
                    PlaySong(PStuff(1).ToString)
                End If
            Case Else
                ' An unknown mode is reset to random, so the retry takes the random branch and
                ' cannot loop.
                PlayMode = "random"
                NextSong()
        End Select
    End Sub
    ''' <summary>
    ''' Only one step of history is kept: PlaySong stores the current URL as LastSong, so repeated
    ''' calls alternate between the last two songs.
    ''' </summary>
    Public Sub PreviousSong()
        If LastSong <> Nothing Then PlaySong(LastSong)
    End Sub
#End Region
#Region " AeroWindow Functions "
    ''' <summary>
    ''' Rebuilds lstP in myPList order with the new display text, then re-runs an active search so
    ''' lstP2 matches it too.
    ''' </summary>
    Public Sub DisplayChanged(ByVal Display As String)
        playlist.lstP.Items.Clear()
        PLDisplay = Display
        For N As Integer = 1 To myPList.Count
            Application.DoEvents()
            curSong = CType(myPList(N), clsSongInfo)
            playlist.lstP.Items.Add(IIf(PLDisplay = "id3", curSong.idEntry, curSong.Title))
        Next
        If playlist.lstP2.Visible Then playlist.DoSearch()
    End Sub
#End Region
End Module
