''' <summary>
''' The player's jobs, each tried as a user tries it, through the program's windows and modules.
''' </summary>
<Collection("Player")>
Public Class PlayerTests

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so every test starts from Restart(True): a fresh
    ''' program with no stored Aero settings, no .aml playlists in the program's folder, an empty
    ''' playlist and the chat drained.
    ''' </summary>
    Public Sub New()
        OnUI(Sub() Restart(True))
    End Sub

    ''' <summary>
    ''' Looks a song up by its full path, lower-cased because myPList is keyed that way; a path not
    ''' in the playlist makes the Collection lookup throw, which fails the test.
    ''' </summary>
    Private Shared Function Song(ByVal ParamArray Parts() As String) As clsSongInfo
        Return CType(myPList(SongFile(Parts).ToLower), clsSongInfo)
    End Function

    ''' <summary>
    ''' The entries as the list box holds them, in order, so whole lists can be compared at once.
    ''' </summary>
    Private Shared Function Shown(ByVal List As ListBox) As String()
        Return List.Items.Cast(Of String).ToArray
    End Function

    <Fact>
    Public Sub StartLoadsTheSettingsAndTheLastPlaylist()
        ' The settings are written after main.Close(), so they replace what closing the window
        ' saved, and Restart(False) keeps them for main_Load to read.
        OnUI(Sub()
                 Drop(Music)
                 SavePlaylist("mine")
                 main.Close()
                 SaveSetting("Aero", "Main", "AutoSave", "0")
                 SaveSetting("Aero", "Main", "PlayOnly", "1")
                 SaveSetting("Aero", "Main", "PSearch", "bar")
                 Restart(False)
                 ' The three dropped songs can only come back from a saved playlist, since Restart
                 ' cleared myPList before main_Load ran LoadPlaylist(LastPlaylist).
                 Assert.Equal("Aero ~ Amp Xero [songs: 3]", main.tray.Text)
                 Assert.Equal(3, playlist.lstP.Items.Count)
                 Assert.True(playlist.Visible)
                 ' Play Inclusive To Search is set before Auto-Save is read and the search box is filled.
                 Assert.False(AutoSave)
                 Assert.True(playlist.chkPOnly.Checked)
                 Assert.Equal("bar", playlist.txtPSearch.Text)
                 Assert.Equal({"Foo - Bar"}, Shown(playlist.lstP2))
                 Assert.Equal("1", playlist.lblPNum.Text)
                 Assert.Equal("0", GetSetting("Aero", "Main", "AutoSave"))
             End Sub)
    End Sub

    <Fact>
    Public Sub DroppedFilesAndFoldersAreAddedOnce()
        OnUI(Sub()
                 ' track01.mp3 arrives twice, inside Music and on its own, but AddSong skips a key
                 ' already in myPList; notes.txt and incomplete/half.mp3 are not taken.
                 Drop(Music, SongFile("track01.mp3"), SongFile("notes.txt"))
                 ' Only mp3 and wma, none under a folder named incomplete, and the file name gives a
                 ' title, artist and name where the tags are empty.
                 Assert.Equal({"Foo - Bar", "Plain Tune - No Tags", "Unknown - Third"}, Shown(playlist.lstP))
                 Assert.Equal("Track01", Song("track01.mp3").Title)
                 ' MakeSong writes 39 frames of 1152 samples at 44.1 kHz, about 1.02 s, shown as
                 ' 0:01; Third.wma holds text, so it has no length and shows 0:00.
                 Assert.Equal("0:01", Song("track01.mp3").Length)
                 Assert.Equal("0:00", Song("Sub", "Third.wma").Length)
                 ' Only newly added songs are counted; with the default font, colours, prefix and
                 ' suffix the line reads "( Added 3 songs )" wrapped in font tags.
                 Assert.Equal(ChatLine("Added <font color=""#000000"">3<font color=""#000000""> songs"), Chat())
                 ' Both songs under Sub are already listed, so the count stays 3, and no finished
                 ' adder is still held in ClassAddresses.
                 Drop(SongFile("Sub"))
                 Assert.Equal("3", playlist.lblPNum.Text)
                 Assert.Equal(0, ClassAddresses.Count)
             End Sub)
    End Sub

    <Fact>
    Public Sub PlayingAChosenSongAnnouncesIt()
        OnUI(Sub()
                 Drop(Music)
                 ' %a, %n, %t and %l take the artist, name, title and length, giving "Foo - Bar
                 ' (Track01, 0:01)".
                 Chatsends.playing = "%a - %n (%t, %l)"
                 playlist.lstP.SelectedItem = "Foo - Bar"
                 ' Drains the "Added" line so only the announcement is compared.
                 Chat()
                 playlist.PlaySongToolStripMenuItem.PerformClick()
                 Assert.Equal(SongFile("track01.mp3").ToLower, w.URL)
                 Assert.Equal(ChatLine("Foo - Bar (Track01, 0:01)"), Chat())
             End Sub)
    End Sub

    <Fact>
    Public Sub PlayPausesAndResumes()
        OnUI(Sub()
                 Drop(Music)
                 Chat()
                 ' With nothing playing, Play starts the first song of the list and announces it;
                 ' the next press pauses, the one after resumes and announces the song again.
                 main.cmdPlay.PerformClick()
                 Assert.Equal(SongFile("track01.mp3").ToLower, w.URL)
                 Assert.Equal(ChatLine("Foo - Bar"), Chat())
                 main.cmdPlay.PerformClick()
                 Assert.Equal(WMPLib.WMPPlayState.wmppsPaused, w.playState)
                 Assert.Equal(ChatLine("Song <font color=""#000000"">paused"), Chat())
                 main.cmdPlay.PerformClick()
                 Assert.Equal(WMPLib.WMPPlayState.wmppsPlaying, w.playState)
                 Assert.Equal(ChatLine("Foo - Bar"), Chat())
             End Sub)
    End Sub

    <Fact>
    Public Sub NextGoesInPlaylistOrderAndWhenASongEnds()
        OnUI(Sub()
                 Drop(SongFile("track01.mp3"), SongFile("Sub", "Plain Tune - No Tags.mp3"))
                 PlayMode = "next"
                 ' In "next" mode, Next from the last song of the list wraps round to the first.
                 PlaySong(Song("Sub", "Plain Tune - No Tags.mp3").FileName)
                 main.cmdNext.PerformClick()
                 Assert.Equal(Song("track01.mp3").FileName, w.URL)
                 Chat()
                 ' The stub's clock ends track01 after about a second; its tick is a Forms timer
                 ' on this thread, so WaitFor's DoEvents must pump it before the player moves on
                 ' to the next song in order.
                 WaitFor(Function() w.URL <> Song("track01.mp3").FileName)
                 Assert.Equal(Song("Sub", "Plain Tune - No Tags.mp3").FileName, w.URL)
                 Assert.Equal(ChatLine("Plain Tune - No Tags"), Chat())
             End Sub)
    End Sub

    <Fact>
    Public Sub NextPlaysOnlySearchResultsWhenAsked()
        OnUI(Sub()
                 Drop(Music)
                 playlist.txtPSearch.Text = "foo"
                 playlist.chkPOnly.Checked = True
                 ' Twenty presses, so a pick from outside the search results would very likely
                 ' show up, however the next song is chosen.
                 For N As Integer = 1 To 20
                     main.cmdNext.PerformClick()
                     Assert.Equal(Song("track01.mp3").FileName, w.URL)
                 Next
                 ' No result: the song plays on.
                 playlist.txtPSearch.Text = "no such song"
                 main.cmdNext.PerformClick()
                 Assert.Equal(Song("track01.mp3").FileName, w.URL)
             End Sub)
    End Sub

    <Fact>
    Public Sub PreviousPlaysTheSongBefore()
        OnUI(Sub()
                 Drop(Music)
                 PlaySong(Song("track01.mp3").FileName)
                 PlaySong(Song("Sub", "Third.wma").FileName)
                 ' Previous follows the songs played, not the list: before Third.wma in the list
                 ' comes Plain Tune, but track01.mp3 was played before it.
                 main.cmdPrevious.PerformClick()
                 Assert.Equal(Song("track01.mp3").FileName, w.URL)
             End Sub)
    End Sub

    <Fact>
    Public Sub SearchListsTheMatchesAndTheirCount()
        OnUI(Sub()
                 Drop(Music)
                 playlist.txtPSearch.Text = "foo bar"
                 Assert.True(playlist.lstP2.Visible)
                 Assert.Equal({"Foo - Bar"}, Shown(playlist.lstP2))
                 Assert.Equal("1", playlist.lblPNum.Text)
                 ' Typed on while "t" still fills the list: only the newer search shows.
                 playlist.BeginInvoke(New MethodInvoker(Sub() playlist.txtPSearch.Text = "plain"))
                 ' The search for "t" alone would match more than one song; the list must end up
                 ' with only the results of the later "plain".
                 playlist.txtPSearch.Text = "t"
                 Assert.Equal({"Plain Tune - No Tags"}, Shown(playlist.lstP2))
                 Assert.Equal("1", playlist.lblPNum.Text)
                 ' Clearing the search hides the results list, and the count goes back to the
                 ' whole playlist.
                 playlist.txtPSearch.Text = ""
                 Assert.False(playlist.lstP2.Visible)
                 Assert.Equal("3", playlist.lblPNum.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub EntriesShowAsTagsOrFileNameTitles()
        OnUI(Sub()
                 Drop(Music)
                 ' optFNT shows each song's Title, which comes from the file name, so track01.mp3
                 ' shows "Track01" though its tags say Foo and Bar.
                 playlist.optFNT.Checked = True
                 Assert.Equal({"Plain Tune - No Tags", "Third", "Track01"}, Shown(playlist.lstP))
                 playlist.optID3.Checked = True
                 Assert.Equal({"Foo - Bar", "Plain Tune - No Tags", "Unknown - Third"}, Shown(playlist.lstP))
             End Sub)
    End Sub

    <Fact>
    Public Sub RemovingThePlayingSongMovesOn()
        OnUI(Sub()
                 Drop(Music)
                 playlist.lstP.SelectedItem = "Foo - Bar"
                 playlist.PlaySongToolStripMenuItem.PerformClick()
                 ' Removing the playing song takes it out of both myPList and the list and starts
                 ' a song still in the playlist, since w.URL must be one of its keys.
                 playlist.RemoveSongToolStripMenuItem.PerformClick()
                 Assert.Equal({"Plain Tune - No Tags", "Unknown - Third"}, Shown(playlist.lstP))
                 Assert.False(myPList.Contains(SongFile("track01.mp3").ToLower))
                 Assert.Equal("2", playlist.lblPNum.Text)
                 Assert.True(myPList.Contains(w.URL))
                 ' The removed song's selection is gone, so a second Remove removes nothing.
                 playlist.RemoveSongToolStripMenuItem.PerformClick()
                 Assert.Equal("2", playlist.lblPNum.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub ClearEmptiesThePlaylistAndStops()
        OnUI(Sub()
                 Drop(Music)
                 ' Two songs are played first so there is a history for Previous to use after the
                 ' clear.
                 main.cmdPlay.PerformClick()
                 PlaySong(Song("Sub", "Third.wma").FileName)
                 playlist.ClearPlaylistToolStripMenuItem.PerformClick()
                 Assert.Equal(0, myPList.Count)
                 Assert.Empty(playlist.lstP.Items)
                 Assert.Equal("", w.URL)
                 Assert.Equal("Aero ~ Amp Xero [songs: 0]", main.tray.Text)
                 ' The songs played before are gone with the rest.
                 main.cmdPrevious.PerformClick()
                 Assert.Equal("", w.URL)
             End Sub)
    End Sub

    <Fact>
    Public Sub ClosingThePlaylistWindowHidesItTillTheProgramEnds()
        OnUI(Sub()
                 Drop(Music)
                 ' Closing only hides the window, keeping its entries, which cmdPlaylist shows
                 ' again.
                 playlist.Close()
                 Assert.False(playlist.Visible)
                 main.cmdPlaylist.PerformClick()
                 Assert.Equal(3, playlist.lstP.Items.Count)
                 Dim Shutdown As New FormClosingEventArgs(CloseReason.WindowsShutDown, False)
                 ' OnFormClosing is protected, so it is called by reflection; a Windows shutdown
                 ' must not be cancelled, or the program could not end.
                 GetType(Form).GetMethod("OnFormClosing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(playlist, New Object() {Shutdown})
                 Assert.False(Shutdown.Cancel)
             End Sub)
    End Sub

    <Fact>
    Public Sub PlaylistsAreSavedAndLoaded()
        OnUI(Sub()
                 Drop(Music)
                 ' With the default settings, closing main saves the playlist under LastPlaylist
                 ' and main_Load loads it again, so three songs come back.
                 Restart(False)
                 Assert.Equal("3", playlist.lblPNum.Text)
                 SavePlaylist("Party Mix")
                 Dim Saved As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Party Mix.aml")
                 Assert.True(IO.File.Exists(Saved))
                 ClearPlaylist()
                 ' LoadPlaylist returns the number of songs it added, and the titles from the file
                 ' come back as saved.
                 Assert.Equal(3, LoadPlaylist("Party Mix"))
                 Assert.Equal("Track01", Song("track01.mp3").Title)
                 ' A dropped playlist is read from the path as given.
                 Dim Dropped As String = IO.Path.Combine(Music, "..", "Lists", "Party.aml")
                 IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Dropped))
                 IO.File.Copy(Saved, Dropped, True)
                 ClearPlaylist()
                 Chat()
                 ' The playlist lies outside the program's folder; AddSongs loads it on the UI
                 ' thread and adds its count to the adder's total, so the chat reports three
                 ' songs.
                 Drop(Dropped)
                 Assert.Equal("3", playlist.lblPNum.Text)
                 Assert.Equal(ChatLine("Added <font color=""#000000"">3<font color=""#000000""> songs"), Chat())
             End Sub)
    End Sub

    <Fact>
    Public Sub APlaylistRecordThatLacksALineIsSkipped()
        OnUI(Sub()
                 IO.File.WriteAllLines(IO.Path.Combine(My.Application.Info.DirectoryPath, "damaged.aml"), {
                     "<SONG>", "<DIR>/a.mp3</DIR>", "<ARTIST>A</ARTIST>", "<NAME>B</NAME>", "<TITLE>A - B</TITLE>", "</SONG>",
                     "<SONG>", "<DIR>/C.mp3</DIR>", "<ARTIST>C</ARTIST>", "<NAME>D</NAME>", "<TITLE>C - D</TITLE>", "<LENGTH>1:00</LENGTH>", "</SONG>"})
                 ' The first record has no LENGTH line, so only the second is loaded, and its path
                 ' is stored lower-cased as the key.
                 Assert.Equal(1, LoadPlaylist("damaged"))
                 Assert.Equal({"C - D"}, Shown(playlist.lstP))
                 Assert.True(myPList.Contains("/c.mp3"))
             End Sub)
    End Sub

    <Fact>
    Public Sub ConfigurationIsStoredAndComesBack()
        OnUI(Sub()
                 config.Show()
                 config.fontx.Text = "Verdana" : config.c1.Text = "#ff0000" : config.prefix.Text = "["
                 config.suffix.Text = "]" : config.playing.Text = "%n by %a" : config.trigger.Text = "!"
                 config.optOrder.Checked = True : config.chkAutoSave.Checked = False
                 ' cmdUpdate stores the settings; after Restart(False) they are read back into
                 ' Chatsends, trigger, PlayMode and AutoSave, and optOrder maps to the "next"
                 ' mode.
                 config.cmdUpdate.PerformClick()
                 Restart(False)
                 Assert.Equal({"Verdana", "#ff0000", "[", "]", "%n by %a"}, {Chatsends.font, Chatsends.c1, Chatsends.prefix, Chatsends.suffix, Chatsends.playing})
                 Assert.Equal("!", trigger)
                 Assert.Equal("next", PlayMode)
                 Assert.False(AutoSave)
                 config.Show()
                 Assert.Equal("!", config.trigger.Text)
                 config.c2.Text = " "
                 ' A blank colour is trimmed to nothing and refused with an error box, which
                 ' MessageTitle's timer closes, and the stored c2 keeps its default.
                 Assert.Equal("Aero ~ Config Error", MessageTitle(Sub() config.cmdUpdate.PerformClick()))
                 Assert.Equal("#000000", GetSetting("Aero", "Main", "c2"))
             End Sub)
    End Sub

    <Fact>
    Public Sub NothingGoesToTheChatWithChatsendsOff()
        OnUI(Sub()
                 config.Show()
                 ' Checking chkCS and updating turns chatsends off, so neither the "Added" line
                 ' nor the song announcement reaches the chat.
                 config.chkCS.Checked = True
                 config.cmdUpdate.PerformClick()
                 Drop(Music)
                 main.cmdPlay.PerformClick()
                 Assert.Equal(SongFile("track01.mp3").ToLower, w.URL)
                 Assert.Equal("", Chat())
             End Sub)
    End Sub

End Class
