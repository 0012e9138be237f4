' Applies a batch tag edit to every file in FileList. For each path it reads the MP3 into one
' UltraID3 object. It fills the ID3v1 and ID3v2.3 tags from the custom text boxes or from
' getfolder results, can copy one tag version into the other, then writes the file and can rename
' it from the tag fields through getNewName. After Application.DoEvents at each stage it checks
' cancelbatch, so the batch can stop between steps. Progress goes through SetBatchProgress, which
' moves onto the UI thread when needed, and two Leave handlers check the custom track and year
' boxes.
#Region " Imports "

Imports System.IO

Imports HundredMilesSoftware.UltraID3Lib

#End Region 'Imports

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Batch Control "

    ''' <summary>
    ''' Each item's Name holds the full path of the file, and SubItems(1) holds the folder prefix
    ''' used when renaming. An exception not caught inside the loop goes to ErrorHandle.onerror and
    ''' ends the whole batch, not just the current file, while files skipped by choice jump to
    ''' nextrun so progress still advances.
    ''' </summary>
    Private Sub runbatch()
        Try
            ' Resets the bar and handles pending messages so that a cancel made before the first
            ' file is seen at once.
            SetBatchProgress(0)
            Application.DoEvents()
            If cancelbatch Then Exit Sub

            ' A single instance is reused for every file, with Read called on it once per pass.
            Dim mp3file As New UltraID3 'create an object to hold the file data
            Dim fileitems As ListView.ListViewItemCollection = FileList.Items
            Dim i As Integer = 0

            For Each item As ListViewItem In fileitems 'loops though all the files in the list
                Dim filename As String = item.Name 'gets the path to the file to edit
                Dim cfile As New IO.FileInfo(filename)
                ' A missing file is reported and then skipped through nextrun, which still counts
                ' it toward the progress total.
                If Not cfile.Exists Then 'checks the file is exists
                    MsgBox("The file '" + filename + "' could not be found", MsgBoxStyle.Exclamation, "Error reading file")
                    GoTo nextrun
                End If

                cfile = Nothing

                ' Repeats while IsFileOpen reports the file busy: Retry checks again, and Cancel
                ' skips the file without reading or writing it.
                Do While IsFileOpen(filename)
                    Select Case MessageBox.Show("The file " + filename + " is being used by another process." + vbNewLine + _
                                                      "Please close any processes using this file before you continue. ", _
                                                      "File in use", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                        Case Windows.Forms.DialogResult.Cancel
                            GoTo nextrun
                    End Select
                Loop

                mp3file.Read(filename) 'reads the file into the UID3 object

                ' The ID3v1 text fields are cut to 30 characters and the comment to 28, the fixed
                ' field sizes of ID3v1.1, where the comment shares space with the track byte.
                With mp3file.ID3v1Tag 'sets the ID1 data for the file
                    If Writev1.Checked Then
                        Application.DoEvents()
                        If cancelbatch Then Exit Sub


                        .WriteFlag = True

                        ' Every field follows the same three-way choice: "Custom" takes the text
                        ' box, "Leave Unchanged" keeps the value just read from the file, and any
                        ' other entry calls getfolder with SelectedIndex minus one, so index 3
                        ' gives getfolder(2, filename).
                        If cmb_BatchTrack.Text = "Custom" Then
                            .TrackNum = GetNullableByte(txt_BatchTrack.Text)
                        ElseIf Not cmb_BatchTrack.Text = "Leave Unchanged" Then
                            ' A getfolder result that fails isnum is not passed through: an empty
                            ' string goes to the conversion in its place.
                            Dim d As String = getfolder(cmb_BatchTrack.SelectedIndex - 1, filename)
                            If isnum(d) Then
                                .TrackNum = GetNullableByte(d)
                            Else
                                .TrackNum = GetNullableByte("")
                            End If
                        End If


                        If cmb_BatchTitle.Text = "Custom" Then
                            .Title = Mid$(txt_BatchTitle.Text, 1, 30)
                        ElseIf Not cmb_BatchTitle.Text = "Leave Unchanged" Then
                            .Title = Mid$(getfolder(cmb_BatchTitle.SelectedIndex - 1, filename), 1, 30)
                        End If


                        If cmb_BatchArtist.Text = "Custom" Then
                            .Artist = Mid$(txt_BatchArtist.Text, 1, 30)
                        ElseIf Not cmb_BatchArtist.Text = "Leave Unchanged" Then
                            .Artist = Mid$(getfolder(cmb_BatchArtist.SelectedIndex - 1, filename), 1, 30)
                        End If

                        If cmb_BatchAlbum.Text = "Custom" Then
                            .Album = Mid$(txt_BatchAlbum.Text, 1, 30)
                        ElseIf Not cmb_BatchAlbum.Text = "Leave Unchanged" Then
                            .Album = Mid$(getfolder(cmb_BatchAlbum.SelectedIndex - 1, filename), 1, 30)
                        End If

                        If cmb_BatchYear.Text = "Custom" Then
                            .Year = GetNullableShort(txt_BatchYear.Text)
                        ElseIf Not cmb_BatchYear.Text = "Leave Unchanged" Then
                            Dim y As String = getfolder(cmb_BatchYear.SelectedIndex - 1, filename)
                            If isnum(y) Then
                                .Year = GetNullableShort(y)
                            Else
                                .Year = GetNullableShort("")
                            End If
                        End If

                        ' ID3v1 stores the genre as an index, so the name is looked up with
                        ' GenreInfoCollection.IndexOfName. A blank custom entry falls back to
                        ' "Other".
                        If cmb_BatchGenre.Text = "Custom" Then
                            If cmb_BatchGenreCustom.Text = "" Then
                                .Genre = GenreInfoCollection.IndexOfName("Other")
                            Else
                                .Genre = GenreInfoCollection.IndexOfName(cmb_BatchGenreCustom.Text)
                            End If
                        ElseIf Not cmb_BatchGenre.Text = "Leave Unchanged" Then
                            Dim g As String = getfolder(cmb_BatchGenre.SelectedIndex - 1, filename)

                            ' A getfolder result counts as a genre only if it matches an entry
                            ' already in cmb_BatchGenreCustom. Any other text becomes "Other".
                            If cmb_BatchGenreCustom.Items.Contains(g) Then
                                .Genre = GenreInfoCollection.IndexOfName(g)
                            Else
                                .Genre = GenreInfoCollection.IndexOfName("Other")
                            End If

                        End If


                        If cmb_BatchComment.Text = "Custom" Then
                            .Comments = Mid$(txt_BatchComment.Text, 1, 28)
                        ElseIf Not cmb_BatchComment.Text = "Leave Unchanged" Then
                            .Comments = Mid$(getfolder(cmb_BatchComment.SelectedIndex - 1, filename), 1, 28)
                        End If

                    Else
                        ' With ID3v1 unchecked, the tag is marked not to be written and its loaded
                        ' fields are cleared.
                        .WriteFlag = False
                        .Clear()
                    End If
                End With

                With mp3file.ID3v23Tag 'sets the ID2.3 data for the file
                    If Writev2.Checked Then
                        Application.DoEvents()
                        If cancelbatch Then Exit Sub

                        .WriteFlag = True

                        ' The track count rises only when the tag already has one and it is lower
                        ' than the new number, so count 10 with track 12 becomes 12. An unset
                        ' count stays unset.
                        If cmb_BatchTrack.Text = "Custom" Then
                            If .TrackCount.HasValue Then
                                If .TrackCount < GetNullableShort(txt_BatchTrack.Text) Then .TrackCount = GetNullableShort(txt_BatchTrack.Text)
                            End If

                            .TrackNum = GetNullableShort(txt_BatchTrack.Text)
                        ElseIf Not cmb_BatchTrack.Text = "Leave Unchanged" Then
                            Dim trk As String = getfolder(cmb_BatchTrack.SelectedIndex - 1, filename)
                            If isnum(trk) Then
                                If .TrackCount.HasValue Then
                                    If .TrackCount < GetNullableShort(trk) Then .TrackCount = GetNullableShort(trk)
                                End If
                                .TrackNum = GetNullableShort(trk)
                            Else
                                .TrackNum = GetNullableShort("")
                            End If
                        End If

                        If cmb_BatchTitle.Text = "Custom" Then
                            ' ID3v2.3 frames have no fixed length, so the text goes in whole,
                            ' without the 30-character cut used for ID3v1.
                            .Title = txt_BatchTitle.Text
                        ElseIf Not cmb_BatchTitle.Text = "Leave Unchanged" Then
                            .Title = getfolder(cmb_BatchTitle.SelectedIndex - 1, filename)
                        End If

                        If cmb_BatchArtist.Text = "Custom" Then
                            .Artist = txt_BatchArtist.Text
                        ElseIf Not cmb_BatchArtist.Text = "Leave Unchanged" Then
                            .Artist = getfolder(cmb_BatchArtist.SelectedIndex - 1, filename)
                        End If

                        If cmb_BatchAlbum.Text = "Custom" Then
                            .Album = txt_BatchAlbum.Text
                        ElseIf Not cmb_BatchAlbum.Text = "Leave Unchanged" Then
                            .Album = getfolder(cmb_BatchAlbum.SelectedIndex - 1, filename)
                        End If

                        If cmb_BatchYear.Text = "Custom" Then
                            .Year = GetNullableShort(txt_BatchYear.Text)
                        ElseIf Not cmb_BatchYear.Text = "Leave Unchanged" Then
                            Dim y As String = getfolder(cmb_BatchYear.SelectedIndex - 1, filename)
                            If isnum(y) Then
                                .Year = GetNullableShort(y)
                            Else
                                .Year = GetNullableShort("")
                            End If
                        End If

                        If cmb_BatchGenre.Text = "Custom" Then
                            If cmb_BatchGenreCustom.Text = "" Then
                                ' ID3v2.3 keeps the genre as a name string, with the same "Other"
                                ' fallbacks as the ID3v1 branch.
                                .Genre = "Other"
                            Else
                                .Genre = cmb_BatchGenreCustom.Text
                            End If
                        ElseIf Not cmb_BatchGenre.Text = "Leave Unchanged" Then
                            Dim g As String = getfolder(cmb_BatchGenre.SelectedIndex - 1, filename)
                            If cmb_BatchGenreCustom.Items.Contains(g) Then
                                .Genre = g
                            Else
                                .Genre = "Other"
                            End If
                        End If

                        If cmb_BatchComment.Text = "Custom" Then
                            .Comments = txt_BatchComment.Text
                        ElseIf Not cmb_BatchComment.Text = "Leave Unchanged" Then
                            .Comments = getfolder(cmb_BatchComment.SelectedIndex - 1, filename)
                        End If

                    Else
                        .WriteFlag = False
                        .Clear()
                    End If
                End With

                Application.DoEvents()
                If cancelbatch Then Exit Sub


                ' This copy runs after both tags are filled, so it replaces the ID3v1 values set
                ' above with the ID3v2.3 ones, cut to ID3v1 sizes. The genre name goes back
                ' through IndexOfName.
                If copytov1.Checked Then
                    With mp3file
                        .ID3v1Tag.Artist = Mid$(.ID3v23Tag.Artist, 1, 30)
                        .ID3v1Tag.Title = Mid$(.ID3v23Tag.Title, 1, 30)
                        .ID3v1Tag.TrackNum = .ID3v23Tag.TrackNum
                        .ID3v1Tag.Album = Mid$(.ID3v23Tag.Album, 1, 30)
                        .ID3v1Tag.Year = .ID3v23Tag.Year
                        If .ID3v23Tag.Genre = "" Then
                            .ID3v1Tag.Genre = GenreInfoCollection.IndexOfName("Other")
                        Else
                            .ID3v1Tag.Genre = GenreInfoCollection.IndexOfName(.ID3v23Tag.Genre)
                        End If
                        .ID3v1Tag.Comments = Mid$(.ID3v23Tag.Comments, 1, 28)
                    End With
                End If


                Application.DoEvents()
                If cancelbatch Then Exit Sub

                ' This runs after the copy to ID3v1. With both boxes checked, a 40-character title
                ' becomes 30 in ID3v1 and then comes back as those 30 characters into ID3v2.3.
                If copytov2.Checked Then
                    With mp3file
                        .ID3v23Tag.Artist = .ID3v1Tag.Artist
                        .ID3v23Tag.Title = .ID3v1Tag.Title
                        ' As in the custom track branch, an existing track count is raised to the
                        ' copied track number but never lowered.
                        If .ID3v23Tag.TrackCount.HasValue Then
                            If .ID3v23Tag.TrackCount < .ID3v1Tag.TrackNum Then
                                .ID3v23Tag.TrackCount = .ID3v1Tag.TrackNum
                            End If
                        End If
                        .ID3v23Tag.TrackNum = .ID3v1Tag.TrackNum
                        .ID3v23Tag.Album = .ID3v1Tag.Album
                        .ID3v23Tag.Year = .ID3v1Tag.Year
                        ' GenreName turns the ID3v1 genre index back into text for the ID3v2.3
                        ' frame.
                        .ID3v23Tag.Genre = .ID3v1Tag.GenreName
                        .ID3v23Tag.Comments = .ID3v1Tag.Comments
                    End With
                End If

                Application.DoEvents()
                If cancelbatch Then Exit Sub

                ' The file is checked again before writing, because it may have been opened while
                ' the earlier dialogs were on screen.
                Do While IsFileOpen(filename)
                    Select Case MessageBox.Show("The file " + filename + " is being used by another process." + vbNewLine + _
                                                      "Please close any processes using this file before you continue. ", _
                                                      "File in use", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                        Case Windows.Forms.DialogResult.Cancel
                            GoTo nextrun
                    End Select
                Loop

                ' Saves the changes to the file most recently read into mp3file.
                mp3file.Write()

                Application.DoEvents()
                If cancelbatch Then Exit Sub

                ' Renaming comes after Write so that getNewName builds the name from the tag
                ' values just saved.
                If BatchRename.Checked Then

                    Dim newName As String = getNewName(mp3file)

                    ' The folder text is joined straight to the new name, so it has to end with a
                    ' path separator to form a full path.
                    Dim d As String = item.SubItems(1).Text

                    Dim existing As New IO.FileInfo(d + newName + ".mp3")

                    ' The source file is checked again before it is moved.
                    Do While IsFileOpen(filename)
                        Select Case MessageBox.Show("The file " + filename + " is being used by another process." + vbNewLine + _
                                                          "Please close any processes using this file before you continue. ", _
                                                          "File in use", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                            Case Windows.Forms.DialogResult.Cancel
                                GoTo nextrun
                        End Select
                    Loop
                    If Not existing.Exists Then
                        ' RenameFile takes only a file name, so the file stays in its current
                        ' folder under the new name.
                        My.Computer.FileSystem.RenameFile(filename, newName + ".mp3")
                    Else

                        ' A target that equals the current path when case is ignored is the same
                        ' file, so the overwrite prompt is skipped but the list entry is still
                        ' updated.
                        If filename.ToLower = (d + newName + ".mp3").ToLower Then GoTo renameSkip

                        Dim msg As MsgBoxResult = MsgBox(d + newName + ".mp3 already exists." + vbNewLine + "Do you want to overwrite it?", MsgBoxStyle.YesNo, "overwrite File")
                        ' Any answer but Yes leaves the file under its old name and leaves its
                        ' list entry unchanged.
                        If Not msg = MsgBoxResult.Yes Then GoTo nextrun

                        Do While IsFileOpen(d + newName + ".mp3")
                            Select Case MessageBox.Show("The file " + d + newName + ".mp3 is being used by another process." + vbNewLine + _
                                                              "Please close any processes using this file before you continue. ", _
                                                              "File in use", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                                Case Windows.Forms.DialogResult.Cancel
                                    GoTo nextrun
                            End Select
                        Loop

                        ' The existing target is deleted first, because renaming onto a name that
                        ' is already taken would fail.
                        File.Delete(d + newName + ".mp3")
                        My.Computer.FileSystem.RenameFile(filename, newName + ".mp3")
                    End If
renameSkip:

                    ' Item(filename) looks the entry up by its key, the old full path. Text is
                    ' updated before Name because changing Name changes that key.
                    FileList.Items.Item(filename).Text = newName + ".mp3"
                    FileList.Items.Item(filename).Name = d + newName + ".mp3"

                End If
nextrun:
                Application.DoEvents() 'handels any windows messages
                If cancelbatch Then Exit Sub

                i += 1
                Try
                    ' Progress is the share of files done, so after 3 of 4 files it is 75. With 3
                    ' files, 1/3 of 100 gives 33.33, which becomes 33 when passed as an Integer.
                    SetBatchProgress((i / fileitems.Count) * 100) 'sets the progress in the progess bar
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
            ' Reports the exception and ends the batch, leaving any files not yet reached
            ' unchanged.
            ErrorHandle.onerror(ex, "Error running the batch. ")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the new base name from the ID3v2.3 tag if it is marked for writing, otherwise from
    ''' ID3v1 if that is marked, otherwise from nothing, leaving it empty. The pattern is picked by
    ''' the exact text of cmb_BatchRename, and unknown text also gives an empty name.
    ''' </summary>
    Private Function getNewName(ByVal mp3file As UltraID3) As String
        Dim newname As String = ""

        If mp3file.ID3v23Tag.WriteFlag Then
            With mp3file.ID3v23Tag
                Select Case cmb_BatchRename.Text
                    Case "Track Title"
                        newname = .Title
                    Case "Track Number - Track Title"
                        newname = .TrackNum & " - " & .Title
                    Case "Artist Name - Track Title"
                        newname = .Artist & " - " & .Title
                    Case "Album Name - Track Number - Track Title"
                        newname = .Album & " - " & .TrackNum & " - " & .Title
                    Case "Artist Name - Album Name - Track Title"
                        newname = .Artist & " - " & .Album & " - " & .Title
                    Case "Artist Name - Album Name - Track Number - Track Title"
                        newname = .Artist & " - " & .Album & " - " & .TrackNum & " - " & .Title
                    Case "Artist Name - Year - Album Name - Track Number - Track Title"
                        newname = .Artist & " - " & .Year & " - " & .Album & " - " & .TrackNum & " - " & .Title
                    Case "Album Name - Track Number - Artist Name - Track Title"
                        newname = .Album & " - " & .TrackNum & " - " & .Artist & " - " & .Title
                    Case Else
                        newname = ""
                End Select
            End With
        ElseIf mp3file.ID3v1Tag.WriteFlag Then
            With mp3file.ID3v1Tag
                Select Case cmb_BatchRename.Text
                    Case "Track Title"
                        newname = .Title
                    Case "Track Number - Track Title"
                        newname = .TrackNum & " - " & .Title
                    Case "Artist Name - Track Title"
                        newname = .Artist & " - " & .Title
                    Case "Album Name - Track Number - Track Title"
                        newname = .Album & " - " & .TrackNum & " - " & .Title
                    Case "Artist Name - Album Name - Track Title"
                        newname = .Artist & " - " & .Album & " - " & .Title
                    Case "Artist Name - Album Name - Track Number - Track Title"
                        newname = .Artist & " - " & .Album & " - " & .TrackNum & " - " & .Title
                    Case "Artist Name - Year - Album Name - Track Number - Track Title"
                        newname = .Artist & " - " & .Year & " - " & .Album & " - " & .TrackNum & " - " & .Title
                    Case "Album Name - Track Number - Artist Name - Track Title"
                        newname = .Album & " - " & .TrackNum & " - " & .Artist & " - " & .Title
                    Case Else
                        newname = ""
                End Select
            End With
        End If

        ' The length allowed for the name is 254 minus the length of the file's folder path, so
        ' the folder "C:\Music" (8 characters) leaves 246 for namecheck.
        Dim f As New IO.FileInfo(mp3file.FileName)

        Return namecheck(newname, 254 - f.DirectoryName.Length)

    End Function

#End Region 'Batch Control

#Region " Batch Progress Bar "

    ''' <summary>
    ''' When called from a thread other than the one that owns the bar, it calls itself again on
    ''' that thread through Me.Invoke. Exceptions are ignored, including the one ProgressBar.Value
    ''' throws for a value outside its Minimum and Maximum.
    ''' </summary>
    Private Sub SetBatchProgress(ByVal value As Integer)
        Try
            If BatchProgressBar.InvokeRequired Then
                Dim d As New SetIntegerCallback(AddressOf SetBatchProgress)
                Me.Invoke(d, value)
            Else
                BatchProgressBar.Value = value
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Has the same signature as SetBatchProgress, so it can wrap that method for Invoke.
    ''' </summary>
    Private Delegate Sub SetIntegerCallback(ByVal value As Integer)

#End Region 'Batch Progress Bar

#Region " Batch Titlebar Text Box "

    Private Sub txt_BatchTrack_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_BatchTrack.Leave
        ' A value that fails isnum is reported and focus goes back to the box, so the user has to
        ' fix it before moving on.
        If Not isnum(txt_BatchTrack.Text) Then 'if the box dosnt have a number inside it
            MsgBox("The track number must be a number", MsgBoxStyle.Exclamation, "Error") 'tell the user and set the focus back on the box
            txt_BatchTrack.Focus()
        End If
    End Sub

    Private Sub txt_BatchYear_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_BatchYear.Leave
        ' And binds tighter than Or, so this flags a value that is not numeric, or whose length is
        ' neither 0 nor 4. For example, "199" passes isnum but has length 3, so it is rejected,
        ' while "1999" is accepted.
        If (Not isnum(txt_BatchYear.Text)) Or (txt_BatchYear.Text.Length <> 0) And (txt_BatchYear.Text.Length <> 4) Then
            MsgBox("The year must be a four digit number", MsgBoxStyle.Exclamation, "Error")
            txt_BatchYear.Focus()
        End If
    End Sub

#End Region 'Batch Titlebar Text Box

End Class
