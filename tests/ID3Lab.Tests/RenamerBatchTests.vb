''' <summary>
''' Checks the file renamer tab, which builds a new name from tag fields by a chosen or custom
''' format, and the batch tab, which fills tags from the file and folder names, copies v1 to v2 and
''' renames every listed file. Results are read back from disk with TagLibSharp after the form is
''' disposed, so the assertions see what was actually saved.
''' </summary>
Public Class RenamerBatchTests

    <Fact>
    Public Sub A_format_previews_the_name_and_Rename_renames_the_file_and_its_row()
        Dim folder As String = NewFolder()
        Dim mp3 As String = MakeMp3(Path.Combine(folder, "song.mp3"))
        SetTags(mp3, Sub(v1, v2)
                         v2.Performers = {"Artist"}
                         ' The colon and question mark cannot be in a file name, so the preview
                         ' drops them and gives "Title One".
                         v2.Title = "Title: One?"
                         v2.Track = 1
                     End Sub)
        ' A one-frame file already holds the target name, to force the overwrite question.
        Dim other As String = MakeMp3(Path.Combine(folder, "1. Artist - Title One.mp3"), 1)
        Using form As ID3_Lab.MainForm = OpenMainForm()
            AddFile(form, mp3)
            form.MainTabControl.SelectedTab = form.TabFileRenamer
            form.cbx_Format.SelectedItem = "Artist Name - Track Title"
            Assert.Equal("Artist - Title One", form.txt_output.Text)
            Assert.False(form.CustomPanel.Enabled)
            form.cbx_Format.SelectedItem = "Custom Format"
            ' In this format N, A and T stand for track, artist and title, as the expected "1.
            ' Artist - Title One" shows.
            form.txt_format.Text = "N. A - T"
            Assert.Equal("1. Artist - Title One", form.txt_output.Text)

            ' Answering Yes to the exists question replaces the other file, and the row takes the
            ' new name.
            Using answerer As New DialogAnswerer(DialogAnswerer.Click("Yes"))
                form.btn_rename.PerformClick()
                Assert.Contains("already exists", answerer.Seen.Single())
            End Using
            Assert.Equal("1. Artist - Title One.mp3", form.FileList.SelectedItems(0).Text)
        End Using
        Assert.False(File.Exists(mp3))
        ' The replaced file now carries the tagged title, colon and question mark included, so
        ' only the name was cleaned.
        Assert.Equal("Title: One?", ReadTags(other).Tag.Title)
    End Sub

    <Fact>
    Public Sub The_batch_tags_from_the_file_and_folder_names_and_renames_every_file()
        ' For ...\Artist\Album\01.mp3 the first folder is Album and the second is Artist.
        Dim album As String = Path.Combine(NewFolder(), "Artist", "Album")
        Using form As ID3_Lab.MainForm = OpenMainForm()
            For Each track As String In {"01", "02"}
                Dim mp3 As String = MakeMp3(Path.Combine(album, track & ".mp3"))
                SetTags(mp3, Sub(v1, v2) v1.Genres = {"Rock"})
                AddFile(form, mp3)
            Next
            form.MainTabControl.SelectedTab = form.TabBatch
            form.cmb_BatchTitle.SelectedItem = "File Name"
            form.cmb_BatchAlbum.SelectedItem = "First Folder"
            form.cmb_BatchArtist.SelectedItem = "Second Folder"
            ' The previews show the values for the selected file, which is the last one added, 02.
            Assert.Equal("02", form.lbl_BatchTitle.Text)
            Assert.Equal("Album", form.lbl_BatchAlbum.Text)
            Assert.Equal("Artist", form.lbl_BatchArtist.Text)
            form.BatchRename.Checked = True
            form.cmb_BatchRename.SelectedItem = "Artist Name - Track Title"
            form.copytov2.Checked = True
            form.btn_RunBatch.PerformClick()
            ' When the run ends, the button gets its caption back and the bar stands at 100.
            Assert.Equal("Run Batch Tagger", form.btn_RunBatch.Text)
            Assert.Equal(100, form.BatchProgressBar.Value)
            ' The names are sorted before comparing, so the order of the rows after renaming
            ' doesn't matter.
            Assert.Equal({"Artist - 01.mp3", "Artist - 02.mp3"}, form.FileList.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text).OrderBy(Function(name) name))
        End Using
        For Each track As String In {"01", "02"}
            Dim saved As TagLib.File = ReadTags(Path.Combine(album, "Artist - " & track & ".mp3"))
            For Each tag As TagLib.Tag In {saved.GetTag(TagLib.TagTypes.Id3v1), saved.GetTag(TagLib.TagTypes.Id3v2)}
                Assert.Equal(track, tag.Title)
                Assert.Equal("Album", tag.Album)
                Assert.Equal("Artist", tag.FirstPerformer)
            Next
            ' The genre set only in v1 reaches the v2 TCON frame through the copy box.
            Assert.Equal("Rock", TagLib.Id3v2.TextInformationFrame.Get(CType(saved.GetTag(TagLib.TagTypes.Id3v2), TagLib.Id3v2.Tag), "TCON", False).Text.Single())
        Next
    End Sub

    <Fact>
    Public Sub The_rename_box_enables_the_format_and_the_copy_boxes_need_both_versions_written()
        Using form As ID3_Lab.MainForm = OpenMainForm()
            AddFile(form, MakeMp3(Path.Combine(NewFolder(), "song.mp3")))
            Assert.False(form.cmb_BatchRename.Enabled)
            form.BatchRename.Checked = True
            Assert.True(form.cmb_BatchRename.Enabled)
            ' Checking the copy box checks Write v1 again, and unchecking Write v2 clears the copy
            ' box.
            form.Writev1.Checked = False
            form.copytov2.Checked = True
            Assert.True(form.Writev1.Checked)
            form.Writev2.Checked = False
            Assert.False(form.copytov2.Checked)
        End Using
    End Sub

End Class
