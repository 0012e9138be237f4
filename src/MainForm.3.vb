' Lists MP3 files, clears and fills the tag editor, drives the embedded player's buttons and
' writes ID3v1 and ID3v2.3 tags to disk through UltraID3. Files reach FileList through
' addfiletolist, either one at a time from the file dialog or recursively from a folder, and each
' row is keyed by its full path. Removing files, clearing the list and finding the current file
' missing all run the same reset: cleartags, clearmpeginfo, disablecontrolers, then setupplayer.
' Saving stops and closes the player, waits until the file is free, copies the v1 and then the v2
' form fields into mp3file, calls Write, and reloads the track at its old position. A background
' loop polls the player about every 250 ms to move the seek bar.
Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "declarations"

    ''' <summary>
    ''' The tag object being edited: its FileName is checked for existence before moving or saving,
    ''' reopened in the player after a save, and Write persists whatever WriteV1TagProperties and
    ''' WriteV2TagProperties copied into it.
    ''' </summary>
    Private mp3file As HundredMilesSoftware.UltraID3Lib.UltraID3

    ''' <summary>
    ''' Picture frames handed to ReplaceFrames on save, so they replace every picture in the v2 tag;
    ''' cleartags empties it in place when it exists, so a save after a clear writes no pictures.
    ''' </summary>
    Private PictureFrames As HundredMilesSoftware.UltraID3Lib.ID3FrameCollection
    ''' <summary>
    ''' cleartags resets this to -1 together with emptying PictureFrames and disabling the picture
    ''' Prev and Next buttons.
    ''' </summary>
    Private PictureIndex As Integer

    ''' <summary>
    ''' player_prev_Click sets this to True just before it changes the FileList selection.
    ''' </summary>
    Private ignore As Boolean

    ''' <summary>
    ''' Runs tracker, which follows the player.
    ''' </summary>
    Private thrd As System.Threading.Thread

#End Region

#Region "player"

    ''' <summary>
    ''' Runs on thrd while the form lives: while the player plays, the seek bar follows the position as
    ''' a percentage of the track.
    ''' </summary>
    Private Sub tracker()
        ' Polls until the form is disposed, so the thread ends on its own once the form is gone.
        Do Until IsDisposed
            Try
                If wmp.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    ' Position over duration times 100, rounded by CInt: 45 s into a 180 s track
                    ' gives 0.25 * 100 = 25. A zero duration makes the ratio infinite or NaN, CInt
                    ' throws, and the catch below skips that round.
                    Setprogress(CInt(wmp.Ctlcontrols.currentPosition / wmp.currentMedia.duration * 100))
                End If
            Catch ex As Exception
                ' The player can close its media between the two reads; the next round reads again.
            End Try
            ' The 250 ms pause sets how often the bar moves and keeps the loop from spinning at
            ' full speed.
            System.Threading.Thread.Sleep(250)
        Loop
    End Sub

    Private Sub player_prev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_prev.Click
        Try

            ignore = True
            ' Selects the row above the current one. On the first row the index is -1, Items
            ' throws, and the catch reports it through ErrorHandle.onerror. With no row selected,
            ' SelectedItems(0) throws the same way.
            Dim item As Integer = FileList.SelectedItems(0).Index - 1
            FileList.Items(item).Selected = True

            ' Checks whatever file mp3file names at this moment. If it has gone from disk, its row
            ' is removed and the form runs the same reset as the Remove button.
            Dim oFileInfo As New System.IO.FileInfo(mp3file.FileName)
            If oFileInfo.Exists = False Then
                MsgBox("The file '" & mp3file.FileName & "' could not be found", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Error reading file")
                If FileList.SelectedItems.Count = 1 Then
                    FileList.SelectedItems(0).Remove()
                    cleartags()
                    clearmpeginfo()
                    disablecontrolers()
                    setupplayer()
                End If
                Exit Sub


            End If

        Catch exception As Exception
            ErrorHandle.onerror(exception, "Error moving to previous track. ")
        End Try
    End Sub

    Private Sub player_stop_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_stop.MouseEnter
        player_stop.Image = My.Resources.img_over_stop
    End Sub

    Private Sub player_prev_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_prev.MouseEnter
        player_prev.Image = My.Resources.img_over_prev
    End Sub

    Private Sub player_play_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_play.MouseEnter
        ' The image on hover matches the action a click would take: pause while playing, play
        ' otherwise.
        If wmp.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            player_play.Image = My.Resources.img_over_pause
        Else
            player_play.Image = My.Resources.img_over_play
        End If
    End Sub

    Private Sub player_next_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_next.MouseEnter
        player_next.Image = My.Resources.img_over_next
    End Sub

    Private Sub player_mute_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_mute.MouseEnter
        If wmp.settings.mute Then
            player_mute.Image = My.Resources.img_over_mute
        Else
            player_mute.Image = My.Resources.img_over_sound
        End If
    End Sub

    Private Sub player_mute_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_mute.MouseLeave
        If wmp.settings.mute Then
            player_mute.Image = My.Resources.img_mute
        Else
            player_mute.Image = My.Resources.img_sound
        End If
    End Sub

    Private Sub player_next_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_next.MouseLeave
        player_next.Image = My.Resources.img_next
    End Sub

    Private Sub player_play_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_play.MouseLeave
        ' Unlike the hover and press handlers, leaving also treats a transitioning state as
        ' playing, so the pause image stays up while a track is starting.
        If wmp.playState = WMPLib.WMPPlayState.wmppsPlaying Or wmp.playState = WMPLib.WMPPlayState.wmppsTransitioning Then
            player_play.Image = My.Resources.img_pause
        Else
            player_play.Image = My.Resources.img_play
        End If
    End Sub

    Private Sub player_prev_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_prev.MouseLeave
        player_prev.Image = My.Resources.img_prev
    End Sub

    Private Sub player_stop_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_stop.MouseLeave
        player_stop.Image = My.Resources.img_stop
    End Sub

    Private Sub player_mute_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_mute.MouseUp
        If wmp.settings.mute Then
            player_mute.Image = My.Resources.img_mute
        Else
            player_mute.Image = My.Resources.img_sound
        End If
    End Sub

    Private Sub player_next_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_next.MouseUp
        player_next.Image = My.Resources.img_next
    End Sub

    Private Sub player_play_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_play.MouseUp
        If wmp.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            player_play.Image = My.Resources.img_pause
        Else
            player_play.Image = My.Resources.img_play
        End If
    End Sub

    Private Sub player_prev_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_prev.MouseUp
        player_prev.Image = My.Resources.img_prev
    End Sub

    Private Sub player_stop_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles player_stop.MouseUp
        player_stop.Image = My.Resources.img_stop
    End Sub

    Private Sub player_stop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles player_stop.MouseDown
        player_stop.Image = My.Resources.img_down_stop
    End Sub

    Private Sub player_prev_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles player_prev.MouseDown
        player_prev.Image = My.Resources.img_down_prev
    End Sub

    Private Sub player_next_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles player_next.MouseDown
        player_next.Image = My.Resources.img_down_next
    End Sub

    Private Sub player_mute_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles player_mute.MouseDown
        ' Each mute button handler picks its image from the current mute setting, so the icon
        ' always shows the present state in the hover, pressed or normal style.
        If wmp.settings.mute Then
            player_mute.Image = My.Resources.img_down_mute
        Else
            player_mute.Image = My.Resources.img_down_sound
        End If
    End Sub

    Private Sub player_play_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles player_play.MouseDown
        If wmp.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            player_play.Image = My.Resources.img_down_pause
        Else
            player_play.Image = My.Resources.img_down_play
        End If
    End Sub

#End Region

#Region "Clear/remove buttons"

    Private Sub remall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles remall.Click
        Try

            ' Empties the list first and then runs the same reset that removing a single file
            ' uses.
            FileList.Items.Clear()
            cleartags()
            clearmpeginfo()
            disablecontrolers()
            setupplayer()

        Catch exception As Exception
            ErrorHandle.onerror(exception, "Error removing all files from list. ")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the tag editor: text boxes, genre lists, flags, the picture view and the
    ''' extended-field rows. It leaves the file list and the MPEG fields alone, which clearmpeginfo
    ''' handles. The Clear button calls only this method.
    ''' </summary>
    Public Sub cleartags()
        Try

            ' Primary tab text boxes
            txt_ArtistV1.Text = ""
            txt_ArtistV2.Text = ""
            txt_TitleV1.Text = ""
            txt_TitleV2.Text = ""
            txt_TrackNumV1.Text = ""
            txt_TrackNumV2.Text = ""
            txt_TrackCountV2.Text = ""
            txt_AlbumV1.Text = ""
            txt_AlbumV2.Text = ""
            txt_YearV1.Text = ""
            txt_YearV2.Text = ""
            cmb_GenreV1.SelectedIndex = -1
            cmb_GenreV1.SelectedIndex = -1 ' a bound box takes its first item on the first -1
            cmb_GenreV2.SelectedIndex = -1
            txt_CommentsV1.Text = ""
            txt_CommentsV2.Text = ""
            chk_IsCoverV2.Checked = False
            chk_IsRemixV2.Checked = False


            ' Pictures tab
            pbx_Picture.Image = Nothing
            lst_Exceptions.Items.Clear()
            lst_Warnings.Items.Clear()
            txt_PictureDescription.Text = ""
            ' PictureFrames may still be Nothing before any file is read, so it is cleared only
            ' when it exists.
            If Not PictureFrames Is Nothing Then PictureFrames.Clear()
            PictureIndex = -1


            ' Extended fields tab
            For Each itFieldInfo As ListViewItem In ExtendedFileds.Items
                itFieldInfo.SubItems(1).Text = ""
                itFieldInfo.Checked = False
            Next


            ' With the pictures gone, the delete and browse buttons are disabled so they can't act
            ' on an empty collection.
            btn_DeletePicture.Enabled = False
            btn_Prev.Enabled = False
            btn_Next.Enabled = False

        Catch exception As Exception
            ErrorHandle.onerror(exception, "Error clearing tags. ")
        End Try
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Clears MPEG information
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Private Sub clearmpeginfo()
        Try

            ' MPEG information tab text boxes
            txt_BitRate.Text = ""
            txt_Frequency.Text = ""
            txt_Duration.Text = ""
            txt_Level.Text = ""
            txt_Layer.Text = ""
            txt_Mode.Text = ""
            txt_Size.Text = ""
            txt_CopyrightFlag.Text = ""
            txt_OriginalFlag.Text = ""
            txt_PrivateFlag.Text = ""
            txt_ProtectionFlag.Text = ""

            ' VBR information tab text boxes
            txt_VBR_HeaderFound.Text = ""
            txt_VBR_Duration.Text = ""
            txt_VBR_FrameCount.Text = ""
            txt_VBR_Size.Text = ""
            txt_VBR_QualityRating.Text = ""
            txt_VBR_TOCExists.Text = ""

        Catch exception As Exception
            ErrorHandle.onerror(exception, "Error clearing MPEG information. ")
        End Try
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles adding a file to the list
    ''' </summary>
    Private Sub addfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addfile.Click
        Try

            ' Clearing FileName stops the dialog from offering the previous choice again.
            OpenFileDialog.FileName = ""
            Dim openfileresult As DialogResult = OpenFileDialog.ShowDialog
            If Not openfileresult = Windows.Forms.DialogResult.OK Then Exit Sub
            Dim sfilepath As String = OpenFileDialog.FileName
            If sfilepath = "" Then Exit Sub
            ' The extension test ignores case here, but addfiletolist adds only exact ".mp3" or
            ' ".MP3". A file named "song.Mp3" passes this check, is not added, and the selection
            ' below then fails quietly.
            If Not sfilepath.ToUpper.EndsWith(".MP3") Then Exit Sub

            addfiletolist(sfilepath)
            ' Looks the row up by its Name key, which addfiletolist sets to the full path. When no
            ' row has that key the indexer yields Nothing, Selected throws, and the empty catch
            ' ignores it.
            Try : FileList.Items(sfilepath).Selected = True : Catch ex As Exception : End Try
            disablecontrolers()
            setupplayer()

        Catch exception As Exception
            ErrorHandle.onerror(exception, "Error selecting file to add. ")
        End Try
    End Sub

    ''' <summary>
    ''' Adds one MP3 row unless the same full path is already listed, in which case that row is
    ''' selected instead. Other files are skipped without a message. Errors go to a message box
    ''' rather than ErrorHandle, so a bad file during a folder scan doesn't stop the scan.
    ''' </summary>
    Private Sub addfiletolist(ByVal sFile As String)
        Try
            If sFile = "" Then Exit Sub

            Dim FileInfo As New System.IO.FileInfo(sFile)
            ' The full path is the form that folder plus name rebuilds, whatever form the caller gave.
            sFile = FileInfo.FullName
            ' The next file dialog opens in the folder of the last file added.
            OpenFileDialog.InitialDirectory = FileInfo.DirectoryName

            Dim itmFileMp3 As ListViewItem
            Dim itmFileMp3MP3 As ListViewItem
            Dim i As Integer = 0
            For i = 0 To FileList.Items.Count - 1
                ' Column 1 holds the folder with a trailing separator, so folder plus name
                ' rebuilds the full path. A path already in the list is selected instead of being
                ' added twice.
                If sFile = FileList.Items(i).SubItems(1).Text & FileList.Items(i).Text Then
                    FileList.Items(i).Selected = True
                    FileList.Select()
                    Exit Sub
                End If
            Next i

            ' Only these two spellings of the extension are accepted, and the comparison is
            ' case-sensitive, so other mixes such as ".Mp3" are skipped.
            If FileInfo.Extension = ".mp3" Then
                itmFileMp3 = New ListViewItem(FileInfo.Name)
                itmFileMp3.SubItems.Add(FileInfo.DirectoryName + IO.Path.DirectorySeparatorChar)
                ' The Name key is the full path, which lets addfile_Click find and select the new
                ' row with FileList.Items(path).
                itmFileMp3.Name = sFile
                FileList.Items.Add(itmFileMp3)
            ElseIf FileInfo.Extension = ".MP3" Then
                itmFileMp3MP3 = New ListViewItem(FileInfo.Name)
                itmFileMp3MP3.SubItems.Add(FileInfo.DirectoryName + IO.Path.DirectorySeparatorChar)
                itmFileMp3MP3.Name = sFile
                FileList.Items.Add(itmFileMp3MP3)
            End If

            FileList.Select()
            ' Lets the window repaint between files, so the list grows visibly while a large
            ' folder is added.
            System.Windows.Forms.Application.DoEvents()

        Catch exception As Exception
            MsgBox(exception.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Error adding file")

        End Try
    End Sub

    Private Sub clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clear.Click
        cleartags()
    End Sub

    Private Sub remo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles remo.Click
        Try

            ' Exactly one row must be selected. Zero rows, or several in a multi-select list, get
            ' the prompt instead.
            If FileList.SelectedItems.Count = 1 Then
                FileList.SelectedItems(0).Remove()
                cleartags()
                clearmpeginfo()
                disablecontrolers()
                setupplayer()
            Else
                MsgBox("Please select a file to remove", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Select file")
            End If

        Catch exception As Exception
            ErrorHandle.onerror(exception, "Error removing file from list. ")
        End Try

    End Sub

#End Region

#Region "File or folder functions"

    ''' <summary>
    ''' Handles adding a file folder to the list
    ''' </summary>
    Private Sub btn_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Load.Click
        Try

            Dim ofolderresult As DialogResult = FolderBrowser.ShowDialog
            If Not ofolderresult = Windows.Forms.DialogResult.OK Then Exit Sub

            ' A trailing separator is added here. A cancelled or empty selection would leave just
            ' "\", which addfolder rejects.
            Dim folderpath As String = FolderBrowser.SelectedPath & "\"


            addfolder(folderpath)

            disablecontrolers()
            setupplayer()

        Catch exception As Exception
            ErrorHandle.onerror(exception, "Error selecting folder to add to list. ")
        End Try
    End Sub

    ''' <summary>
    ''' Adds every file in the folder through addfiletolist. When recurs is checked, it first
    ''' descends into each subfolder depth-first, so subfolder files are listed before the folder's
    ''' own. A failure in one subfolder is caught inside that call, so its parent's loop goes on.
    ''' </summary>
    Private Sub addfolder(ByVal folderpath As String)
        Try

            ' "\" is what btn_Load_Click passes when SelectedPath is empty.
            If folderpath = "\" Then Exit Sub
            Dim di As New DirectoryInfo(folderpath)
            If Not di.Exists Then Exit Sub

            Dim directoryname As String
            Dim filepath As String

            If recurs.Checked = True Then
                For Each directoryname In Directory.GetDirectories(folderpath)
                    addfolder(directoryname)
                Next
            End If
            For Each filepath In Directory.GetFiles(folderpath)
                addfiletolist(filepath)
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Error adding folder")
        End Try
    End Sub

#End Region

#Region "Write ID3 Tag"

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles save
    ''' </summary>
    Private Sub btn_Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Write.Click
        Try
            ' Saves only when exactly one row is selected and otherwise does nothing.
            If FileList.SelectedItems.Count = 1 Then
                Dim playing As Boolean = False

                Dim currentpos As Double = -1

                ' The position is read before stopping, because stop resets the position.
                currentpos = wmp.Ctlcontrols.currentPosition
                If wmp.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    playing = True
                    wmp.Ctlcontrols.stop()
                    System.Windows.Forms.Application.DoEvents()
                End If

                ' Closes the player so it releases the file before savetag checks whether the file
                ' is in use and writes it.
                wmp.close()

                Dim oFileInfo As New System.IO.FileInfo(mp3file.FileName)
                If oFileInfo.Exists = False Then
                    MsgBox("The file '" & mp3file.FileName & "' could not be found", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Error reading file")
                    If FileList.SelectedItems.Count = 1 Then
                        FileList.SelectedItems(0).Remove()
                        cleartags()
                        clearmpeginfo()
                        disablecontrolers()
                        setupplayer()
                    End If
                    Exit Sub
                End If
                oFileInfo = Nothing

                savetag()

                ' Restores playback. At position 0 the file is only reloaded. At a later position
                ' it is reloaded, moved back to that point, and resumed if it had been playing.
                ' This runs even if savetag gave up on a locked file.
                If currentpos = 0 Then
                    wmp.URL = mp3file.FileName
                ElseIf currentpos > 0 Then
                    wmp.URL = mp3file.FileName
                    wmp.Ctlcontrols.currentPosition = currentpos
                    If playing = True Then wmp.Ctlcontrols.play()

                End If
            End If
        Catch exception As Exception
            ErrorHandle.onerror(exception, "Error saving tag information. ")
        End Try

    End Sub

    ''' <summary>
    ''' Keeps offering Retry while IsFileOpen reports the file in use, and Cancel leaves without
    ''' writing. Each tag writer catches its own errors, so Write still runs after one of them fails
    ''' or returns early.
    ''' </summary>
    Private Sub savetag()
        Try

            While IsFileOpen(mp3file.FileName)
                Dim result As DialogResult = MessageBox.Show( _
                    "The file " & mp3file.FileName & " is being used by another process." & ControlChars.CrLf & _
                    "Please close any processes using this file before you continue. ", _
                    "File in use", MessageBoxButtons.RetryCancel, System.Windows.Forms.MessageBoxIcon.Warning)
                ' the file is locked, get the user to close the process using the file,
                ' or exit
                If result = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            End While

            ' v1 goes first, and both writers finish before the single Write that persists them
            ' together.
            WriteV1TagProperties()
            WriteV2TagProperties()

            mp3file.Write()
        Catch exception As Exception
            ErrorHandle.onerror(exception, "Error writing tag information. ")
        End Try
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles writing the ID3v1 tag information
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Private Sub WriteV1TagProperties()
        Try
            ' When the v1 box is unchecked, Clear and WriteFlag False empty the v1 tag on the next
            ' Write instead of just leaving it unchanged.
            With mp3file.ID3v1Tag
                If chk_WriteID3v1Tag.Checked = True Then
                    .WriteFlag = True

                    ' Titles, artists and albums are cut to 30 characters and comments to 28, the
                    ' ID3v1 field sizes, with 28 leaving room for the v1.1 track byte. The cut
                    ' text is written back to the box so the user sees what was stored. A
                    ' 35-character album keeps its first 30 characters and is then trimmed.
                    txt_AlbumV1.Text = Mid(txt_AlbumV1.Text, 1, 30)
                    .Album = txt_AlbumV1.Text.Trim

                    txt_ArtistV1.Text = Mid(txt_ArtistV1.Text, 1, 30)
                    .Artist = txt_ArtistV1.Text.Trim

                    txt_CommentsV1.Text = Mid(txt_CommentsV1.Text, 1, 28)
                    .Comments = txt_CommentsV1.Text.Trim

                    ' With no genre selected, 255 (no genre) is saved.
                    .Genre = If(cmb_GenreV1.SelectedValue Is Nothing, CByte(255), CByte(cmb_GenreV1.SelectedValue))

                    txt_TitleV1.Text = Mid(txt_TitleV1.Text, 1, 30)
                    .Title = txt_TitleV1.Text.Trim
                    .TrackNum = GetNullableByte(txt_TrackNumV1.Text)
                    .Year = GetNullableShort(txt_YearV1.Text)
                Else
                    .WriteFlag = False
                    .Clear()
                End If
            End With

        Catch exception As Exception
            ErrorHandle.onerror(exception, "Error writing ID3v1 tag information. ")
        End Try
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles writing the ID3v2.3 tag information
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Private Sub WriteV2TagProperties()
        Try

            With mp3file.ID3v23Tag
                ' v23
                If chk_WriteID3v2Tag.Checked = True Then

                    ' Comparing a String with Nothing treats Nothing as "", so this requires both
                    ' boxes to be non-empty. Val turns non-numeric text into 0, so "12" over "10"
                    ' opens the dialog, while "abc" over "10" gives 0 > 10 and does not.
                    If Not txt_TrackNumV2.Text = Nothing And Not txt_TrackCountV2.Text = Nothing Then
                        If Val(txt_TrackNumV2.Text) > Val(txt_TrackCountV2.Text) Then

                            Dim mytrack As New track()
                            mytrack.tcount.Text = txt_TrackCountV2.Text
                            mytrack.tnum.Text = txt_TrackNumV2.Text
                            ' OK copies the dialog's edited values back without checking them
                            ' again. Cancel leaves the method before any v2 field is set, so the
                            ' v2 tag keeps its previous contents.
                            Dim sresult As DialogResult = mytrack.ShowDialog()

                            If sresult = Windows.Forms.DialogResult.OK Then
                                txt_TrackCountV2.Text = mytrack.tcount.Text
                                txt_TrackNumV2.Text = mytrack.tnum.Text
                            Else
                                mytrack.Dispose()
                                Exit Sub
                            End If
                            mytrack.Dispose()

                        End If
                    End If

                    .WriteFlag = True

                    ' Album text is passed through GetCustomEncodedText with two code-page
                    ' encodings, while every other field is assigned as plain trimmed text.
                    .Album = HundredMilesSoftware.UltraID3Lib.UltraID3.GetCustomEncodedText(txt_AlbumV2.Text.Trim, System.Text.Encoding.GetEncoding(1257), System.Text.Encoding.GetEncoding(28591))
                    .Artist = txt_ArtistV2.Text.Trim
                    .Comments = txt_CommentsV2.Text.Trim
                    .Genre = cmb_GenreV2.Text.Trim
                    .Title = txt_TitleV2.Text.Trim
                    .TrackNum = GetNullableShort(txt_TrackNumV2.Text)
                    ' An empty track number also clears the track count, so a count is never saved
                    ' without a number.
                    If txt_TrackNumV2.Text = "" Then txt_TrackCountV2.Text = ""
                    .TrackCount = GetNullableShort(txt_TrackCountV2.Text)
                    .Year = GetNullableShort(txt_YearV2.Text)
                    .IsCover = chk_IsCoverV2.Checked
                    .IsRemix = chk_IsRemixV2.Checked

                    ' Replaces all Picture frames in the v2 tag with the form's PictureFrames
                    ' collection, so pictures removed in the editor are removed from the file as
                    ' well.
                    mp3file.ID3v23Tag.Frames.ReplaceFrames(PictureFrames, HundredMilesSoftware.UltraID3Lib.FrameTypes.Picture)

                    ' Extended fields are written last, after the standard v2 properties and
                    ' pictures.
                    WriteV2TagExtendedProperties()

                Else
                    ' With the v2 box unchecked, the v2 tag is cleared and marked not to be
                    ' written.
                    .WriteFlag = False
                    .Clear()
                End If

            End With

        Catch exception As Exception
            ErrorHandle.onerror(exception, "Error writing ID3v2 tag information. ")
        End Try
    End Sub

#End Region

    #Region " Windows Form Designer generated code "

    Friend WithEvents txt_ProtectionFlag As System.Windows.Forms.TextBox
    Friend WithEvents txt_PrivateFlag As System.Windows.Forms.TextBox
    Friend WithEvents txt_OriginalFlag As System.Windows.Forms.TextBox
    Friend WithEvents txt_CopyrightFlag As System.Windows.Forms.TextBox
    Friend WithEvents txt_Level As System.Windows.Forms.TextBox
    Friend WithEvents txt_Frequency As System.Windows.Forms.TextBox
    Friend WithEvents txt_Size As System.Windows.Forms.TextBox
    Friend WithEvents txt_Duration As System.Windows.Forms.TextBox
    Friend WithEvents txt_BitRate As System.Windows.Forms.TextBox
    Friend WithEvents txt_Mode As System.Windows.Forms.TextBox
    Friend WithEvents txt_Layer As System.Windows.Forms.TextBox
    Friend WithEvents txt_VBR_Duration As System.Windows.Forms.TextBox
    Friend WithEvents txt_VBR_TOCExists As System.Windows.Forms.TextBox
    Friend WithEvents txt_VBR_HeaderFound As System.Windows.Forms.TextBox
    Friend WithEvents txt_VBR_FrameCount As System.Windows.Forms.TextBox
    Friend WithEvents txt_VBR_QualityRating As System.Windows.Forms.TextBox
    Friend WithEvents txt_VBR_Size As System.Windows.Forms.TextBox
    Friend WithEvents txt_PictureDescription As System.Windows.Forms.TextBox
    Friend WithEvents pbx_Picture As System.Windows.Forms.PictureBox
    Friend WithEvents chk_IsCoverV2 As System.Windows.Forms.CheckBox
    Friend WithEvents txt_TrackCountV2 As System.Windows.Forms.TextBox
    Friend WithEvents cmb_GenreV2 As System.Windows.Forms.ComboBox
    Friend WithEvents txt_TrackNumV2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_AlbumV2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_CommentsV2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_YearV2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_ArtistV2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_TitleV2 As System.Windows.Forms.TextBox
    Friend WithEvents chk_IsRemixV2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Rows of extended v2 fields. Column 1 holds the value, and the check mark is reset by
    ''' cleartags.
    ''' </summary>
    Friend WithEvents ExtendedFileds As System.Windows.Forms.ListView
    Friend WithEvents player_mute As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Rows show the file name in the item text and the folder with a trailing separator in column
    ''' 1, and each row's Name key is the full path.
    ''' </summary>
    Friend WithEvents FileList As System.Windows.Forms.ListView
    Friend WithEvents FileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chk_WriteID3v2Tag As System.Windows.Forms.CheckBox
    Friend WithEvents chk_WriteID3v1Tag As System.Windows.Forms.CheckBox
    Friend WithEvents recurs As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txt_ArtistV1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_TitleV1 As System.Windows.Forms.TextBox
    Friend WithEvents cmb_GenreV1 As System.Windows.Forms.ComboBox
    Friend WithEvents txt_YearV1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_AlbumV1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_CommentsV1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_TrackNumV1 As System.Windows.Forms.TextBox
    Friend WithEvents btn_Prev As System.Windows.Forms.Button
    Friend WithEvents btn_Next As System.Windows.Forms.Button

#End Region

End Class
