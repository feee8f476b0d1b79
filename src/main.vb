''' <summary>
''' Main window, the application's main form: the player's buttons, and the tray icon whose text
''' CountSongs sets to the song count.
''' </summary>
Public Class main

    Private Sub main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadSettings()
        LoadPlaylist(LastPlaylist)
        CountSongs()
        playlist.Show()
    End Sub

    Private Sub main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If AutoSave Then SavePlaylist(LastPlaylist)
        SaveSettings()
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        PreviousSong()
    End Sub

    Private Sub cmdPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlay.Click
        PlaySong()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        NextSong()
    End Sub

    Private Sub cmdPlaylist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlaylist.Click
        playlist.Show()
    End Sub

    Private Sub cmdConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfig.Click
        config.Show()
    End Sub

    ' Cancel gives "", which SavePlaylist and LoadPlaylist take for the last or the default playlist.
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SavePlaylist(InputBox("Save the playlist as:", "Aero ~ Save Playlist", LastPlaylist))
    End Sub

    Private Sub cmdLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoad.Click
        LoadPlaylist(InputBox("Load which playlist?", "Aero ~ Load Playlist", LastPlaylist))
        CountSongs()
    End Sub

End Class
