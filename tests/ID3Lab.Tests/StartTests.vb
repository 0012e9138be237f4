''' <summary>
''' Starts the built program as a separate process and opens MainForm directly, checking the licence
''' message on standard error, the lists and disabled controls after loading, and how
''' ErrorHandle.onerror treats errors from the tag library and from elsewhere.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub The_program_started_as_its_users_start_it_ends_at_the_licence_check()
        ' The path is quoted, so a folder name with spaces stays one argument to mono.
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ID3Lab.exe") & """") With {
            .UseShellExecute = False, .RedirectStandardError = True}
        Using program As Process = Process.Start(start)
            ' Standard error is read to the end before waiting, so a full pipe cannot stall the
            ' child process while the test waits on it.
            Dim errors As String = program.StandardError.ReadToEnd()
            Assert.True(program.WaitForExit(60000))
            Assert.Contains("is not registered", errors)
        End Using
    End Sub

    <Fact>
    Public Sub MainForm_Load_fills_the_lists_and_disables_the_file_controls()
        Using form As ID3_Lab.MainForm = OpenMainForm()
            ' A fresh UltraID3 gives the genre count that each genre list must match.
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

    <Fact>
    Public Sub onerror_shows_tag_library_errors_and_reports_the_others()
        Dim report As New StringWriter()
        Dim standarderror As TextWriter = Console.Error
        ' Console.Error is redirected to catch what onerror reports, and restored in Finally even
        ' when an assertion fails.
        Console.SetError(report)
        Try
            ' The first message gets OK and the shut-down question gets No, so the test process
            ' keeps running.
            Using answerer As New DialogAnswerer(DialogAnswerer.Click("OK"), DialogAnswerer.Click("No"))
                ID3_Lab.ErrorHandle.onerror(New Exception("The tag is bad") With {.Source = "UltraID3Lib"}, "Loading. ")
                ' An error whose Source is UltraID3Lib is only shown, and its context text is not
                ' written to the report.
                Assert.DoesNotContain("Loading. ", report.ToString())
                ID3_Lab.ErrorHandle.onerror(New IOException("Disk gone"), "Saving. ")
                Assert.Contains("The tag is bad", answerer.Seen(0))
                Assert.Contains("Do you want to shut down", answerer.Seen(1))
            End Using
        Finally
            Console.SetError(standarderror)
        End Try
        Assert.Contains("Saving. ", report.ToString())
        Assert.Contains("Disk gone", report.ToString())
    End Sub

End Class
