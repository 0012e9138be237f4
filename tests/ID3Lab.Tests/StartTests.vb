Public Class StartTests

    <Fact>
    Public Sub Form1_Load_fills_the_lists_and_disables_the_file_controls()
        Using form As ID3_Lab.MainForm = OpenMainForm()
            Dim genres As New HundredMilesSoftware.UltraID3Lib.UltraID3
            Assert.Equal(genres.GenreInfos.Count, form.cmb_GenreV1.Items.Count)
            Assert.Equal(genres.GenreInfos.Count, form.cmb_GenreV2.Items.Count)
            Assert.Equal(genres.GenreInfos.Count, form.cmb_BatchGenreCustom.Items.Count)
            Assert.Equal("Blues", form.cmb_GenreV2.Items(0))
            Assert.Equal(30, form.ExtendedFileds.Items.Count)
            For Each box As ComboBox In {form.cmb_BatchTrack, form.cmb_BatchTitle, form.cmb_BatchArtist, form.cmb_BatchAlbum, form.cmb_BatchYear, form.cmb_BatchGenre, form.cmb_BatchComment}
                Assert.Equal("Leave Unchanged", box.Text)
            Next
            Assert.False(form.id3v1.Enabled)
            Assert.False(form.TagPanel.Enabled)
            Assert.False(form.remo.Enabled)
            Assert.False(form.remall.Enabled)
            Assert.False(form.BatchPanel.Enabled)
            Assert.False(form.player_play.Enabled)
        End Using
    End Sub

End Class
