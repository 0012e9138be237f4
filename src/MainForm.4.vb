' Applies the extended ID3v2 fields edited in a list view to the frames of the loaded MP3 file,
' and handles a change of selection in the file list. WriteV2TagExtendedProperties reads each list
' row and replaces the matching frame in mp3file's version 2.3 tag, using the GetNullable helpers
' to turn text into numbers. The selection handler stops the player, loads the chosen file, and
' resumes playback if it was playing. It reads and sets the ignore field to decide whether an
' empty or multiple selection clears the display. Both routines send exceptions to
' ErrorHandle.onerror instead of rethrowing them.
Imports System.IO

Imports HundredMilesSoftware.UltraID3Lib
Imports WMPLib

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every recognised row first removes any existing frame of its type, then adds a new frame
    ''' only if the row is checked and has a value. Unchecking a row or blanking its value therefore
    ''' deletes that frame from the tag. Rows whose label matches no case leave their frames
    ''' untouched.
    ''' </summary>
    Private Sub WriteV2TagExtendedProperties()
        'loop through extended fields and update means to modify any properties
        'in the extended v2 tags.
        Dim name As String = ""
        Try
            ' All removals and additions below go through this collection, taken from the version
            ' 2.3 tag of mp3file.
            Dim frames As ID3FrameCollection = mp3file.ID3v23Tag.Frames

            ' Column 0 holds the label matched by Select Case, and SubItems(1) holds the value.
            ' The labels must match the Case strings exactly, including case and spacing.
            For Each item As ListViewItem In ExtendedFileds.Items
                name = item.Text

                Select Case name

                    Case "Band"
                        frames.Remove(FrameTypes.Band)
                        ' VB's And does not short-circuit, so both conditions are always
                        ' evaluated. Both are cheap reads here.
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3BandFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Beats Per Minute"
                        frames.Remove(FrameTypes.BeatsPerMinute)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            ' The value is already known to be non-empty, so GetNullableLong
                            ' parses it. Non-numeric text throws, and the Catch then abandons all
                            ' remaining rows. Frames removed before the failure stay removed.
                            Dim frame As New ID3BeatsPerMinuteFrame(GetNullableLong(item.SubItems(1).Text))
                            frames.Add(frame)
                        End If

                    Case "Composers"
                        frames.Remove(FrameTypes.Composers)

                        If item.Checked And item.SubItems(1).Text <> "" Then

                            ' Composers are separated by semicolons and each is trimmed, so "A; B"
                            ' stores "A" and "B". "A;;B" also adds an empty composer between them.
                            Dim composers() As String = item.SubItems(1).Text.Split(";"c)
                            Dim composer As ID3ComposersFrame = New ID3ComposersFrame

                            For Each cp As String In composers
                                composer.Composers.Add(cp.Trim)
                            Next

                            frames.Add(composer)
                        End If

                    Case "Conductor"
                        frames.Remove(FrameTypes.Conductor)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3ConductorFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Group Description"
                        frames.Remove(FrameTypes.ContentGroupDescription)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3ContentGroupDescriptionFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Copyright Web Address"
                        frames.Remove(FrameTypes.CopyrightInformationWebAddress)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3CopyrightInformationWebAddressFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Copyright Message"
                        frames.Remove(FrameTypes.CopyrightMessage)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3CopyrightMessageFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "International Standard Recording Code"
                        frames.Remove(FrameTypes.InternationalStandardRecordingCode)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3InternationalStandardRecordingCodeFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Internet Radio Station Name"
                        frames.Remove(FrameTypes.InternetRadioStationName)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3InternetRadioStationNameFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Internet Radio Station Owner"
                        frames.Remove(FrameTypes.InternetRadioStationOwner)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3InternetRadioStationOwnerFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Interpreted By"
                        frames.Remove(FrameTypes.InterpretedBy)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3InterpretedByFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Language"
                        frames.Remove(FrameTypes.Languages)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3LanguagesFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Lyricist"
                        frames.Remove(FrameTypes.Lyricist)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3LyricistFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Artist Web Address"
                        frames.Remove(FrameTypes.OfficialArtistWebAddress)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3OfficialArtistWebAddressFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Audio File Web Address"
                        frames.Remove(FrameTypes.OfficialAudioFileWebAddress)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3OfficialAudioFileWebAddressFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Audio Source Web Address"
                        frames.Remove(FrameTypes.OfficialAudioSourceWebAddress)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3OfficialAudioSourceWebAddressFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Internet Radio Station Web Address"
                        frames.Remove(FrameTypes.OfficialInternetRadioStationWebAddress)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3OfficialInternetRadioStationWebAddressFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Original Album"
                        frames.Remove(FrameTypes.OriginalAlbum)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3OriginalAlbumFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Original Artist"
                        frames.Remove(FrameTypes.OriginalArtist)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3OriginalArtistFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Original Lyricist"
                        frames.Remove(FrameTypes.OriginalLyricist)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3OriginalLyricistFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Original Year"
                        frames.Remove(FrameTypes.OriginalYear)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3OriginalYearFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Part of Set"
                        frames.Remove(FrameTypes.PartOfSet)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            ' The value is split at "of" or "/", so "1 of 12", "1/12" and "1  of 12"
                            ' all give set 1 of 12.
                            Dim arr() As String = item.SubItems(1).Text.Split(New String() {"of", "/"}, StringSplitOptions.None)
                            ' The split is case-sensitive, so "1 OF 12" yields one piece. Text
                            ' such as "1/2/3" yields three. In both cases no frame is added, and
                            ' the old one has already been removed.
                            If arr.Length = 2 Then ' pattern of n/m 
                                ' An empty side becomes Nothing, so " of 12" gives an unknown part
                                ' of 12. A number above 255, such as "1 of 300", makes Byte.Parse
                                ' throw and ends the loop through the Catch.
                                Dim frame As New ID3PartOfSetFrame(GetNullableByte(arr(0).Trim), GetNullableByte(arr(1).Trim))
                                frames.Add(frame)
                            End If
                        End If

                    Case "Publisher"
                        frames.Remove(FrameTypes.Publisher)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3PublisherFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Publisher Web Address"
                        frames.Remove(FrameTypes.PublisherWebAddress)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3PublisherWebAddressFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Recording Dates"
                        frames.Remove(FrameTypes.RecordingDates)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3RecordingDatesFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Subtitle"
                        frames.Remove(FrameTypes.Subtitle)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3SubtitleFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Terms of Use"
                        frames.Remove(FrameTypes.TermsOfUse)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3TermsOfUseFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "Unsynced Lyrics"
                        frames.Remove(FrameTypes.UnsynchedLyrics)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3UnsynchedLyricsFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "User Defined Text"
                        frames.Remove(FrameTypes.UserDefinedText)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            Dim frame As New ID3UserDefinedTextFrame(item.SubItems(1).Text)
                            frames.Add(frame)
                        End If

                    Case "User Defined Web Address"
                        frames.Remove(FrameTypes.UserDefinedWebAddress)
                        If item.Checked And item.SubItems(1).Text <> "" Then
                            ' The row's value is the first constructor argument, and an empty
                            ' string is passed as the second.
                            Dim frame As New ID3UserDefinedWebAddressFrame(item.SubItems(1).Text, "")
                            frames.Add(frame)
                        End If

                End Select
            Next

            ' Clean up
            frames = Nothing

        Catch ex As Exception
            ' The frame label pinpoints which row failed. Any changes made to earlier rows are
            ' kept.
            ErrorHandle.onerror(ex, "Error writing ID3v2 extended tag information. Frame Name:" & name)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing only for an exactly empty string. Anything else goes to Byte.Parse, which
    ''' throws for non-numeric text or values outside 0 to 255, including whitespace-only text.
    ''' </summary>
    Private Function GetNullableByte(ByVal value As String) As Byte?
        If value = String.Empty Then Return Nothing
        Return Byte.Parse(value)
    End Function

    ''' <summary>
    ''' Follows the same pattern as GetNullableByte, with the Short range of -32768 to 32767.
    ''' </summary>
    Private Function GetNullableShort(ByVal value As String) As Short?
        If value = String.Empty Then Return Nothing
        Return Short.Parse(value)
    End Function

    ''' <summary>
    ''' Follows the same pattern with the Long range. WriteV2TagExtendedProperties uses it for beats
    ''' per minute.
    ''' </summary>
    Private Function GetNullableLong(ByVal value As String) As Long?
        If value = String.Empty Then Return Nothing
        Return Long.Parse(value)
    End Function

#Region " File List events "

    ''' <summary>
    ''' There are three outcomes. Exactly one selected row loads that file. An empty or multiple
    ''' selection clears the display unless ignore is True. With ignore True, the handler returns
    ''' without touching the display.
    ''' </summary>
    Private Sub FileList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FileList.SelectedIndexChanged
        Try
            ' Every row is first reset to normal window colours, so at most one row keeps the
            ' highlight colours set below.
            For Each fileobject In FileList.Items
                fileobject.BackColor = Color.FromKnownColor(KnownColor.Window)
                fileobject.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            Next
            If FileList.SelectedItems.Count = 1 Then
                FileList.SelectedItems(0).BackColor = Color.FromKnownColor(KnownColor.Highlight)
                FileList.SelectedItems(0).ForeColor = Color.FromKnownColor(KnownColor.HighlightText)
                ' Resetting ignore here means a later empty or multiple selection clears the
                ' display again.
                ignore = False
                Dim wasplaying = False
                ' The play state is captured before stopping, so playback can resume on the newly
                ' selected file.
                If wmp.playState = WMPPlayState.wmppsPlaying Then wasplaying = True
                wmp.Ctlcontrols.stop()
                ' Pumps pending window messages so the stop is processed before the button image
                ' changes and the player is closed.
                Application.DoEvents()
                player_play.Image = My.Resources.img_play
                ProgressBar.Value = 0
                wmp.close()
                ' setupplayer runs after close, so the player is reinitialised before the next
                ' file is loaded.
                setupplayer()
                ' The path is built by plain concatenation of SubItems(1) and the row text. The
                ' folder column must therefore end with a separator, for example "C:\Music\" &
                ' "a.mp3".
                LoadFile(FileList.SelectedItems(0).SubItems(1).Text & FileList.SelectedItems(0).Text)
                If wasplaying Then ' Restart
                    ' The file's existence is checked only on this restart path, using the name
                    ' that LoadFile left in mp3file.
                    Dim file As FileInfo = New FileInfo(mp3file.FileName)
                    ' A missing file removes its row, resets tags, MPEG info and controls, and
                    ' exits before any playback is attempted.
                    If Not file.Exists Then
                        MsgBox("The file '" & mp3file.FileName & "' could not be found", MsgBoxStyle.Exclamation, "Error reading file")
                        ' The count is checked again before the selected row is removed.
                        If FileList.SelectedItems.Count = 1 Then
                            FileList.SelectedItems(0).Remove()
                            cleartags()
                            clearmpeginfo()
                            disablecontrolers()
                            setupplayer()
                        End If
                        Exit Sub
                    End If
                    ' The FileInfo is no longer needed once existence is confirmed.
                    file = Nothing
                    ' The URL is assigned before play so the player opens the new file. The button
                    ' then shows pause, because playback is running.
                    wmp.URL = mp3file.FileName
                    wmp.Ctlcontrols.play()
                    player_play.Image = My.Resources.img_pause
                    ' The playback controls are re-enabled because the restart path is actively
                    ' playing.
                    PlayPanel.Enabled = True
                    player_stop.Enabled = True
                    Application.DoEvents()
                End If
            ElseIf Not ignore Then
                ' Clearing tags, MPEG info and controls leaves the form showing no file when the
                ' selection is not a single row.
                cleartags()
                clearmpeginfo()
                disablecontrolers()
                setupplayer()
            Else
                ' When ignore is True, the current display is left as it is.
                Exit Sub
            End If
        Catch ex As Exception
            ' Any failure while switching files is reported, and the handler returns normally.
            ErrorHandle.onerror(ex, "Error selecting file. ")
        End Try
    End Sub

#End Region

#Region " Windows Designer "

    ''' <summary>
    ''' Declared as a TrackBar. The selection handler sets its Value to 0 whenever a new file is
    ''' chosen.
    ''' </summary>
    Friend WithEvents ProgressBar As System.Windows.Forms.TrackBar
    ''' <summary>
    ''' Enabled again when playback restarts after a selection change.
    ''' </summary>
    Friend WithEvents PlayPanel As System.Windows.Forms.Panel

#End Region
End Class
