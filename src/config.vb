''' <summary>
''' Copies this form's textbox, checkbox and option values into shared SongStuff fields and calls
''' SongStuff.SaveSettings, but only after the FixSetting and RS checks accept the inputs. Loading
''' the form calls SongStuff.LoadSettings.
''' </summary>
Public Class config
    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click

        'error checking before saving for all textboxes
        If Functions.FixSetting(fontx) = False Or Functions.FixSetting(c1) = False Or _
            Functions.FixSetting(c2) = False Or Functions.FixSetting(c3) = False Or _
            Functions.RS(playing.Text) = Nothing _
            Then MsgBox("You left something blank! (besides prefix & suffix)", MsgBoxStyle.Exclamation, "Aero ~ Config Error") : Exit Sub

        'save the values:

        SongStuff.Chatsends.font = fontx.Text
        SongStuff.Chatsends.c1 = c1.Text
        SongStuff.Chatsends.c2 = c2.Text
        SongStuff.Chatsends.c3 = c3.Text
        SongStuff.Chatsends.prefix = prefix.Text
        SongStuff.Chatsends.suffix = suffix.Text
        SongStuff.Chatsends.playing = playing.Text
        SongStuff.trigger = trigger.Text
        ' Stored inverted: ticking chkCS sets send to False.
        SongStuff.Chatsends.send = (chkCS.Checked = False)
        ' Anything other than optRandom being checked saves "next".
        If optRandom.Checked = True Then
            SongStuff.PlayMode = "random"
        Else
            SongStuff.PlayMode = "next"
        End If

        ' Also inverted: ticking chkComs sets coms to False.
        SongStuff.coms = (chkComs.Checked = False)

        SongStuff.AutoSave = chkAutoSave.Checked

        ' Called only after every field above is assigned.
        SongStuff.SaveSettings()

    End Sub

    Private Sub config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SongStuff.LoadSettings()
    End Sub

End Class
