' Builds a new file name for the selected MP3 from its tag fields and a chosen format, renames the
' file on disk, and drives the batch tagger panel. setoutput fills txt_output through namecheck,
' and btn_rename_Click then uses that text as the new name. The batch combo handlers use getfolder
' to preview which part of the file's path each tag would take. btn_RunBatch_Click either starts
' runbatch or sets cancelbatch, then reloads the selected file. Both the rename and the batch stop
' and close the player before touching files, and restore its position afterwards.
Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Declarations "
#Region " Batch setup "

    ''' <summary>
    ''' Cleared at the start of each batch run and set when the batch button is clicked while its
    ''' caption reads Cancel.
    ''' </summary>
    Private cancelbatch As Boolean

#End Region

#End Region

#Region " File renaming "

    Private Sub setoutput()
        'Sets what the new file name will be according to the mp3 tags and the user chose format
        Try
            Dim output As String

            ' The panel for typing a custom pattern is enabled only while the custom format is
            ' chosen, so changing the format also locks or unlocks it.
            If cbx_Format.Text = "Custom Format" Then
                CustomPanel.Enabled = True

                output = ""

                'Cut the custom data
                Dim ch As Char
                ' Each character of the pattern is a code letter or a literal. A code letter is
                ' replaced by that tag field, and any other character is copied as is. For
                ' example, "N - T" with track 3 and title "Song" gives "3 - Song".
                For Each ch In txt_format.Text
                    ' The v2 fields win when both write boxes are ticked. The v1 fields are used
                    ' only when v2 is not being written.
                    If chk_WriteID3v2Tag.Checked = True Then 'V2 tag check
                        Select Case ch
                            Case "T" ' Track Title
                                output &= txt_TitleV2.Text
                            Case "N" ' Track Number
                                output &= txt_TrackNumV2.Text
                            Case "O" ' Total Tracks ' aka "Track Count"
                                output &= txt_TrackCountV2.Text
                            Case "A" ' Artist Name
                                output &= txt_ArtistV2.Text
                            Case "B" ' Album
                                output &= txt_AlbumV2.Text
                            Case "Y" ' Year
                                output &= txt_YearV2.Text
                            Case "G"
                                output &= cmb_GenreV2.Text
                            Case Else
                                output &= ch
                        End Select
                    ElseIf chk_WriteID3v1Tag.Checked = True Then
                        ' With only v1 chosen there is no case for "O", so an O in the pattern is
                        ' copied literally.
                        Select Case ch
                            ' ID3v1 only has a limited number of tags
                            Case "T" ' Track Title
                                output &= txt_TitleV1.Text
                            Case "N" ' Track Number
                                output &= txt_TrackNumV1.Text
                            Case "A" ' Artist Name
                                output &= txt_ArtistV1.Text
                            Case "B" ' Album
                                output &= txt_AlbumV1.Text
                            Case "Y" ' Year
                                output &= txt_YearV1.Text
                            Case "G"
                                output &= cmb_GenreV1.Text
                            Case Else
                                output &= ch
                        End Select
                    Else
                        ' With neither tag version chosen, the code letters are dropped and only
                        ' the literal characters survive. For example, "N - T" becomes " - ".
                        Select Case ch
                            Case "T" ' Track Title
                            Case "N" ' Track Number
                            Case "A" ' Artist Name
                            Case "B" ' Album
                            Case "Y" ' Year
                            Case "G"
                            Case Else
                                output &= ch
                        End Select
                    End If
                Next

                ' The name may use only the characters left after the folder path. For example, a
                ' folder "C:\Music" of 8 characters leaves 254 - 8 = 246.
                Dim fi As New FileInfo(mp3file.FileName)

                txt_output.Text = namecheck(output, 254 - fi.DirectoryName.Length)
            Else
                ' Preset formats join the chosen fields with " - ".
                CustomPanel.Enabled = False

                ' Output stays empty when neither tag version is ticked. That empty text then
                ' disables the rename button below.
                output = ""
                If chk_WriteID3v2Tag.Checked Then ' V2 tag check
                    Select Case cbx_Format.Text
                        Case "Track Title"
                            output = txt_TitleV2.Text
                        Case "Track Number - Track Title"
                            output = txt_TrackNumV2.Text & " - " & txt_TitleV2.Text
                        Case "Artist Name - Track Title"
                            output = txt_ArtistV2.Text & " - " & txt_TitleV2.Text
                        Case "Album Name - Track Number - Track Title"
                            output = txt_AlbumV2.Text & " - " & txt_TrackNumV2.Text & " - " & txt_TitleV2.Text
                        Case "Artist Name - Album Name - Track Title"
                            output = txt_ArtistV2.Text & " - " & txt_AlbumV2.Text & " - " & txt_TitleV2.Text
                        Case "Artist Name - Album Name - Track Number - Track Title"
                            output = txt_ArtistV2.Text & " - " & txt_AlbumV2.Text & " - " & txt_TrackNumV2.Text & " - " & _
                                txt_TitleV2.Text
                        Case "Artist Name - Year - Album Name - Track Number - Track Title"
                            output = txt_ArtistV2.Text & " - " & txt_YearV2.Text & " - " & txt_AlbumV2.Text & " - " & _
                                txt_TrackNumV2.Text & " - " & txt_TitleV2.Text
                        Case "Album Name - Track Number - Artist Name - Track Title"
                            output = txt_AlbumV2.Text & " - " & txt_TrackNumV2.Text & " - " & _
                                txt_ArtistV2.Text & " - " & txt_TitleV2.Text
                        ' Any format text not listed here gives an empty name, which also disables
                        ' renaming.
                        Case Else
                            output = ""
                    End Select
                ElseIf chk_WriteID3v1Tag.Checked Then 'v1 only tags
                    Select Case cbx_Format.Text
                        Case "Track Title"
                            output = txt_TitleV1.Text
                        Case "Track Number - Track Title"
                            output = txt_TrackNumV1.Text & " - " & txt_TitleV1.Text
                        Case "Artist Name - Track Title"
                            output = txt_ArtistV1.Text & " - " & txt_TitleV1.Text
                        Case "Album Name - Track Number - Track Title"
                            output = txt_AlbumV1.Text & " - " & txt_TrackNumV1.Text & " - " & txt_TitleV1.Text
                        Case "Artist Name - Album Name - Track Title"
                            output = txt_ArtistV1.Text & " - " & txt_AlbumV1.Text & " - " & txt_TitleV1.Text
                        Case "Artist Name - Album Name - Track Number - Track Title"
                            output = txt_ArtistV1.Text & " - " & txt_AlbumV1.Text & " - " & txt_TrackNumV1.Text & " - " & txt_TitleV1.Text
                        Case "Artist Name - Year - Album Name - Track Number - Track Title"
                            output = txt_ArtistV1.Text & " - " & txt_YearV1.Text & " - " & txt_AlbumV1.Text & " - " & _
                                txt_TrackNumV1.Text & " - " & txt_TitleV1.Text
                        Case "Album Name - Track Number - Artist Name - Track Title"
                            output = txt_AlbumV1.Text & " - " & txt_TrackNumV1.Text & " - " & _
                                txt_ArtistV1.Text & " - " & txt_TitleV1.Text
                        Case Else
                            output = ""
                    End Select
                End If

                Dim fi As New FileInfo(mp3file.FileName)
                ' 254 - length of folder (as max file path is 255 chars long including .mp3)
                txt_output.Text = namecheck(output, 254 - fi.DirectoryName.Length)
            End If

            ' The rename button is only usable when there is a non-empty name to rename to.
            If txt_output.Text = "" Then
                btn_rename.Enabled = False
            Else
                btn_rename.Enabled = True
            End If
        Catch ex As Exception
            onerror(ex, "Error setting output for file name. ")
        End Try
    End Sub

    Private Sub btn_rename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_rename.Click
        'Rename  the file
        Try
            If FileList.SelectedItems.Count = 1 Then
                Dim path As String
                ' The playback position and state are saved so that the reload step can put the
                ' player back where it was.
                Dim currpos As Double
                Dim playing As Boolean = False

                currpos = wmp.Ctlcontrols.currentPosition
                If wmp.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    playing = True
                    wmp.Ctlcontrols.stop()
                    Application.DoEvents()
                End If
                ' Closing the player releases its hold on the file so it can be saved and renamed.
                wmp.close()

                'Check the file still exists
                Dim fi As New FileInfo(mp3file.FileName)
                ' If the file has vanished, its list entry is removed and the tag, MPEG and player
                ' panels are reset before leaving. The player is not reloaded on this path.
                If fi.Exists = False Then
                    MsgBox("The file '" & mp3file.FileName & "' could not be found", MsgBoxStyle.Exclamation, _
                        "Error reading file")
                    If FileList.SelectedItems.Count = 1 Then
                        FileList.SelectedItems.Item(0).Remove()
                        cleartags()
                        clearmpeginfo()
                        disablecontrolers()
                        setupplayer()
                    End If
                    Exit Sub
                End If
                fi = Nothing
                ' Tags are written while the file still has its old name, so the renamed file
                ' carries the edited tags.
                savetag()
                ' The second column holds the folder, and it is joined straight to the new name.
                ' It must therefore already end with a path separator.
                path = FileList.SelectedItems.Item(0).SubItems(1).Text
                Dim fi2 As New FileInfo(path & txt_output.Text & ".mp3")
                ' Check no other file is in use
                Do While IsFileOpen(mp3file.FileName)
                    Dim r As DialogResult = MessageBox.Show("The file " & mp3file.FileName & " is being used by another" & _
                        " process." & vbCrLf & "Please close any processes using this file before you continue. ", _
                        "File in use", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                    If r = Windows.Forms.DialogResult.Cancel Then
                        GoTo reload
                    End If
                Loop
                If fi2.Exists = False Then
                    ' Use this code on new file
                    My.Computer.FileSystem.RenameFile(FileList.SelectedItems.Item(0).Name, txt_output.Text & ".mp3")
                Else
                    ' A match that ignores case means the target is this same file. Nothing is
                    ' renamed on disk, but the list entry below still takes the new text and
                    ' casing.
                    If FileList.SelectedItems.Item(0).Text.ToLower = (txt_output.Text & ".mp3").ToLower Then
                        ' fine don't do anything
                    Else
                        ' first see if they want to overwrite this
                        Dim result As MsgBoxResult = MsgBox(path & txt_output.Text & ".mp3 already exists." & _
                            vbCrLf & "Do you want to overwrite it?", MsgBoxStyle.YesNo, "overwrite File")
                        ' Declining the overwrite leaves both files untouched and goes straight to
                        ' reloading the player.
                        If result = MsgBoxResult.Yes Then
                            ' next check no other file is in use it will have to be this user who has it open now to get this far!
                            Do While IsFileOpen(path & txt_output.Text & ".mp3")
                                Dim r As DialogResult = MessageBox.Show("The file " & path & txt_output.Text & _
                                    ".mp3 is being used by another process." & vbCrLf & "Please close any processes using this file before you continue. ", _
                                                           "File in use", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                                If r = Windows.Forms.DialogResult.Cancel Then
                                    GoTo reload
                                End If
                            Loop
                            ' now delete the file in there way
                            File.Delete(path & txt_output.Text & ".mp3")
                            My.Computer.FileSystem.RenameFile(FileList.SelectedItems.Item(0).Name, txt_output.Text & ".mp3")
                        Else
                            GoTo reload
                        End If
                    End If

                End If
                ' The list entry's Text holds the bare file name, and its Name holds the full
                ' path. LoadFile then reads the renamed file.
                FileList.SelectedItems.Item(0).Text = txt_output.Text & ".mp3"
                FileList.SelectedItems.Item(0).Name = path & txt_output.Text & ".mp3"
                LoadFile(FileList.SelectedItems.Item(0).Name)
                ' A cancelled or declined rename comes here too, to give the file back to the player.
reload:
                ' The player reopens the current file, which after LoadFile is the renamed path.
                ' The old position is restored even when it was paused, but playback resumes only
                ' if it was playing before.
                wmp.URL = mp3file.FileName
                wmp.Ctlcontrols.currentPosition = currpos
                If playing = True Then
                    wmp.Ctlcontrols.play()
                    PlayPanel.Enabled = True
                    player_stop.Enabled = True
                End If
            Else
                MsgBox("No file selected to rename, please select a file.", MsgBoxStyle.Information, "No file")
            End If
        Catch ex As Exception
            onerror(ex, "Error renaming file. ")
        End Try
    End Sub

    ''' <summary>
    ''' Strips characters Windows forbids in file names, plus ";", then truncates to namelength
    ''' characters. For example, "AC/DC: Live?" becomes "ACDC Live". Mid returns the whole string
    ''' when it is shorter than namelength.
    ''' </summary>
    Private Function namecheck(ByVal name As String, ByVal namelength As Integer) As String
        'remove invalid characters from renaming of file.
        name = name.Replace("\", "")
        name = name.Replace("/", "")
        name = name.Replace(":", "")
        name = name.Replace("*", "")
        name = name.Replace("?", "")
        name = name.Replace("""", "")
        name = name.Replace("<", "")
        name = name.Replace(">", "")
        name = name.Replace("|", "")
        name = name.Replace(";", "")

        ' cut length for max file name limit
        name = Mid(name, 1, namelength)

        ' return the file name
        namecheck = name
    End Function

#End Region

#Region " Batch Processor "

    Private Sub txt_BatchTrack_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_BatchTrack.TextChanged
        ' Each custom text box mirrors straight into its preview label, so the label shows exactly
        ' what the batch will write.
        lbl_BatchTrack.Text = txt_BatchTrack.Text
    End Sub

    Private Sub txt_BatchTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_BatchTitle.TextChanged
        lbl_BatchTitle.Text = txt_BatchTitle.Text
    End Sub

    Private Sub txt_BatchArtist_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_BatchArtist.TextChanged
        lbl_BatchArtist.Text = txt_BatchArtist.Text
    End Sub

    Private Sub txt_BatchAlbum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_BatchAlbum.TextChanged
        lbl_BatchAlbum.Text = txt_BatchAlbum.Text
    End Sub

    Private Sub txt_BatchYear_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_BatchYear.TextChanged
        lbl_BatchYear.Text = txt_BatchYear.Text
    End Sub

    Private Sub txt_BatchComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_BatchComment.TextChanged
        lbl_BatchComment.Text = txt_BatchComment.Text
    End Sub

    Private Sub cmb_BatchGenreCustom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmb_BatchGenreCustom.SelectedIndexChanged
        ' Only when the user is working in the combo is an empty genre replaced with "Other".
        ' Programmatic clears, such as the one in cmb_BatchGenre_SelectedIndexChanged, stay empty.
        If cmb_BatchGenreCustom.Focused = True Then
            If cmb_BatchGenreCustom.Text = "" Then
                cmb_BatchGenreCustom.Text = "Other"
            End If
        End If
        lbl_BatchGenre.Text = cmb_BatchGenreCustom.Text
    End Sub

    Private Sub cmb_BatchTrack_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmb_BatchTrack.SelectedIndexChanged
        ' Choosing Custom unlocks the text box and blanks the preview until something is typed.
        If cmb_BatchTrack.Text = "Custom" Then
            txt_BatchTrack.Enabled = True
            lbl_BatchTrack.Text = ""
        Else
            ' Clearing the box first fires its TextChanged handler, which blanks the label. The
            ' label is then overwritten with the folder preview, so this order matters.
            txt_BatchTrack.Text = ""
            txt_BatchTrack.Enabled = False
            If cmb_BatchTrack.Text <> "Leave Unchanged" Then
                ' SelectedIndex - 1 is the folder level passed to getfolder. Index 1 previews the
                ' file name without its extension, index 2 the containing folder, and index 3 that
                ' folder's parent.
                lbl_BatchTrack.Text = getfolder(cmb_BatchTrack.SelectedIndex - 1)
            Else
                lbl_BatchTrack.Text = ""
            End If
        End If
    End Sub

    Private Sub cmb_BatchTitle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
         cmb_BatchTitle.SelectedIndexChanged
        If cmb_BatchTitle.Text = "Custom" Then
            txt_BatchTitle.Enabled = True
            lbl_BatchTitle.Text = ""
        Else
            txt_BatchTitle.Text = ""
            txt_BatchTitle.Enabled = False
            If cmb_BatchTitle.Text <> "Leave Unchanged" Then
                lbl_BatchTitle.Text = getfolder(cmb_BatchTitle.SelectedIndex - 1)
            Else
                lbl_BatchTitle.Text = ""
            End If
        End If
    End Sub

    Private Sub cmb_BatchArtist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmb_BatchArtist.SelectedIndexChanged
        If cmb_BatchArtist.Text = "Custom" Then
            txt_BatchArtist.Enabled = True
            lbl_BatchArtist.Text = ""
        Else
            txt_BatchArtist.Text = ""
            txt_BatchArtist.Enabled = False
            If cmb_BatchArtist.Text <> "Leave Unchanged" Then
                lbl_BatchArtist.Text = getfolder(cmb_BatchArtist.SelectedIndex - 1)
            Else
                lbl_BatchArtist.Text = ""
            End If
        End If
    End Sub

    Private Sub cmb_BatchAlbum_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmb_BatchAlbum.SelectedIndexChanged
        If cmb_BatchAlbum.Text = "Custom" Then
            txt_BatchAlbum.Enabled = True
            lbl_BatchAlbum.Text = ""
        Else
            txt_BatchAlbum.Text = ""
            txt_BatchAlbum.Enabled = False
            If cmb_BatchAlbum.Text <> "Leave Unchanged" Then
                lbl_BatchAlbum.Text = getfolder(cmb_BatchAlbum.SelectedIndex - 1)
            Else
                lbl_BatchAlbum.Text = ""
            End If
        End If
    End Sub

    Private Sub cmb_BatchYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmb_BatchYear.SelectedIndexChanged
        If cmb_BatchYear.Text = "Custom" Then
            txt_BatchYear.Enabled = True
            lbl_BatchYear.Text = ""
        Else
            txt_BatchYear.Text = ""
            txt_BatchYear.Enabled = False
            If cmb_BatchYear.Text <> "Leave Unchanged" Then
                lbl_BatchYear.Text = getfolder(cmb_BatchYear.SelectedIndex - 1)
            Else
                lbl_BatchYear.Text = ""
            End If
        End If
    End Sub

    Private Sub cmb_BatchGenre_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmb_BatchGenre.SelectedIndexChanged
        If cmb_BatchGenre.Text = "Custom" Then
            cmb_BatchGenreCustom.Enabled = True
            lbl_BatchGenre.Text = ""
        Else
            cmb_BatchGenreCustom.Text = ""
            cmb_BatchGenreCustom.Enabled = False
            If cmb_BatchGenre.Text <> "Leave Unchanged" Then
                ' Genre follows the same index-to-level rule as the other tag combos, and
                ' cmb_BatchGenreCustom plays the text box's role.
                lbl_BatchGenre.Text = getfolder(cmb_BatchGenre.SelectedIndex - 1)
            Else
                lbl_BatchGenre.Text = ""
            End If
        End If
    End Sub

    Private Sub cmb_BatchComment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmb_BatchComment.SelectedIndexChanged
        If cmb_BatchComment.Text = "Custom" Then
            txt_BatchComment.Enabled = True
            lbl_BatchComment.Text = ""
        Else
            txt_BatchComment.Text = ""
            txt_BatchComment.Enabled = False
            If cmb_BatchComment.Text <> "Leave Unchanged" Then
                lbl_BatchComment.Text = getfolder(cmb_BatchComment.SelectedIndex - 1)
            Else
                lbl_BatchComment.Text = ""
            End If
        End If
    End Sub

    Private Sub BatchRename_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BatchRename.CheckedChanged
        ' The format is chosen only when the batch renames.
        cmb_BatchRename.Enabled = BatchRename.Checked
    End Sub

    ''' <summary>
    ''' A copy between the versions needs both written, as runbatch clears a version it doesn't write
    ''' before copying. So ticking a copy box ticks both write boxes, and unticking a write box unticks
    ''' both copy boxes.
    ''' </summary>
    Private Sub copyto_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles copytov1.CheckedChanged, copytov2.CheckedChanged
        ' Ticking the write boxes here does not untick the copy boxes, because
        ' Writev_CheckedChanged acts only on an unticked sender.
        If CType(sender, CheckBox).Checked Then
            Writev1.Checked = True
            Writev2.Checked = True
        End If
    End Sub

    Private Sub Writev_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Writev1.CheckedChanged, Writev2.CheckedChanged
        ' Unticking the copy boxes fires copyto_CheckedChanged with an unchecked sender, which
        ' does nothing, so the two handlers do not loop.
        If Not CType(sender, CheckBox).Checked Then
            copytov1.Checked = False
            copytov2.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Level 0 returns the file name minus its last four characters, the ".mp3". For example, for
    ''' C:\Music\Artist\Album\01 Song.mp3 it gives "01 Song". Levels 1, 2 and 3 give "Album",
    ''' "Artist" and "Music".
    ''' </summary>
    Private Function getfolder(ByVal foldernum As Integer, ByVal filepath As String) As String
        Dim fi As New FileInfo(filepath)
        If foldernum = 0 Then
            Return Mid(fi.Name, 1, fi.Name.Length - 4)
        End If
        Dim di As New DirectoryInfo(fi.DirectoryName)

        ' Each pass climbs one folder above the file's own folder. Running out of parents before
        ' the level is reached returns an empty string.
        While foldernum > 1
            'first find actual folder so
            If di.Parent Is Nothing Then
                Return ""
            Else
                di = di.Parent
            End If
            foldernum -= 1
        End While

        Return di.Name
    End Function

    ''' <summary>
    ''' Previews use the single selected file, or otherwise the first file in the list.
    ''' </summary>
    Private Function getfolder(ByVal foldernum As Integer) As String
        If FileList.SelectedItems.Count = 1 Then
            Return getfolder(foldernum, FileList.SelectedItems.Item(0).Name)
        Else
            Return getfolder(foldernum, FileList.Items.Item(0).Name)
        End If

    End Function

    Private Sub btn_RunBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RunBatch.Click
        Try
            ' -1 marks that the player was not touched, which is the case on the cancel path. The
            ' reload below only reopens the player when currpos is 0 or more.
            Dim currpos As Double = -1
            Dim playing As Boolean = False
            ' The same button starts a run and, while its caption reads Cancel, cancels it. The
            ' caption decides which of the two happens.
            If btn_RunBatch.Text = "Run Batch Tagger" Then
                btn_RunBatch.Text = "Cancel"
                BatchProgressBar.Value = 0
                BatchProgressBar.Visible = True
                ' DoEvents lets the new caption and the progress bar repaint before the long run
                ' starts.
                Application.DoEvents()
                cancelbatch = False

                currpos = wmp.Ctlcontrols.currentPosition
                If wmp.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    playing = True
                    wmp.Ctlcontrols.stop()
                    Application.DoEvents()
                End If
                wmp.close()
                runbatch()

            Else
                ' A cancel click only sets the flag and then falls through to the same reset and
                ' reload steps below.
                cancelbatch = True
            End If

            ' Reached after runbatch returns, or straight after a cancel click, to restore the
            ' idle state of the button and the progress bar.
            btn_RunBatch.Text = "Run Batch Tagger"
            BatchProgressBar.Visible = False
            Application.DoEvents()
            If FileList.SelectedItems.Count = 1 Then
                ' The selected file is reloaded from its folder and name, so the tag panels show
                ' what the batch wrote.
                LoadFile(FileList.SelectedItems.Item(0).SubItems(1).Text & FileList.SelectedItems.Item(0).Text)
                ' At position 0 the file is only reopened. Above 0 the position is also restored,
                ' and playback resumes if it was playing before the run.
                If currpos = 0 Then
                    wmp.URL = mp3file.FileName
                ElseIf currpos > 0 Then
                    wmp.URL = mp3file.FileName
                    wmp.Ctlcontrols.currentPosition = currpos
                    If playing Then
                        wmp.Ctlcontrols.play()
                        PlayPanel.Enabled = True
                        player_stop.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            onerror(ex, "Error starting the batch. ")
        End Try
    End Sub

#End Region
End Class
