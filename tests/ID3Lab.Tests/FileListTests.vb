''' <summary>
''' Drives MainForm's file list through its buttons and dialogs, using MP3 files built on disk by
''' the shared helpers, and checks the rows, which panels are enabled and what the form fills in
''' when a row is selected. Rows joins the row captions in list order, so a whole list is compared
''' as one string such as "a.mp3,b.MP3". AddFolder presets the folder browser's path and clicks
''' Load. Its DialogAnswerer has no answers, so the folder dialog gets OK and the preset path is
''' taken. Each test makes its own temp folder, so no test sees another's files.
''' </summary>
Public Class FileListTests

    Private Shared Function Rows(ByVal form As ID3_Lab.MainForm) As String
        Return String.Join(",", form.FileList.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text))
    End Function

    Private Shared Sub AddFolder(ByVal form As ID3_Lab.MainForm, ByVal folder As String)
        form.FolderBrowser.SelectedPath = folder
        Using answerer As New DialogAnswerer()
            form.btn_Load.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub Add_Folder_lists_mp3_files_and_with_Include_Subfolders_those_of_the_subfolders()
        Dim folder As String = NewFolder()
        MakeMp3(Path.Combine(folder, "a.mp3"))
        ' The upper-case extension must still be listed, so the extension match ignores case; the
        ' .txt file below must not be.
        MakeMp3(Path.Combine(folder, "b.MP3"))
        File.WriteAllText(Path.Combine(folder, "c.txt"), "not music")
        MakeMp3(Path.Combine(folder, "sub", "d.mp3"))
        Using form As ID3_Lab.MainForm = OpenMainForm()
            AddFolder(form, folder)
            Assert.Equal("a.mp3,b.MP3", Rows(form))
            Assert.True(form.remall.Enabled)
            Assert.True(form.BatchPanel.Enabled)

            ' Loading the same folder again with subfolders on adds only d.mp3, so rows already
            ' listed are not duplicated.
            form.recurs.Checked = True
            AddFolder(form, folder)
            Assert.Equal("a.mp3,b.MP3,d.mp3", Rows(form))
            ' The second column holds the file's folder with a trailing separator, here the
            ' subfolder for the third row.
            Assert.Equal(Path.Combine(folder, "sub") & Path.DirectorySeparatorChar, form.FileList.Items(2).SubItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub Add_File_selects_a_path_already_listed_instead_of_adding_it_again()
        Dim folder As String = NewFolder()
        Dim first As String = MakeMp3(Path.Combine(folder, "a.mp3"))
        Using form As ID3_Lab.MainForm = OpenMainForm()
            AddFile(form, first)
            AddFile(form, MakeMp3(Path.Combine(folder, "b.mp3")))
            ' The third add of an already listed path selects row 0 instead of appending a third
            ' row.
            AddFile(form, first)
            Assert.Equal("a.mp3,b.mp3", Rows(form))
            Assert.True(form.FileList.Items(0).Selected)
            Assert.True(form.id3v1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Selecting_a_file_fills_the_tags_track_details_and_warnings()
        Dim mp3 As String = MakeMp3(Path.Combine(NewFolder(), "song.mp3"))
        SetTags(mp3, Sub(v1, v2)
                         v1.Title = "Old Title"
                         v1.Performers = {"Band"}
                         v2.Title = "New Title"
                         v2.Performers = {"Band"}
                         v2.Album = "Album"
                         v2.Track = 3
                         v2.TrackCount = 10
                         v2.Genres = {"Rock"}
                     End Sub)
        ' A v1 year of two digits is one that the tag library warns about.
        Dim bytes() As Byte = File.ReadAllBytes(mp3)
        ' An ID3v1 tag is the last 128 bytes of the file, and its year field starts at offset 93,
        ' after the 3-byte marker and three 30-byte text fields. Writing "99" plus two spaces
        ' there leaves a two-digit year.
        Text.Encoding.ASCII.GetBytes("99  ").CopyTo(bytes, bytes.Length - 128 + 93)
        File.WriteAllBytes(mp3, bytes)
        Using form As ID3_Lab.MainForm = OpenMainForm()
            AddFile(form, mp3)
            Assert.Equal("Old Title", form.txt_TitleV1.Text)
            Assert.Equal("New Title", form.txt_TitleV2.Text)
            Assert.Equal("Band", form.txt_ArtistV2.Text)
            ' The v1 tag was given no track, so the compare tooltip below also lists the track
            ' number along with the title.
            Assert.Equal("3", form.txt_TrackNumV2.Text)
            Assert.Equal("10", form.txt_TrackCountV2.Text)
            Assert.Equal("Rock", form.cmb_GenreV2.Text)
            ' 128 and 44100 are the bitrate and rate that MakeMp3's frames declare.
            Assert.Equal("128", form.txt_BitRate.Text)
            Assert.Equal("44100", form.txt_Frequency.Text)
            Assert.Equal("3", form.txt_Layer.Text)
            Assert.Equal("No", form.txt_VBR_HeaderFound.Text)
            Assert.Equal(New FileInfo(mp3).Length.ToString(), form.txt_Size.Text)
            ' The tab caption gains the count of warnings, and ye1 gets an image beside the v1
            ' year while ye2 stays empty.
            Assert.Equal("Warnings - 1", form.TabWarnings.Text)
            Assert.NotNull(form.ye1.Image)
            Assert.Null(form.ye2.Image)
            Assert.StartsWith("Different Title" & vbCrLf & "Different Track Number", form.ToolTip.GetToolTip(form.VersionsEqual))

            ' A valid v1 tag gives no warning, whatever the v2 tag before the audio holds.
            Dim valid As String = MakeMp3(Path.Combine(NewFolder(), "valid.mp3"))
            SetTags(valid, Sub(v1, v2)
                               v1.Year = 2001
                               v1.Genres = {"Jazz"}
                               ' A 200-character comment makes the v2 tag larger, which moves the
                               ' audio further into the file.
                               v2.Comment = New String("a"c, 200)
                           End Sub)
            AddFile(form, valid)
            Assert.Equal("2001", form.txt_YearV1.Text)
            Assert.Equal("Warnings", form.TabWarnings.Text)
            Assert.Null(form.ye1.Image)
        End Using
    End Sub

    <Fact>
    Public Sub A_variable_bitrate_file_shows_its_Xing_header_in_Track_Details()
        Dim mp3 As String = MakeMp3(Path.Combine(NewFolder(), "vbr.mp3"), 100)
        ' The Xing header sits after the side information of the first frame: its flags (all four
        ' fields), the frame count, the byte count, the table of contents and the quality.
        Dim bytes() As Byte = File.ReadAllBytes(mp3)
        Dim xing As New List(Of Byte)(Text.Encoding.ASCII.GetBytes("Xing"))
        ' 15 sets the four flag bits (1+2+4+8), then come 100 frames and 20000 bytes.
        ' HostToNetworkOrder before BitConverter writes each value big-endian on a little-endian
        ' host.
        For Each value As Integer In {15, 100, 20000}
            xing.AddRange(BitConverter.GetBytes(Net.IPAddress.HostToNetworkOrder(value)))
        Next
        ' One hundred zero bytes fill the table of contents, and 57 after it is the quality.
        xing.AddRange(New Byte(99) {})
        xing.AddRange(BitConverter.GetBytes(Net.IPAddress.HostToNetworkOrder(57)))
        ' The header goes in at offset 36 of the first frame, where the existing comment places it
        ' after the side information.
        xing.CopyTo(bytes, 36)
        File.WriteAllBytes(mp3, bytes)
        Using form As ID3_Lab.MainForm = OpenMainForm()
            AddFile(form, mp3)
            Assert.Equal("Yes", form.txt_VBR_HeaderFound.Text)
            Assert.Equal("100", form.txt_VBR_FrameCount.Text)
            Assert.Equal("20000", form.txt_VBR_Size.Text)
            ' The bitrate is the first frame's, not the average that the header's byte count gives.
            Assert.Equal("128", form.txt_BitRate.Text)
            Assert.Equal("57", form.txt_VBR_QualityRating.Text)
            Assert.Equal("Yes", form.txt_VBR_TOCExists.Text)
            ' The duration is frames times 1152 samples per frame over 44100 Hz: 100 * 1152 /
            ' 44100 is about 2.61 seconds.
            Assert.Equal(TimeSpan.FromSeconds(100 * 1152 / 44100).ToString(), form.txt_VBR_Duration.Text)
        End Using
    End Sub

    <Fact>
    Public Sub A_file_gone_from_disk_or_unreadable_is_reported_and_its_row_removed()
        Dim folder As String = NewFolder()
        Dim gone As String = MakeMp3(Path.Combine(folder, "gone.mp3"))
        Dim bad As String = Path.Combine(folder, "bad.mp3")
        File.WriteAllText(bad, "this is no MPEG audio")
        Using form As ID3_Lab.MainForm = OpenMainForm()
            AddFile(form, gone)
            ' The row is deselected first, so that selecting it again after the file is deleted
            ' makes the form reload it.
            form.FileList.SelectedItems.Clear()
            File.Delete(gone)
            Using answerer As New DialogAnswerer()
                form.FileList.Items(0).Selected = True
                Assert.Contains("could not be found", answerer.Seen.Single())
            End Using
            Using answerer As New DialogAnswerer(DialogAnswerer.OpenFile(bad))
                form.addfile.PerformClick()
                ' Seen(0) is the open dialog itself, which the answerer also records, so the error
                ' message is the second dialog seen.
                Assert.Contains("Error reading file", answerer.Seen(1))
            End Using
            ' Both rows are gone: the missing file's row on selection, and the unreadable file's
            ' row after its error.
            Assert.Equal(0, form.FileList.Items.Count)
            Assert.False(form.id3v1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Remove_drops_the_selected_file_and_Remove_All_empties_the_list()
        Dim folder As String = NewFolder()
        Using form As ID3_Lab.MainForm = OpenMainForm()
            AddFile(form, MakeMp3(Path.Combine(folder, "a.mp3")))
            AddFile(form, MakeMp3(Path.Combine(folder, "b.mp3")))
            ' AddFile leaves the last added file selected, so Remove drops b.mp3 and clears the
            ' track details.
            form.remo.PerformClick()
            Assert.Equal("a.mp3", Rows(form))
            Assert.Equal("", form.txt_BitRate.Text)
            Assert.False(form.remo.Enabled)
            form.remall.PerformClick()
            Assert.Equal(0, form.FileList.Items.Count)
            Assert.False(form.remall.Enabled)
        End Using
    End Sub

End Class
