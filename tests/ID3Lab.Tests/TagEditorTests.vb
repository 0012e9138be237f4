''' <summary>
''' Edits the tag editor's fields for a file whose v1 and v2 tags start the same, then saves,
''' clears, reloads and copies between versions, checking both the form and the file that
''' TagLibSharp reads back. OpenTagged writes both tags with the same title, artist, track, genre
''' and comment, so any difference a test sees comes from its own edits. The v2 tag is set to
''' version 3 by SetTags, and the save must keep that version.
''' </summary>
Public Class TagEditorTests

    ''' <summary>A listed and selected MP3 whose two tags hold the same title, artist and comment.</summary>
    Private Shared Function OpenTagged(ByRef mp3 As String) As ID3_Lab.MainForm
        mp3 = MakeMp3(Path.Combine(NewFolder(), "song.mp3"))
        SetTags(mp3, Sub(v1, v2)
                         v1.Title = "Song"
                         v1.Performers = {"Singer"}
                         v1.Track = 2
                         v1.Genres = {"Pop"}
                         v1.Comment = "first comment"
                         ' The comment goes into a v2 comment frame with an empty description and
                         ' language "eng". The save test checks that a single such frame remains.
                         TagLib.Id3v2.CommentsFrame.Get(v2, "", "eng", True).Text = "first comment"
                         v2.Genres = {"Pop"}
                         v2.TrackCount = 3
                         v2.Title = "Song"
                         v2.Performers = {"Singer"}
                         v2.Track = 2
                     End Sub)
        Dim form As ID3_Lab.MainForm = OpenMainForm()
        AddFile(form, mp3)
        Return form
    End Function

    <Fact>
    Public Sub Save_Tags_writes_both_versions_and_the_file_read_again_shows_them()
        Dim mp3 As String = Nothing
        Using form As ID3_Lab.MainForm = OpenTagged(mp3)
            ' Forty characters are cut to the v1 field's 30 on save, in the box as well as in the
            ' file.
            form.txt_TitleV1.Text = New String("t"c, 40)
            form.txt_YearV1.Text = "2001"
            form.cmb_GenreV1.Text = "Jazz"
            form.txt_TitleV2.Text = "A title longer than thirty characters"
            form.txt_ArtistV2.Text = "AC/DC"
            form.txt_TrackNumV2.Text = "4"
            form.txt_TrackCountV2.Text = "9"
            form.txt_YearV2.Text = "2002"
            form.cmb_GenreV2.Text = "Jazz"
            form.chk_IsRemixV2.Checked = True
            form.txt_CommentsV2.Text = "second comment"
            form.btn_Write.PerformClick()
            Assert.Equal(New String("t"c, 30), form.txt_TitleV1.Text)

            ' Clear empties the boxes, and Reset fills them again from the file as saved.
            form.clear.PerformClick()
            Assert.Equal("", form.txt_TitleV2.Text)
            Assert.Equal("", form.cmb_GenreV1.Text)
            Assert.Equal("", form.cmb_GenreV2.Text)
            form.btn_reset.PerformClick()
            Assert.Equal(New String("t"c, 30), form.txt_TitleV1.Text)
            Assert.Equal("2001", form.txt_YearV1.Text)
            Assert.Equal("Jazz", form.cmb_GenreV1.Text)
            Assert.Equal("A title longer than thirty characters", form.txt_TitleV2.Text)
            Assert.Equal("AC/DC", form.txt_ArtistV2.Text)
            Assert.Equal("9", form.txt_TrackCountV2.Text)
            Assert.Equal("2002", form.txt_YearV2.Text)
            Assert.Equal("Jazz", form.cmb_GenreV2.Text)
            Assert.True(form.chk_IsRemixV2.Checked)
            Assert.False(form.chk_IsCoverV2.Checked)
        End Using
        Dim saved As TagLib.File = ReadTags(mp3)
        Assert.Equal(New String("t"c, 30), saved.GetTag(TagLib.TagTypes.Id3v1).Title)
        Dim v2 As TagLib.Id3v2.Tag = CType(saved.GetTag(TagLib.TagTypes.Id3v2), TagLib.Id3v2.Tag)
        Assert.Equal(3, v2.Version)
        ' Track and count are saved together in TRCK as "4/9".
        Assert.Equal("4/9", TagLib.Id3v2.TextInformationFrame.Get(v2, "TRCK", False).Text(0))
        Assert.Equal(2002UI, v2.Year)
        Dim comment As TagLib.Id3v2.CommentsFrame = v2.GetFrames(Of TagLib.Id3v2.CommentsFrame)().Single()
        Assert.Equal("second comment", comment.Text)
        Assert.Equal("eng", comment.Language)
    End Sub

    <Fact>
    Public Sub A_track_number_above_the_count_opens_the_track_dialog_before_saving()
        Dim mp3 As String = Nothing
        Using form As ID3_Lab.MainForm = OpenTagged(mp3)
            ' With a track number of 12 above a count of 10, the save opens the track dialog.
            ' Cancel stops the save, so the file keeps its title "Song".
            form.txt_TrackNumV2.Text = "12"
            form.txt_TrackCountV2.Text = "10"
            form.txt_TitleV2.Text = "Not saved"
            Using answerer As New DialogAnswerer(DialogAnswerer.Click("Cancel"))
                form.btn_Write.PerformClick()
                Assert.Contains("Track Number is greater than the Track Count", answerer.Seen.Single())
            End Using
            Assert.Equal("Song", ReadTags(mp3).GetTag(TagLib.TagTypes.Id3v2).Title)

            Using answerer As New DialogAnswerer(Sub(dialog)
                                                     ' The dialog's count is raised to 12 before OK, so
                                                     ' the save goes on and the form's count box shows
                                                     ' 12.
                                                     CType(dialog, ID3_Lab.track).tcount.Text = "12"
                                                     DialogAnswerer.Click("OK")(dialog)
                                                 End Sub)
                form.btn_Write.PerformClick()
            End Using
            Assert.Equal("12", form.txt_TrackCountV2.Text)
        End Using
        Dim v2 As TagLib.Tag = ReadTags(mp3).GetTag(TagLib.TagTypes.Id3v2)
        Assert.Equal("Not saved", v2.Title)
        Assert.Equal(12UI, v2.TrackCount)
    End Sub

    <Fact>
    Public Sub An_unchecked_version_is_removed_from_the_file_on_save()
        Dim mp3 As String = Nothing
        Using form As ID3_Lab.MainForm = OpenTagged(mp3)
            ' Unchecking v1 disables its panel and the copy-to-v2 button.
            form.chk_WriteID3v1Tag.Checked = False
            Assert.False(form.Panelv1.Enabled)
            Assert.False(form.totwo.Enabled)
            form.btn_Write.PerformClick()
            ' Read again, the tag the file no longer has is empty, not filled from the other.
            form.btn_reset.PerformClick()
            Assert.False(form.chk_WriteID3v1Tag.Checked)
            Assert.Equal("", form.txt_TitleV1.Text)
            ' After the save the file has only a v2 tag on disk.
            Assert.Equal(TagLib.TagTypes.Id3v2, ReadTags(mp3).TagTypesOnDisk)

            ' Checked again, the new v1 tag is saved without a genre, as none is selected.
            form.chk_WriteID3v1Tag.Checked = True
            form.btn_Write.PerformClick()
        End Using
        Assert.Empty(ReadTags(mp3).GetTag(TagLib.TagTypes.Id3v1).Genres)
    End Sub

    <Fact>
    Public Sub Copying_between_versions_cuts_to_the_v1_sizes_and_refuses_a_track_above_255()
        Dim mp3 As String = Nothing
        Using form As ID3_Lab.MainForm = OpenTagged(mp3)
            form.txt_TitleV2.Text = New String("x"c, 35)
            ' A track of 300 is refused as a whole: the title isn't copied either, and v1 keeps
            ' "Song" and 2.
            form.txt_TrackNumV2.Text = "300"
            Using answerer As New DialogAnswerer()
                form.toone.PerformClick()
                Assert.Contains("must be less than 256", answerer.Seen.Single())
            End Using
            Assert.Equal("2", form.txt_TrackNumV1.Text)
            Assert.Equal("Song", form.txt_TitleV1.Text)

            form.txt_TrackNumV2.Text = "7"
            ' With a valid track, the 35-character title is cut to 30 on the way to v1.
            form.toone.PerformClick()
            Assert.Equal(New String("x"c, 30), form.txt_TitleV1.Text)
            Assert.Equal("7", form.txt_TrackNumV1.Text)

            form.txt_ArtistV1.Text = "Other Singer"
            form.totwo.PerformClick()
            Assert.Equal("Other Singer", form.txt_ArtistV2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub The_compare_icon_lists_each_field_that_differs()
        Dim mp3 As String = Nothing
        Using form As ID3_Lab.MainForm = OpenTagged(mp3)
            ' Equal tags leave the tooltip empty. Each differing field then adds a line, in field
            ' order.
            Assert.Equal("", form.ToolTip.GetToolTip(form.VersionsEqual))
            form.txt_ArtistV1.Text = "Someone Else"
            form.txt_CommentsV2.Text = "changed"
            Assert.Equal("Different Artist Name" & vbCrLf & "Different Comments", form.ToolTip.GetToolTip(form.VersionsEqual))
            ' Unchecking and checking v1 again makes the form redo the comparison, which leaves an
            ' image on the icon.
            form.chk_WriteID3v1Tag.Checked = False
            form.chk_WriteID3v1Tag.Checked = True
            Assert.NotNull(form.VersionsEqual.Image)
        End Using
    End Sub

    <Fact>
    Public Sub Leaving_a_box_checks_its_value()
        Dim mp3 As String = Nothing
        Using form As ID3_Lab.MainForm = OpenTagged(mp3)
            ' Each tuple is a box, an invalid value and a piece of the message expected on
            ' leaving. The box's own value is put back each time, so the next check starts from
            ' valid tags.
            For Each check As Tuple(Of TextBox, String, String) In {
                    Tuple.Create(form.txt_TrackNumV1, "300", "less than 256"),
                    Tuple.Create(form.txt_TrackNumV1, "0", "more than 0"),
                    Tuple.Create(form.txt_YearV1, "99", "four digit"),
                    Tuple.Create(form.txt_YearV2, "2x", "four digit"),
                    Tuple.Create(form.txt_TrackNumV2, "5", "not be larger than the number of tracks"),
                    Tuple.Create(form.txt_TrackCountV2, "1", "not be larger than the number of tracks")}
                Dim valid As String = check.Item1.Text
                Using answerer As New DialogAnswerer()
                    check.Item1.Text = check.Item2
                    Leave(check.Item1)
                    Assert.Contains(check.Item3, answerer.Seen(0))
                    check.Item1.Text = valid
                End Using
            Next
            ' The other track box holding no number is left to its own check, not compared.
            For Each boxes As TextBox() In {New TextBox() {form.txt_TrackNumV2, form.txt_TrackCountV2}, New TextBox() {form.txt_TrackCountV2, form.txt_TrackNumV2}}
                Dim valid As String = boxes(0).Text
                boxes(0).Text = "x"
                Using answerer As New DialogAnswerer()
                    Leave(boxes(1))
                    Assert.Empty(answerer.Seen)
                End Using
                boxes(0).Text = valid
            Next
            ' A genre box with nothing selected becomes "Other" on leaving.
            form.cmb_GenreV2.SelectedIndex = -1
            Leave(form.cmb_GenreV2)
            Assert.Equal("Other", form.cmb_GenreV2.Text)
        End Using
    End Sub

End Class
