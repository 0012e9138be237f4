' Fills the extended-tag list from the ID3v2.3 frames of the loaded file, edits the file's
' embedded pictures in memory, switches controls on and off to match the file list, and drives the
' embedded Windows Media Player control. The picture handlers share two fields: PictureFrames, the
' working collection, and PictureIndex, the position shown, where -1 means no picture. Each
' picture handler first moves PictureIndex into range and then calls EnablePictureButtons to
' redraw the picture, its description and the navigation buttons. The player handlers read the
' file name from mp3file. They keep the play/pause image, the progress bar and the stop button in
' line with the player's playState.
Option Explicit On
Option Strict On
Imports HundredMilesSoftware.UltraID3Lib

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Sub GetFrameInfo()
        'fill the extended fields list
        Dim ft As FrameTypes
        Try
            ' The outer Try only catches failures in reaching or walking the frame collection
            ' itself, since each frame has its own Try below. In that case ft still holds the type
            ' of the last frame processed, or the enum default if none was reached, and that value
            ' goes into the message.
            For Each f As ID3Frame In mp3file.ID3v23Tag.Frames
                ' A frame that fails to cast, or whose list row key is not present, is skipped
                ' silently and the loop goes on to the next frame. A missing key makes Items(key)
                ' return Nothing, so SubItems throws inside this Try.
                Try
                    ' ft is assigned before the Select so the outer error message can report which
                    ' frame type was being handled.
                    ft = f.FrameType
                    ' Each recognised frame writes its value into column 1 of the row with the
                    ' matching key and ticks that row. If a frame type occurs twice, the later
                    ' frame overwrites the earlier text. Frame types not listed here leave the
                    ' list unchanged.
                    Select Case ft
                        Case FrameTypes.BeatsPerMinute
                            Dim bpmframe As ID3BeatsPerMinuteFrame = DirectCast(f, ID3BeatsPerMinuteFrame)
                            ExtendedFileds.Items("Beats Per Minute").SubItems(1).Text = CStr(bpmframe.BeatsPerMinute)
                            ExtendedFileds.Items("Beats Per Minute").Checked = True
                        Case FrameTypes.Composers
                            Dim cmframe As ID3ComposersFrame = DirectCast(f, ID3ComposersFrame)
                            Dim composers As String = ""
                            ' Joins every composer with a trailing separator. For example, "A" and
                            ' "B" become "A; B; ", which the trim below turns into "A; B". An
                            ' empty list stays "" and skips the trim.
                            For i As Integer = 0 To cmframe.Composers.Count - 1
                                composers &= cmframe.Composers.Item(i) & "; "
                            Next
                            If composers.EndsWith("; ") Then
                                ' Mid is 1-based, so this keeps the first Length-2 characters and
                                ' drops only the final "; ".
                                composers = Mid(composers, 1, composers.Length - 2)
                            End If
                            ExtendedFileds.Items("Composers").SubItems(1).Text = composers
                            ExtendedFileds.Items("Composers").Checked = True
                        Case FrameTypes.CopyrightMessage
                            Dim cmframe As ID3CopyrightMessageFrame = DirectCast(f, ID3CopyrightMessageFrame)
                            ExtendedFileds.Items("Copyright Message").SubItems(1).Text = cmframe.CopyrightMessage
                            ExtendedFileds.Items("Copyright Message").Checked = True
                        Case FrameTypes.Lyricist
                            Dim lframe As ID3LyricistFrame = DirectCast(f, ID3LyricistFrame)
                            ExtendedFileds.Items("Lyricist").SubItems(1).Text = lframe.Lyricist
                            ExtendedFileds.Items("Lyricist").Checked = True
                        Case FrameTypes.ContentGroupDescription
                            Dim cgdframe As ID3ContentGroupDescriptionFrame = DirectCast(f, ID3ContentGroupDescriptionFrame)
                            ExtendedFileds.Items("Group Description").SubItems(1).Text = cgdframe.ContentGroupDescription
                            ExtendedFileds.Items("Group Description").Checked = True
                        Case FrameTypes.Subtitle
                            Dim sframe As ID3SubtitleFrame = DirectCast(f, ID3SubtitleFrame)
                            ExtendedFileds.Items("Subtitle").SubItems(1).Text = sframe.Subtitle
                            ExtendedFileds.Items("Subtitle").Checked = True
                        Case FrameTypes.Languages
                            Dim lframe As ID3LanguagesFrame = DirectCast(f, ID3LanguagesFrame)
                            ExtendedFileds.Items("Language").SubItems(1).Text = lframe.Languages
                            ExtendedFileds.Items("Language").Checked = True
                        Case FrameTypes.OriginalAlbum
                            Dim oaframe As ID3OriginalAlbumFrame = DirectCast(f, ID3OriginalAlbumFrame)
                            ExtendedFileds.Items("Original Album").SubItems(1).Text = oaframe.OriginalAlbum
                            ExtendedFileds.Items("Original Album").Checked = True
                        Case FrameTypes.OriginalLyricist
                            Dim olframe As ID3OriginalLyricistFrame = DirectCast(f, ID3OriginalLyricistFrame)
                            ExtendedFileds.Items("Original Lyricist").SubItems(1).Text = olframe.OriginalLyricist
                            ExtendedFileds.Items("Original Lyricist").Checked = True
                        Case FrameTypes.OriginalArtist
                            Dim oaframe As ID3OriginalArtistFrame = DirectCast(f, ID3OriginalArtistFrame)
                            ExtendedFileds.Items("Original Artist").SubItems(1).Text = oaframe.OriginalArtist
                            ExtendedFileds.Items("Original Artist").Checked = True
                        Case FrameTypes.OriginalYear
                            Dim oyframe As ID3OriginalYearFrame = DirectCast(f, ID3OriginalYearFrame)
                            ExtendedFileds.Items("Original Year").SubItems(1).Text = oyframe.OriginalYear
                            ExtendedFileds.Items("Original Year").Checked = True
                        Case FrameTypes.Band
                            Dim bframe As ID3BandFrame = DirectCast(f, ID3BandFrame)
                            ExtendedFileds.Items("Band").SubItems(1).Text = bframe.Band
                            ExtendedFileds.Items("Band").Checked = True
                        Case FrameTypes.Conductor
                            Dim cframe As ID3ConductorFrame = DirectCast(f, ID3ConductorFrame)
                            ExtendedFileds.Items("Conductor").SubItems(1).Text = cframe.Conductor
                            ExtendedFileds.Items("Conductor").Checked = True
                        Case FrameTypes.InterpretedBy
                            Dim ibframe As ID3InterpretedByFrame = DirectCast(f, ID3InterpretedByFrame)
                            ExtendedFileds.Items("Interpreted By").SubItems(1).Text = ibframe.InterpretedBy
                            ExtendedFileds.Items("Interpreted By").Checked = True

                        Case FrameTypes.PartOfSet
                            Dim posframe As ID3PartOfSetFrame = DirectCast(f, ID3PartOfSetFrame)
                            ' Shown as number and total combined. For example, PartNum 2 and
                            ' PartCount 3 display as "2 of 3".
                            ExtendedFileds.Items("Part of Set").SubItems(1).Text = posframe.PartNum & " of " & posframe.PartCount
                            ExtendedFileds.Items("Part of Set").Checked = True
                        Case FrameTypes.Publisher
                            Dim pframe As ID3PublisherFrame = DirectCast(f, ID3PublisherFrame)
                            ExtendedFileds.Items("Publisher").SubItems(1).Text = pframe.Publisher
                            ExtendedFileds.Items("Publisher").Checked = True
                        Case FrameTypes.RecordingDates
                            Dim rdframe As ID3RecordingDatesFrame = DirectCast(f, ID3RecordingDatesFrame)
                            ExtendedFileds.Items("Recording Dates").SubItems(1).Text = rdframe.RecordingDates
                            ExtendedFileds.Items("Recording Dates").Checked = True
                        Case FrameTypes.InternetRadioStationName
                            Dim frame As ID3InternetRadioStationNameFrame = DirectCast(f, ID3InternetRadioStationNameFrame)
                            ExtendedFileds.Items("Internet Radio Station Name").SubItems(1).Text = frame.InternetRadioStationName
                            ExtendedFileds.Items("Internet Radio Station Name").Checked = True
                        Case FrameTypes.InternetRadioStationOwner
                            Dim frame As ID3InternetRadioStationOwnerFrame = DirectCast(f, ID3InternetRadioStationOwnerFrame)
                            ExtendedFileds.Items("Internet Radio Station Owner").SubItems(1).Text = frame.InternetRadioStationOwner
                            ExtendedFileds.Items("Internet Radio Station Owner").Checked = True
                        Case FrameTypes.InternationalStandardRecordingCode
                            Dim irscframe As ID3InternationalStandardRecordingCodeFrame = DirectCast(f, ID3InternationalStandardRecordingCodeFrame)
                            ExtendedFileds.Items("International Standard Recording Code").SubItems(1).Text = irscframe.InternationalStandardRecordingCode
                            ExtendedFileds.Items("International Standard Recording Code").Checked = True
                        Case FrameTypes.UserDefinedText
                            Dim udtframe As ID3UserDefinedTextFrame = DirectCast(f, ID3UserDefinedTextFrame)
                            ExtendedFileds.Items("User Defined Text").SubItems(1).Text = udtframe.UserDefinedText
                            ExtendedFileds.Items("User Defined Text").Checked = True
                        Case FrameTypes.TermsOfUse
                            Dim touframe As ID3TermsOfUseFrame = DirectCast(f, ID3TermsOfUseFrame)
                            ExtendedFileds.Items("Terms of Use").SubItems(1).Text = touframe.TermsOfUse
                            ExtendedFileds.Items("Terms of Use").Checked = True
                        Case FrameTypes.UnsynchedLyrics
                            Dim ulframe As ID3UnsynchedLyricsFrame = DirectCast(f, ID3UnsynchedLyricsFrame)
                            ExtendedFileds.Items("Unsynced Lyrics").SubItems(1).Text = ulframe.UnsynchedLyrics
                            ExtendedFileds.Items("Unsynced Lyrics").Checked = True
                        Case FrameTypes.CopyrightInformationWebAddress
                            Dim ccwaframe As ID3CopyrightInformationWebAddressFrame = DirectCast(f, ID3CopyrightInformationWebAddressFrame)
                            ExtendedFileds.Items("Copyright Web Address").SubItems(1).Text = ccwaframe.WebAddress
                            ExtendedFileds.Items("Copyright Web Address").Checked = True
                        Case FrameTypes.OfficialAudioFileWebAddress
                            Dim ofwaframe As ID3OfficialAudioFileWebAddressFrame = DirectCast(f, ID3OfficialAudioFileWebAddressFrame)
                            ExtendedFileds.Items("Audio File Web Address").SubItems(1).Text = ofwaframe.WebAddress
                            ExtendedFileds.Items("Audio File Web Address").Checked = True
                        Case FrameTypes.OfficialArtistWebAddress
                            Dim oawaframe As ID3OfficialArtistWebAddressFrame = DirectCast(f, ID3OfficialArtistWebAddressFrame)
                            ExtendedFileds.Items("Artist Web Address").SubItems(1).Text = oawaframe.WebAddress
                            ExtendedFileds.Items("Artist Web Address").Checked = True
                        Case FrameTypes.OfficialAudioSourceWebAddress
                            Dim oawaframe As ID3OfficialAudioSourceWebAddressFrame = DirectCast(f, ID3OfficialAudioSourceWebAddressFrame)
                            ExtendedFileds.Items("Audio Source Web Address").SubItems(1).Text = oawaframe.WebAddress
                            ExtendedFileds.Items("Audio Source Web Address").Checked = True
                        Case FrameTypes.OfficialInternetRadioStationWebAddress
                            Dim oirswaframe As ID3OfficialInternetRadioStationWebAddressFrame = DirectCast(f, ID3OfficialInternetRadioStationWebAddressFrame)
                            ExtendedFileds.Items("Internet Radio Station Web Address").SubItems(1).Text = oirswaframe.WebAddress
                            ExtendedFileds.Items("Internet Radio Station Web Address").Checked = True

                        Case FrameTypes.PublisherWebAddress
                            Dim pwaframe As ID3PublisherWebAddressFrame = DirectCast(f, ID3PublisherWebAddressFrame)
                            ExtendedFileds.Items("Publisher Web Address").SubItems(1).Text = pwaframe.WebAddress
                            ExtendedFileds.Items("Publisher Web Address").Checked = True
                        Case FrameTypes.UserDefinedWebAddress
                            Dim udwaframe As ID3UserDefinedWebAddressFrame = DirectCast(f, ID3UserDefinedWebAddressFrame)
                            ExtendedFileds.Items("User Defined Web Address").SubItems(1).Text = udwaframe.WebAddress
                            ExtendedFileds.Items("User Defined Web Address").Checked = True
                    End Select
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error loading extended tag information. Frame type:" & ft.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Only a right click opens the context menu. It is placed at the click point, which
    ''' MouseEventArgs gives relative to the list control.
    ''' </summary>
    Private Sub ExtendedFileds_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ExtendedFileds.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ExtendedContextMenuStrip.Show(ExtendedFileds, e.Location)
        End If
    End Sub

    Private Sub btn_Prev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Prev.Click
        Try
            ' No bounds check is done here. The handler relies on EnablePictureButtons having
            ' disabled this button at index 0, so the index does not go below zero.
            PictureIndex -= 1
            EnablePictureButtons()
        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error going to previous picture. ")
        End Try
    End Sub
    Private Sub btn_Next_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Next.Click
        Try
            ' The textbox text is written into the frame being left before the index moves.
            ' Otherwise EnablePictureButtons would overwrite the textbox with the next frame's
            ' description and the edit would be lost.
            Dim pframe As ID3PictureFrame = DirectCast(PictureFrames(PictureIndex), ID3PictureFrame)
            pframe.Description = txt_PictureDescription.Text
            PictureIndex += 1
            EnablePictureButtons()
        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error going to next picture. ")
        End Try
    End Sub
    ''' <summary>
    ''' Expects PictureIndex to point at an existing frame whenever the collection is non-empty.
    ''' With 3 frames, index 0 disables Prev, index 2 disables Next, and index 1 enables both. With
    ''' 1 frame, both are disabled. Delete stays enabled as long as any frame exists.
    ''' </summary>
    Private Sub EnablePictureButtons()
        If PictureFrames.Count > 0 Then
            Dim pframe As ID3PictureFrame = DirectCast(PictureFrames(PictureIndex), ID3PictureFrame)
            pbx_Picture.Image = pframe.Picture
            txt_PictureDescription.Text = pframe.Description
            If PictureIndex = 0 Then
                btn_Prev.Enabled = False
            Else
                btn_Prev.Enabled = True
            End If
            If PictureIndex = PictureFrames.Count - 1 Then
                btn_Next.Enabled = False
            Else
                btn_Next.Enabled = True
            End If
            btn_DeletePicture.Enabled = True
        Else
            ' With no frames, only the buttons are disabled. The picture box and description are
            ' cleared by the caller, as the delete handler does before calling in.
            btn_DeletePicture.Enabled = False
            btn_Next.Enabled = False
            btn_Prev.Enabled = False
        End If
    End Sub
    Private Sub btn_DeletePicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_DeletePicture.Click
        Try
            ' Removing the last frame moves the index back one. With 3 frames at index 2, the
            ' count becomes 2 and the index becomes 1. Removing the only frame leaves index -1, so
            ' EnablePictureButtons takes its empty branch.
            PictureFrames.RemoveAt(PictureIndex)
            txt_PictureDescription.Text = ""
            pbx_Picture.Image = Nothing
            If PictureIndex > PictureFrames.Count - 1 Then
                PictureIndex -= 1
            End If
            EnablePictureButtons()
        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error removing picture. ")
        End Try
    End Sub
    Private Sub btn_AddPictures_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_AddPictures.Click
        Try
            ' The file name is cleared first because the dialog result is not checked. A cancelled
            ' dialog leaves the name empty, and the empty check below then adds nothing.
            SelectPictureDialog.FileName = ""
            With SelectPictureDialog
                .Filter = "Image Files(*.BMP;*.JPG;*.JPEG;*.GIF;*.PNG)|*.BMP;*.JPG;*.JPEG;*.GIF;*.PNG"
                .Title = "Please select an image file to add"
                .ShowDialog()
            End With
            Dim sFileName As String = SelectPictureDialog.FileName
            If sFileName <> "" Then
                ' A file that is not a readable image makes the Bitmap constructor throw. The
                ' Catch then reports it and nothing is added.
                Dim pBitmap As New Bitmap(sFileName)
                ' New pictures start as type Other with an empty description and Unicode text
                ' encoding. The description can be edited afterwards through the textbox.
                Dim pframe As New ID3PictureFrame(pBitmap, PictureTypes.Other, String.Empty, TextEncodingTypes.Unicode)
                Me.PictureFrames.Add(pframe)
                ' The index points at the new frame, which is now last, so it is displayed and
                ' Next ends up disabled.
                Me.PictureIndex = Me.PictureFrames.Count - 1
                pbx_Picture.Image = pBitmap
                txt_PictureDescription.Text = ""
                EnablePictureButtons()
            End If
        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error adding picture. ")
        End Try
    End Sub
    Private Sub txt_PictureDescription_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_PictureDescription.Leave
        Try
            ' Index -1 means there is no current picture, so there is no frame to update.
            If PictureIndex > -1 Then
                'UPDATE DESCRIPTION OF THE CURRENT PICTURE
                Dim pframes As New ID3FrameCollection
                For i As Integer = 0 To PictureFrames.Count - 1
                    If i = PictureIndex Then
                        Dim pframe As ID3PictureFrame = DirectCast(PictureFrames(i), ID3PictureFrame)
                        pframe.Description = txt_PictureDescription.Text
                        pframes.Add(pframe)
                    Else
                        pframes.Add(PictureFrames(i))
                    End If
                Next
                PictureFrames = pframes
                EnablePictureButtons()
            End If
        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error setting picture description. ")
        End Try
    End Sub

    ''' <summary>
    ''' Editing controls depend on whether any file is selected. The remove-all button and the batch
    ''' panel depend only on whether the list holds any files, so batch work is possible with
    ''' nothing selected.
    ''' </summary>
    Private Sub disablecontrolers()
        If Me.FileList.SelectedItems.Count = 0 Then
            Me.id3v1.Enabled = False
            Me.id3v2.Enabled = False
            Me.PicturePanel.Enabled = False
            Me.txt_PictureDescription.Enabled = False
            Me.btn_rename.Enabled = False
            Me.cbx_Format.Enabled = False
            Me.TagPanel.Enabled = False
            Me.remo.Enabled = False
        Else
            Me.id3v1.Enabled = True
            Me.id3v2.Enabled = True
            Me.PicturePanel.Enabled = True
            Me.txt_PictureDescription.Enabled = True
            Me.cbx_Format.Enabled = True
            Me.TagPanel.Enabled = True
            Me.remo.Enabled = True
        End If

        If Me.FileList.Items.Count = 0 Then
            Me.remall.Enabled = False
            Me.BatchPanel.Enabled = False
        Else
            Me.remall.Enabled = True
            Me.BatchPanel.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The player is stopped before controls are reset whenever it is playing, so a new selection
    ''' never keeps playing the old track. Play, next and previous are offered only when exactly one
    ''' file is selected.
    ''' </summary>
    Private Sub setupplayer()
        Try
            'setup player
            If Me.FileList.SelectedItems.Count = 1 Then
                If Me.wmp.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    Me.wmp.Ctlcontrols.stop()
                    ' DoEvents lets pending messages, including those raised by the stop call, be
                    ' processed before the play image and the progress bar are reset.
                    Application.DoEvents()
                    Me.player_play.Image = My.Resources.img_play
                    Me.ProgressBar.Value = 0
                End If

                Me.PlayPanel.Enabled = False
                Me.player_stop.Enabled = False
                Me.player_play.Enabled = True
                Me.player_next.Enabled = True
                Me.player_prev.Enabled = True
                ' Prev and Next follow the selected row's position. In a list of 5, index 0
                ' disables Prev and index 4 disables Next.
                If Me.FileList.SelectedItems(0).Index = 0 Then
                    Me.player_prev.Enabled = False
                End If
                If Me.FileList.SelectedItems(0).Index = Me.FileList.Items.Count - 1 Then
                    Me.player_next.Enabled = False
                End If
            Else
                If Me.wmp.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    Me.wmp.Ctlcontrols.stop()
                    Application.DoEvents()
                    Me.player_play.Image = My.Resources.img_play
                    Me.ProgressBar.Value = 0
                End If

                Me.PlayPanel.Enabled = False
                Me.player_stop.Enabled = False
                Me.player_next.Enabled = False
                Me.player_prev.Enabled = False
                Me.player_play.Enabled = False
            End If

            ' The volume slider is resynced from the player's stored volume each time the player
            ' is set up.
            Me.VolumeBar.Value = Me.wmp.settings.volume
        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error setting up player. ")
        End Try
    End Sub

    Private Sub player_play_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles player_play.Click
        Try
            ' Play works as a three-way toggle. Playing pauses. Paused or stopped resumes whatever
            ' URL is already loaded. Any other state loads mp3file's file and starts it.
            If Me.wmp.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                Me.wmp.Ctlcontrols.pause()
                Me.player_play.Image = My.Resources.img_play
            ElseIf Me.wmp.playState = WMPLib.WMPPlayState.wmppsPaused Or Me.wmp.playState = WMPLib.WMPPlayState.wmppsStopped Then
                Me.wmp.Ctlcontrols.play()
                Me.player_play.Image = My.Resources.img_pause
            Else
                Dim mp3fi As New System.IO.FileInfo(mp3file.FileName)
                ' A file that no longer exists on disk is reported. When exactly one row is
                ' selected, that row is removed and the tags, MPEG info, controls and player are
                ' reset, so the stale entry cannot be played again.
                If mp3fi.Exists = False Then
                    MsgBox("The file '" & mp3file.FileName & "' could not be found", MsgBoxStyle.Exclamation, "Error reading file")
                    If Me.FileList.SelectedItems.Count = 1 Then
                        Me.FileList.SelectedItems(0).Remove()
                        Me.cleartags()
                        Me.clearmpeginfo()
                        Me.disablecontrolers()
                        Me.setupplayer()
                    End If
                    ' Leaving here skips the lines below, so the play panel and stop button are
                    ' not enabled for a missing file.
                    Exit Sub
                End If
                mp3fi = Nothing

                wmp.URL = mp3file.FileName
                Me.wmp.Ctlcontrols.play()
                Me.player_play.Image = My.Resources.img_pause
            End If

            ' Both of the branches that start or resume playback reach this point, so stop and the
            ' play panel become usable while audio is active. This includes right after a pause.
            Me.PlayPanel.Enabled = True
            Me.player_stop.Enabled = True
            Application.DoEvents()
        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error starting player. ")
        End Try
    End Sub

    Private Sub player_stop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles player_stop.Click
        Try
            Me.wmp.Ctlcontrols.stop()
            Application.DoEvents()
            Me.player_play.Image = My.Resources.img_play
            ' Stop returns the position display to the start, and the play image shows that the
            ' next click will start playback.
            Me.ProgressBar.Value = 0
        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error stopping player. ")
        End Try
    End Sub

    Private Sub player_mute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles player_mute.Click
        Try
            ' The button image shows the state the player is in after the click: img_sound when
            ' unmuted and img_mute when muted.
            If Me.wmp.settings.mute = True Then
                Me.player_mute.Image = My.Resources.img_sound
                Me.wmp.settings.mute = False
            Else
                Me.wmp.settings.mute = True
                Me.player_mute.Image = My.Resources.img_mute
            End If
        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error setting mute value. ")
        End Try

    End Sub

    Private Sub VolumeBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VolumeBar.Scroll
        Try
            ' Moving the slider also unmutes the player, so the new volume is heard, and the mute
            ' button image is reset to match.
            Me.wmp.settings.volume = Me.VolumeBar.Value
            Me.wmp.settings.mute = False
            Me.player_mute.Image = My.Resources.img_sound
        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error setting volume. ")
        End Try

    End Sub

    Private Sub Setprogress(ByVal value As Integer)
        Try
            ' Progress updates can arrive from a thread other than the UI thread. In that case the
            ' call is marshalled through Invoke with a SetIntegerCallback pointing back at this
            ' method, which then runs on the UI thread and takes the Else branch.
            If Me.ProgressBar.InvokeRequired Then
                Dim d As New SetIntegerCallback(AddressOf Me.Setprogress)
                Me.Invoke(d, New Object() {value})
            Else
                ' A value outside the bar's Minimum..Maximum range throws, and the Catch below
                ' reports it.
                Me.ProgressBar.Value = value
            End If
        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error setting play progress. ")
        End Try

    End Sub

    Private Sub ProgressBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgressBar.Scroll
        Try
            ' Playback is paused while the position is moved and resumed afterwards. Because of
            ' this, a seek made while paused or stopped also starts playback.
            wmp.Ctlcontrols.pause()
            ' The bar value is read as a percentage of the track length. For example, value 25 on
            ' a 200-second track seeks to 25 / 100 * 200 = 50 seconds. With Option Strict, /
            ' performs Double division, so fractional positions survive.
            wmp.Ctlcontrols.currentPosition = Me.ProgressBar.Value / 100 * wmp.currentMedia.duration
            wmp.Ctlcontrols.play()
        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error changing play location. ")
        End Try

    End Sub
    Private Sub player_next_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles player_next.Click
        Try
            ' The ignore flag is set before the selection is changed programmatically.
            ignore = True
            ' This takes the first selected row and moves one row down. On the last row, Items(i)
            ' throws and the Catch reports it. setupplayer disables this button at the last row,
            ' which avoids that case.
            Dim i As Integer = Me.FileList.SelectedItems(0).Index + 1
            Me.FileList.Items(i).Selected = True

            ' The existence check uses the file held in mp3file after the selection change. A
            ' missing file gets the same report-and-remove handling as in the play handler.
            Dim mp3fi As New System.IO.FileInfo(mp3file.FileName)
            If mp3fi.Exists = False Then
                MsgBox("The file '" & mp3file.FileName & "' could not be found", MsgBoxStyle.Exclamation, "Error reading file")
                If Me.FileList.SelectedItems.Count = 1 Then
                    Me.FileList.SelectedItems(0).Remove()
                    Me.cleartags()
                    Me.clearmpeginfo()
                    Me.disablecontrolers()
                    Me.setupplayer()
                End If
                Exit Sub
            End If

        Catch ex As Exception
            ErrorHandle.onerror(ex, "Error moving to next track. ")
        End Try
    End Sub
End Class
