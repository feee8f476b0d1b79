' Runs a playlist window with two lists: lstP holds the whole playlist, and lstP2 shows search
' results over it whenever the search box has text. Double-clicking a song, pressing Enter on it
' or choosing the play menu item each passes the selected item's text to SetCurSong and then plays
' curSong's file. Files dropped on either list are handed to a clsSongAdder, which runs on a new
' thread. Typing reruns DoSearch, and the Searches counter lets a newer search stop an older one
' that is paused in DoEvents. Each menu action works on lstP2 while it is visible and on lstP
' otherwise.
Imports System.Threading
Imports System.String
Imports Microsoft.VisualBasic.ControlChars

Public Class playlist

    ''' <summary>
    ''' Holds only the latest adder thread; a second drop replaces the reference while the earlier
    ''' thread keeps running.
    ''' </summary>
    Private t As Thread
    Private Searches As Integer ' searches begun, so one that typing has overtaken stops

    Public Sub New()
        InitializeComponent()
        AddHandler lstP.DragDrop, AddressOf lstP_DragDrop
        ' These are wired with AddHandler rather than Handles, and lstP2's handler forwards to
        ' lstP's, so a drop on either list adds songs the same way.
        AddHandler lstP2.DragDrop, AddressOf lstP2_DragDrop
    End Sub

#Region "Subs and Functions"

    Private Sub lstP_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstP.DoubleClick
        ' SelectedIndex is -1 when nothing is selected, so a double-click on empty space does
        ' nothing.
        If lstP.SelectedIndex >= 0 Then
            '==-- set the current song
            If SetCurSong(lstP.Items(lstP.SelectedIndex).ToString) = False Then Return
            PlaySong(curSong.FileName)
        End If
    End Sub
    Private Sub lstP_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstP.DragEnter
        ' Only file drops get the Copy effect; any other data keeps the None effect, so the drop
        ' is refused and DragDrop is not raised.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
    Private Sub lstP_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' The dropped files and folders are added on t by a clsSongAdder, registered under its ID.
        Dim Adder As New clsSongAdder(CType(e.Data.GetData(DataFormats.FileDrop), String()), Me)
        ' The adder is registered and AddingSongs is set before the thread starts, so both are in
        ' place by the time AddSongs runs.
        ClassAddresses.Add(Adder, Adder.ID)
        AddingSongs = True
        t = New Thread(AddressOf Adder.AddSongs)
        t.Start()
    End Sub
    Private Sub lstP2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstP2.DoubleClick
        If lstP2.SelectedIndex >= 0 Then
            '==-- set the current song
            If SetCurSong(lstP2.Items(lstP2.SelectedIndex).ToString) = False Then Return
            PlaySong(curSong.FileName)
        End If
    End Sub
    Private Sub lstP2_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstP2.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
    Private Sub lstP2_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        lstP_DragDrop(sender, e)
    End Sub
    Private Sub txtPSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPSearch.TextChanged
        DoSearch()
    End Sub
    Public Sub DoSearch()
        Dim PSColl As New Collection, i As Integer
        ' Suppose typing "a" then "b" quickly: the first call takes Search = 1, the keystroke
        ' handled in its DoEvents makes Searches = 2 and refills lstP2, and when the first call
        ' resumes, 1 <> 2 makes it exit without adding stale items.
        Searches += 1
        Dim Search As Integer = Searches
        ' In VB an empty string equals Nothing, so clearing the box takes the Else branch and
        ' shows the full list again.
        If txtPSearch.Text <> Nothing Then
            lstP2.Items.Clear()
            lstP2.Visible = True
            FindSongs(txtPSearch.Text, PSColl)
            ' A search begun during DoEvents has filled the list anew; this one stops.
            If Search <> Searches Then Exit Sub
            For i = 1 To PSColl.Count
                Application.DoEvents()
                If Search <> Searches Then Exit Sub
                ' Each entry of PSColl is used to look up a song in myPList, and curSong is
                ' reassigned for every result.
                curSong = myPList.Item(PSColl.Item(i))
                ' PLDisplay "id3" shows the tag entry; any other value shows the title.
                lstP2.Items.Add(IIf(PLDisplay = "id3", curSong.idEntry(), curSong.Title))
            Next i
            ' With a search active the count label shows matches only, and the Clear item is
            ' hidden when there are none.
            lblPNum.Text = PSColl.Count.ToString
            If PSColl.Count = 0 Then
                ClearPlaylistToolStripMenuItem.Visible = False
            Else
                ClearPlaylistToolStripMenuItem.Visible = True
            End If
        Else
            lstP2.Visible = False
            lstP2.Items.Clear()
            ' With no search the label falls back to the whole playlist's count.
            lblPNum.Text = myPList.Count.ToString
            If myPList.Count = 0 Then
                ClearPlaylistToolStripMenuItem.Visible = False
            Else
                ClearPlaylistToolStripMenuItem.Visible = True
            End If
        End If
    End Sub
    Private Sub playlist_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closed by the user, the form is hidden instead, so the instance keeps its lists and
        ' search text and can be shown again; the program's or Windows' end closes it.
        If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        e.Cancel = True
        Me.Hide()
    End Sub
    Private Sub lstP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstP.KeyPress
        ' Cr is the carriage return that the Enter key sends in KeyPress.
        If e.KeyChar = Cr Then
            If lstP.SelectedIndex >= 0 Then 'if valid index then...
                '==-- set the current song
                If SetCurSong(lstP.Items(lstP.SelectedIndex).ToString) = False Then Return
                PlaySong(curSong.FileName)
            End If
        End If
    End Sub
    Private Sub lstP2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstP2.KeyPress
        If e.KeyChar = Cr Then
            If lstP2.SelectedIndex >= 0 Then 'if valid index then...
                '==-- set the current song
                If SetCurSong(lstP2.Items(lstP2.SelectedIndex).ToString) = False Then Return
                PlaySong(curSong.FileName)
            End If
        End If
    End Sub

    Private Sub SelectListItem()
        ' Selects the item under the mouse in the visible list, or none where there is no item.
        Dim List As ListBox = IIf(lstP2.Visible, lstP2, lstP)
        ' MousePosition is in screen coordinates, so it is converted to the list's client
        ' coordinates before the hit test.
        List.SelectedIndex = List.IndexFromPoint(List.PointToClient(MousePosition))
    End Sub

    Private Sub lstP_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstP.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' A right click selects the item under the mouse first, so the menu items that act on
            ' the selection match what was clicked.
            SelectListItem()
            If lstP.SelectedIndex < 0 Then
                PlaySongToolStripMenuItem.Visible = False
                RemoveSongToolStripMenuItem.Visible = False
            Else
                PlaySongToolStripMenuItem.Visible = True
                RemoveSongToolStripMenuItem.Visible = True
            End If
        End If
    End Sub

    Private Sub lstP2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstP2.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            SelectListItem()
            If lstP2.SelectedIndex < 0 Then
                PlaySongToolStripMenuItem.Visible = False
                RemoveSongToolStripMenuItem.Visible = False
            Else
                PlaySongToolStripMenuItem.Visible = True
                RemoveSongToolStripMenuItem.Visible = True
            End If
        End If
    End Sub

    Private Sub chkPOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPOnly.CheckedChanged
        ' The box's state is saved as "1" or "0".
        PlayOnly = chkPOnly.CheckState
        ' Only this setting is saved: LoadSettings sets the box before it has read the others.
        SaveSetting("Aero", "Main", "PlayOnly", IIf(PlayOnly, "1", "0").ToString)
    End Sub

#End Region

#Region "ID3 Tag and Filename Options"

    Private Sub optID3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optID3.CheckedChanged
        ' CheckedChanged fires on both the radio button being checked and the one being cleared,
        ' so the Checked test makes DisplayChanged run once per switch.
        If optID3.Checked Then DisplayChanged("id3")
    End Sub
    Private Sub optFNT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFNT.CheckedChanged
        If optFNT.Checked Then DisplayChanged("fnt")
    End Sub

#End Region

#Region "Context & File Menu (handlers)"

    Private Sub RemoveSongToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveSongToolStripMenuItem.Click
        ' MouseDown hides this item when nothing is selected, but a menu opened by keyboard
        ' shows it as last set.
        If lstP2.Visible = False Then
            If lstP.SelectedIndex < 0 Then Exit Sub
            RemoveSong(lstP.Items(lstP.SelectedIndex).ToString)
        Else
            If lstP2.SelectedIndex < 0 Then Exit Sub
            RemoveSong(lstP2.Items(lstP2.SelectedIndex).ToString)
        End If
    End Sub
    Private Sub playlist_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Select Case PLDisplay
            ' Setting Checked here can raise the CheckedChanged handlers, which call
            ' DisplayChanged as well; a PLDisplay other than "id3" or "fnt" leaves both buttons
            ' unchecked.
            Case "id3" : optID3.Checked = True
            Case "fnt" : optFNT.Checked = True
        End Select
        DisplayChanged(PLDisplay)
        ' Setting the text raises TextChanged, which runs DoSearch, so the saved search is applied
        ' again when the form loads.
        txtPSearch.Text = GetSetting("Aero", "Main", "PSearch")
    End Sub
    Private Sub PlaySongToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlaySongToolStripMenuItem.Click
        Dim Itm As String
        ' A visible lstP2 means search results are showing, so the selection is read from that
        ' list.
        If lstP2.Visible = False Then
            If lstP.SelectedIndex < 0 Then Exit Sub
            Itm = lstP.Items(lstP.SelectedIndex).ToString
        Else
            If lstP2.SelectedIndex < 0 Then Exit Sub
            Itm = lstP2.Items(lstP2.SelectedIndex).ToString
        End If
        '==-- set the current song
        If SetCurSong(Itm) = False Then Exit Sub
        PlaySong(curSong.FileName)
    End Sub

    Private Sub ClearPlaylistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearPlaylistToolStripMenuItem.Click
        ClearPlaylist()
    End Sub

#End Region

End Class
