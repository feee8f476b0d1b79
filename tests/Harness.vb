''' <summary>
''' Runs the tests as the program runs: on one UI thread with a message loop, which owns the default
''' forms and the player's clock, with the chat room's lines captured.
''' </summary>
Module Harness
    Private UIThread As Form
    Private ChatLines As New IO.StringWriter
    Public ReadOnly Music As String = MakeMusic()

    Public Sub OnUI(ByVal Body As Action)
        If UIThread Is Nothing Then
            Dim Ready As New Threading.ManualResetEvent(False)
            Dim MessageLoop As New Threading.Thread(Sub()
                                                        UIThread = New Form
                                                        Dim Handle As IntPtr = UIThread.Handle
                                                        Ready.Set()
                                                        Application.Run()
                                                    End Sub)
            MessageLoop.IsBackground = True
            MessageLoop.SetApartmentState(Threading.ApartmentState.STA)
            MessageLoop.Start()
            Ready.WaitOne()
            Console.SetOut(ChatLines)
        End If
        Dim Failure As Exception = Nothing
        UIThread.Invoke(New MethodInvoker(Sub()
                                              Try
                                                  Body()
                                              Catch ex As Exception
                                                  Failure = ex
                                              End Try
                                          End Sub))
        If Failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    ''' <summary>Ends the program as closing the main window does, and starts it again; Forget starts it as new.</summary>
    Public Sub Restart(ByVal Forget As Boolean)
        main.Close()
        w.URL = ""
        myPList.Clear()
        LastSong = ""
        main = Nothing : playlist = Nothing : config = Nothing
        If Forget Then
            Try
                DeleteSetting("Aero")
            Catch ex As ArgumentException
            End Try
            For Each List As String In IO.Directory.GetFiles(My.Application.Info.DirectoryPath, "*.aml")
                IO.File.Delete(List)
            Next
        End If
        main.Show()
        Chat()
    End Sub

    ''' <summary>The lines sent to the chat room since the last call.</summary>
    Public Function Chat() As String
        Chat = ChatLines.ToString
        ChatLines.GetStringBuilder.Clear()
    End Function

    Public Function ChatLine(ByVal Text As String) As String
        Return "<font face=""Arial"">( <font color=""#000000"">" & Text & " )" & Environment.NewLine
    End Function

    Public Sub Drop(ByVal ParamArray Paths() As String)
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, Paths), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(playlist.lstP, New Object() {e})
        WaitFor(Function() AddingSongs = False)
    End Sub

    Public Sub WaitFor(ByVal Condition As Func(Of Boolean))
        Dim Limit As Date = Now.AddSeconds(10)
        Do Until Condition()
            Assert.True(Now < Limit, "timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Runs Action, closes the message box it shows, and returns that box's title.</summary>
    Public Function MessageTitle(ByVal Action As Action) As String
        Dim Title As String = Nothing
        Dim Closer As New Timer With {.Interval = 200}
        AddHandler Closer.Tick, Sub()
                                    For Each Box As Form In Application.OpenForms
                                        If Box.Modal Then Title = Box.Text : Box.Close() : Exit For
                                    Next
                                End Sub
        Closer.Start()
        Action()
        Closer.Dispose()
        Return Title
    End Function

    Public Function SongFile(ByVal ParamArray Parts() As String) As String
        Return IO.Path.Combine(Music, IO.Path.Combine(Parts))
    End Function

    ''' <summary>
    ''' Music/track01.mp3 (tagged Foo, Bar), Music/Sub/Plain Tune - No Tags.mp3, Music/Sub/Third.wma
    ''' (no real audio), Music/incomplete/half.mp3 and Music/notes.txt.
    ''' </summary>
    Private Function MakeMusic() As String
        MakeMusic = IO.Path.Combine(IO.Path.GetTempPath, "prjTurnItUpBitch tests", "Music")
        If IO.Directory.Exists(MakeMusic) Then IO.Directory.Delete(MakeMusic, True)
        MakeSong(IO.Path.Combine(MakeMusic, "track01.mp3"), "Foo", "Bar")
        MakeSong(IO.Path.Combine(MakeMusic, "Sub", "Plain Tune - No Tags.mp3"), Nothing, Nothing)
        MakeSong(IO.Path.Combine(MakeMusic, "incomplete", "half.mp3"), "Half", "Done")
        IO.File.WriteAllText(IO.Path.Combine(MakeMusic, "Sub", "Third.wma"), "no audio")
        IO.File.WriteAllText(IO.Path.Combine(MakeMusic, "notes.txt"), "no song")
    End Function

    ''' <summary>About a second of silent MPEG-1 layer III frames (128 kbit/s, 44.1 kHz), tagged where an artist is given.</summary>
    Private Sub MakeSong(ByVal Path As String, ByVal Artist As String, ByVal Title As String)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Path))
        Dim Frame(416) As Byte
        Frame(0) = &HFF : Frame(1) = &HFB : Frame(2) = &H90
        Using Song As IO.FileStream = IO.File.Create(Path)
            For N As Integer = 1 To 39
                Song.Write(Frame, 0, Frame.Length)
            Next
        End Using
        If Artist = Nothing Then Exit Sub
        Using Tags As TagLib.File = TagLib.File.Create(Path)
            Tags.Tag.Performers = New String() {Artist}
            Tags.Tag.Title = Title
            Tags.Save()
        End Using
    End Sub
End Module
