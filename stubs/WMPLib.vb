' Stand-in for Windows Media Player's COM control (WMPLib), which these machines lack. It holds only
' the members the player calls. It reads tags and length with TagLib# and makes no sound, but keeps
' time, so a playing file ends after its real length. Events come on the thread that sets URL or
' calls play() and pause(), the UI thread, and the clock ticks there too.
Namespace WMPLib

    ''' <summary>Windows Media Player's numbers for the states the player reads or the stand-in enters.</summary>
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsMediaEnded = 8
        wmppsTransitioning = 9
    End Enum

    Public Interface WindowsMediaPlayer
        Event PlayStateChange(ByVal NewState As Integer)
        Property URL() As String
        ReadOnly Property currentMedia() As IWMPMedia
        ReadOnly Property playState() As WMPPlayState
        ReadOnly Property controls() As IWMPControls
        Function newMedia(ByVal bstrURL As String) As IWMPMedia
    End Interface

    Public Interface IWMPControls
        Sub play()
        Sub pause()
    End Interface

    ''' <summary>A file's tags and length. A file TagLib# cannot read has empty tags and no length.</summary>
    Public Class IWMPMedia
        Public ReadOnly sourceURL As String
        Public ReadOnly durationString As String = ""
        Friend ReadOnly Duration As TimeSpan
        Private ReadOnly Artist As String = "", Title As String = ""

        Public Sub New(ByVal URL As String)
            sourceURL = URL
            Try
                Using Tags As TagLib.File = TagLib.File.Create(FindFile(URL))
                    Artist = If(Tags.Tag.FirstPerformer, "")
                    Title = If(Tags.Tag.Title, "")
                    Duration = Tags.Properties.Duration
                    durationString = Duration.ToString(If(Duration.TotalHours >= 1, "h\:mm\:ss", "mm\:ss"))
                End Using
            Catch ex As Exception
            End Try
        End Sub

        Public Function getItemInfo(ByVal bstrItemName As String) As String
            Select Case bstrItemName.ToLower
                Case "author" : Return Artist
                Case "name" : Return Title
                Case Else : Return ""
            End Select
        End Function

        ''' <summary>
        ''' The player hands on lower-cased paths, which Windows opens whatever their case on disk;
        ''' here each part of the path is looked up ignoring case.
        ''' </summary>
        Private Shared Function FindFile(ByVal Path As String) As String
            If IO.File.Exists(Path) Then Return Path
            Dim Found As String = IO.Path.GetPathRoot(Path)
            For Each Part As String In Path.Substring(Found.Length).Split(IO.Path.DirectorySeparatorChar)
                Found = IO.Directory.GetFileSystemEntries(Found).FirstOrDefault(Function(Entry) String.Equals(IO.Path.GetFileName(Entry), Part, StringComparison.OrdinalIgnoreCase))
                If Found Is Nothing Then Return Path
            Next
            Return Found
        End Function
    End Class

    Public Class WindowsMediaPlayerClass
        Implements WindowsMediaPlayer, IWMPControls

        Public Event PlayStateChange(ByVal NewState As Integer) Implements WindowsMediaPlayer.PlayStateChange
        Private Media As IWMPMedia, State As WMPPlayState = WMPPlayState.wmppsUndefined
        Private WithEvents Clock As New Windows.Forms.Timer
        Private Remaining As TimeSpan, Started As DateTime

        ''' <summary>Setting a file raises Transitioning, then Playing. "" stops with no event.</summary>
        Public Property URL() As String Implements WindowsMediaPlayer.URL
            Get
                Return If(Media Is Nothing, "", Media.sourceURL)
            End Get
            Set(ByVal value As String)
                Clock.Stop()
                Media = Nothing
                State = WMPPlayState.wmppsUndefined
                If value = "" Then Exit Property
                Media = newMedia(value)
                Remaining = Media.Duration
                ChangeState(WMPPlayState.wmppsTransitioning)
                play()
            End Set
        End Property

        Public ReadOnly Property currentMedia() As IWMPMedia Implements WindowsMediaPlayer.currentMedia
            Get
                Return Media
            End Get
        End Property

        Public ReadOnly Property playState() As WMPPlayState Implements WindowsMediaPlayer.playState
            Get
                Return State
            End Get
        End Property

        Public ReadOnly Property controls() As IWMPControls Implements WindowsMediaPlayer.controls
            Get
                Return Me
            End Get
        End Property

        Public Function newMedia(ByVal bstrURL As String) As IWMPMedia Implements WindowsMediaPlayer.newMedia
            Return New IWMPMedia(bstrURL)
        End Function

        ''' <summary>Plays on from where pause() held it. A file with no length never ends.</summary>
        Public Sub play() Implements IWMPControls.play
            If Media Is Nothing OrElse State = WMPPlayState.wmppsPlaying Then Exit Sub
            Started = DateTime.Now
            If Media.Duration > TimeSpan.Zero Then
                Clock.Interval = Math.Max(1, CInt(Remaining.TotalMilliseconds))
                Clock.Start()
            End If
            ChangeState(WMPPlayState.wmppsPlaying)
        End Sub

        Public Sub pause() Implements IWMPControls.pause
            If State <> WMPPlayState.wmppsPlaying Then Exit Sub
            Clock.Stop()
            Remaining -= DateTime.Now - Started
            ChangeState(WMPPlayState.wmppsPaused)
        End Sub

        ''' <summary>The end of the file: MediaEnded, then Transitioning, which the player answers with the next song.</summary>
        Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
            Clock.Stop()
            Remaining = Media.Duration
            ChangeState(WMPPlayState.wmppsMediaEnded)
            ChangeState(WMPPlayState.wmppsTransitioning)
        End Sub

        Private Sub ChangeState(ByVal NewState As WMPPlayState)
            State = NewState
            RaiseEvent PlayStateChange(NewState)
        End Sub
    End Class

End Namespace
