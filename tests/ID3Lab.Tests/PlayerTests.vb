Imports WMPLib

''' <summary>
''' Plays, pauses, seeks and steps through listed files with the form's Windows Media Player
''' control, reading its state back through WMPLib.
''' </summary>
Public Class PlayerTests

    ''' <summary>Two listed files of about ten seconds, the first selected.</summary>
    Private Shared Function OpenTwo(ByRef first As String) As ID3_Lab.MainForm
        Dim folder As String = NewFolder()
        ' Four hundred frames of 1152 samples at 44100 Hz come to about 10.4 seconds.
        first = MakeMp3(Path.Combine(folder, "a.mp3"), 400)
        Dim second As String = MakeMp3(Path.Combine(folder, "b.mp3"), 400)
        SetTags(second, Sub(v1, v2) v2.Title = "Second")
        Dim form As ID3_Lab.MainForm = OpenMainForm()
        AddFile(form, first)
        AddFile(form, second)
        ' AddFile left the second file selected, so the first is selected again to start each test
        ' from row 0.
        form.FileList.Items(0).Selected = True
        Application.DoEvents()
        Return form
    End Function

    Private Shared Sub Wait(ByVal milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        ' DoEvents pumps the form's messages between sleeps, so the player's events and timers
        ' run. A plain sleep on this thread would block them.
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    <Fact>
    Public Sub Play_pauses_and_Stop_stops_the_selected_file()
        Dim first As String = Nothing
        Using form As ID3_Lab.MainForm = OpenTwo(first)
            Assert.False(form.player_stop.Enabled)
            ' Raise calls the control's protected OnClick, as a user's click does.
            Raise(form.player_play, "OnClick", EventArgs.Empty)
            Assert.Equal(WMPPlayState.wmppsPlaying, form.wmp.playState)
            Assert.Equal(first, form.wmp.URL)
            Assert.True(form.player_stop.Enabled)
            Assert.True(form.PlayPanel.Enabled)
            ' A second click on play pauses, and a third resumes before Stop.
            Raise(form.player_play, "OnClick", EventArgs.Empty)
            Assert.Equal(WMPPlayState.wmppsPaused, form.wmp.playState)
            Raise(form.player_play, "OnClick", EventArgs.Empty)
            Raise(form.player_stop, "OnClick", EventArgs.Empty)
            Assert.Equal(WMPPlayState.wmppsStopped, form.wmp.playState)
            ' Stop also puts the seek bar back to 0.
            Assert.Equal(0, form.ProgressBar.Value)
        End Using
    End Sub

    <Fact>
    Public Sub Next_and_previous_select_the_neighbouring_file()
        Dim first As String = Nothing
        Using form As ID3_Lab.MainForm = OpenTwo(first)
            ' On the first row Previous is disabled, and on the last row Next is.
            Assert.False(form.player_prev.Enabled)
            Raise(form.player_next, "OnClick", EventArgs.Empty)
            Assert.True(form.FileList.Items(1).Selected)
            Assert.Equal("Second", form.txt_TitleV2.Text)
            Assert.False(form.player_next.Enabled)
            Raise(form.player_prev, "OnClick", EventArgs.Empty)
            Assert.True(form.FileList.Items(0).Selected)
        End Using
    End Sub

    <Fact>
    Public Sub Mute_volume_and_seek_reach_the_player()
        Dim first As String = Nothing
        Using form As ID3_Lab.MainForm = OpenTwo(first)
            Raise(form.player_mute, "OnClick", EventArgs.Empty)
            Assert.True(form.wmp.settings.mute)
            ' Moving the volume bar also unmutes the player, as the assertion after it shows.
            form.VolumeBar.Value = 30
            Raise(form.VolumeBar, "OnScroll", EventArgs.Empty)
            Assert.Equal(30, form.wmp.settings.volume)
            Assert.False(form.wmp.settings.mute)

            Raise(form.player_play, "OnClick", EventArgs.Empty)
            form.ProgressBar.Value = 50
            Raise(form.ProgressBar, "OnScroll", EventArgs.Empty)
            ' If the bar counts percent of the file, 50 of about 10.4 seconds is 5.2 seconds,
            ' inside the 5 to 6 range.
            Assert.InRange(form.wmp.Ctlcontrols.currentPosition, 5.0, 6.0)
            Assert.Equal(WMPPlayState.wmppsPlaying, form.wmp.playState)
        End Using
    End Sub

    <Fact>
    Public Sub While_playing_the_tracker_moves_the_seek_bar_and_Save_gives_the_file_back()
        Dim first As String = Nothing
        Using form As ID3_Lab.MainForm = OpenTwo(first)
            Raise(form.player_play, "OnClick", EventArgs.Empty)
            Wait(800)
            ' After 0.8 of about 10.4 seconds, roughly 8 percent, the tracker must have moved the
            ' bar, but not past 20.
            Assert.InRange(form.ProgressBar.Value, 1, 20)
            ' Saving tags while playing must give the file back to the player at the same URL,
            ' still playing and past half a second.
            form.btn_Write.PerformClick()
            Assert.Equal(WMPPlayState.wmppsPlaying, form.wmp.playState)
            Assert.Equal(first, form.wmp.URL)
            Assert.True(form.wmp.Ctlcontrols.currentPosition > 0.5)
        End Using
    End Sub

End Class
