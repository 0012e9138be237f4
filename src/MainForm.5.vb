' Keeps the ID3v1 and ID3v2 editor panels of the form consistent and validated. checkequal
' compares the two tag versions field by field and sets a tick or error icon, with a tooltip
' naming each difference. checkwarning turns the lines in lst_Warnings into per-field warning
' icons. The copy buttons, reset button, extended-field menu items and Leave handlers change or
' check the text boxes, and the checkbox and TextChanged handlers call checkequal again so the
' icon follows each change. The ID3v1 limits used when copying (30 characters, 28 for comments, 4
' for track and year) are the same ones checkequal uses when comparing.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the VersionsEqual icon and tooltip. With no file selected both are cleared. Otherwise
    ''' the icon starts as a tick and is only switched to the error icon if both tag versions are
    ''' enabled and some field differs. If only one version is enabled, the tick stays and the
    ''' tooltip is set to the empty message.
    ''' </summary>
    Sub checkequal()
        Try
            Dim errormessage As String = ""
            If FileList.SelectedItems.Count = 0 Then
                VersionsEqual.Image = Nothing
                ToolTip.SetToolTip(VersionsEqual, errormessage)
                Exit Sub
            End If
            VersionsEqual.Image = My.Resources.img_tick
            ' Each mismatch appends its own line to errormessage, so the tooltip lists every
            ' differing field, one per line. Or is used here rather than OrElse, but with two
            ' Booleans the result is the same.
            If chk_WriteID3v2Tag.Checked And chk_WriteID3v1Tag.Checked Then
                ' The V2 value is cut to its first 30 characters before comparing. A 35-character
                ' V2 artist therefore matches a V1 artist equal to its first 30 characters, which
                ' is exactly what toone_Click writes.
                If txt_ArtistV1.Text <> Mid(txt_ArtistV2.Text, 1, 30) Then
                    VersionsEqual.Image = My.Resources.img_error
                    If errormessage = "" Then
                        errormessage = "Different Artist Name"
                    Else
                        errormessage = errormessage + vbCrLf + "Different Artist Name"
                    End If
                End If
                If txt_TitleV1.Text <> Mid(txt_TitleV2.Text, 1, 30) Then
                    VersionsEqual.Image = My.Resources.img_error
                    If errormessage = "" Then
                        errormessage = "Different Title"
                    Else
                        errormessage = errormessage + vbCrLf + "Different Title"
                    End If
                End If
                ' Track number and year are compared in full, without truncation, so "07" and "7"
                ' count as different.
                If txt_TrackNumV1.Text <> txt_TrackNumV2.Text Then
                    VersionsEqual.Image = My.Resources.img_error
                    If errormessage = "" Then
                        errormessage = "Different Track Number"
                    Else
                        errormessage = errormessage + vbCrLf + "Different Track Number"
                    End If
                End If
                If txt_AlbumV1.Text <> Mid(txt_AlbumV2.Text, 1, 30) Then
                    VersionsEqual.Image = My.Resources.img_error
                    If errormessage = "" Then
                        errormessage = "Different Album Name"
                    Else
                        errormessage = errormessage + vbCrLf + "Different Album Name"
                    End If
                End If
                If txt_YearV1.Text <> txt_YearV2.Text Then
                    VersionsEqual.Image = My.Resources.img_error
                    If errormessage = "" Then
                        errormessage = "Different Year"
                    Else
                        errormessage = errormessage + vbCrLf + "Different Year"
                    End If
                End If
                If cmb_GenreV1.Text <> cmb_GenreV2.Text Then
                    VersionsEqual.Image = My.Resources.img_error
                    If errormessage = "" Then
                        errormessage = "Different Genre"
                    Else
                        errormessage = errormessage + vbCrLf + "Different Genre"
                    End If
                End If
                ' Comments are cut to 28 characters, not 30, matching the length toone_Click
                ' copies into txt_CommentsV1.
                If txt_CommentsV1.Text <> Mid(txt_CommentsV2.Text, 1, 28) Then
                    VersionsEqual.Image = My.Resources.img_error
                    If errormessage = "" Then
                        errormessage = "Different Comments"
                    Else
                        errormessage = errormessage + vbCrLf + "Different Comments"
                    End If
                End If
            End If
            ToolTip.SetToolTip(VersionsEqual, errormessage)
        Catch ex As Exception
            onerror(ex, "Error comparing ID3v1 and ID3v2 tags. ")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the fourteen per-field warning icons (seven fields for each tag version) from the
    ''' entries in lst_Warnings. All icons and tooltips are cleared first, so a field only shows a
    ''' warning while a matching entry is still in the list.
    ''' </summary>
    Sub checkwarning()
        Try
            Dim i As Integer
            ar1.Image = Nothing
            ti1.Image = Nothing
            tr1.Image = Nothing
            al1.Image = Nothing
            ye1.Image = Nothing
            ge1.Image = Nothing
            co1.Image = Nothing
            ar2.Image = Nothing
            ti2.Image = Nothing
            tr2.Image = Nothing
            al2.Image = Nothing
            ye2.Image = Nothing
            ge2.Image = Nothing
            co2.Image = Nothing

            ToolTip.SetToolTip(ar1, "")
            ToolTip.SetToolTip(ar2, "")
            ToolTip.SetToolTip(ti1, "")
            ToolTip.SetToolTip(ti2, "")
            ToolTip.SetToolTip(tr1, "")
            ToolTip.SetToolTip(tr2, "")
            ToolTip.SetToolTip(al1, "")
            ToolTip.SetToolTip(al2, "")
            ToolTip.SetToolTip(ye1, "")
            ToolTip.SetToolTip(ye2, "")
            ToolTip.SetToolTip(ge1, "")
            ToolTip.SetToolTip(ge2, "")
            ToolTip.SetToolTip(co1, "")
            ToolTip.SetToolTip(co2, "")
            Dim field As String
            Dim error_string As String
            Dim pos As Integer
            Dim tag As String
            Dim errorstring2 As String
            ' Each entry is parsed by position. For example, "Exception with 'Year' in ID3 v2 Tag:
            ' bad value" gives field "Year", tag "2" and tooltip text "bad value". Entries that
            ' lack any of the markers are skipped silently.
            For i = 0 To lst_Warnings.Items.Count - 1
                error_string = lst_Warnings.Items(i).ToString
                pos = error_string.IndexOf(vbCrLf)
                If pos > -1 Then
                    ' Only the first line of a multi-line entry is parsed. IndexOf is zero-based
                    ' and Mid is one-based, so Mid(s, 1, pos) keeps exactly the characters before
                    ' the line break.
                    error_string = Mid(error_string, 1, pos)
                End If
                pos = error_string.IndexOf("Exception with '")
                If pos > -1 Then
                    ' "Exception with '" is 16 characters long. Zero-based pos plus 17 as a
                    ' one-based Mid start lands on the first character after the opening
                    ' apostrophe.
                    errorstring2 = Mid(error_string, pos + 17)
                    pos = errorstring2.IndexOf("'")
                    If pos > -1 Then
                        field = Mid(errorstring2, 1, pos)
                        pos = error_string.IndexOf("in ID3 v")
                        If pos > -1 Then
                            ' "in ID3 v" is 8 characters and GetChar is one-based, so pos + 9
                            ' reads the single character right after the "v", which is the version
                            ' digit.
                            tag = GetChar(error_string, pos + 9)
                            pos = error_string.IndexOf("Tag:")
                            If pos > -1 Then
                                ' Skips the four characters of "Tag:" plus the one following
                                ' character. For "Tag: bad" the result is "bad".
                                errorstring2 = Mid(error_string, pos + 6)
                                If tag = "1" Then
                                    ' Field names must match these labels exactly, including case.
                                    ' Unknown names set nothing. If two entries name the same
                                    ' field, the later one's tooltip replaces the earlier one.
                                    Select Case field
                                        Case "Artist"
                                            ar1.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(ar1, errorstring2)
                                        Case "Title"
                                            ti1.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(ti1, errorstring2)
                                        Case "Track Number"
                                            tr1.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(tr1, errorstring2)
                                        Case "Album"
                                            al1.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(al1, errorstring2)
                                        Case "Year"
                                            ye1.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(ye1, errorstring2)
                                        Case "Genre"
                                            ge1.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(ge1, errorstring2)
                                        Case "Comment"
                                            co1.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(co1, errorstring2)
                                    End Select
                                ElseIf tag = "2" Then
                                    Select Case field
                                        Case "Artist"
                                            ar2.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(ar2, errorstring2)
                                        Case "Title"
                                            ti2.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(ti2, errorstring2)
                                        Case "Track Number"
                                            tr2.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(tr2, errorstring2)
                                        Case "Album"
                                            al2.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(al2, errorstring2)
                                        Case "Year"
                                            ye2.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(ye2, errorstring2)
                                        Case "Genre"
                                            ge2.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(ge2, errorstring2)
                                        Case "Comment"
                                            co2.Image = My.Resources.img_warning
                                            ToolTip.SetToolTip(co2, errorstring2)
                                    End Select
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            onerror(ex, "Error checking for tag warnings. ")
        End Try
    End Sub


    ''' <summary>
    ''' Tries to open the file for input with other processes' reads locked, then closes it at once.
    ''' Any error number left after the open and close makes the result True, so any failure to open
    ''' the file, whatever its cause, is reported as the file being open.
    ''' </summary>
    Public Function IsFileOpen(ByVal strFileSpec As String) As Boolean
        On Error Resume Next
        Dim iFileNo As Integer = FreeFile()
        Dim ErrorNumber As Integer
        FileOpen(iFileNo, strFileSpec, OpenMode.Input, , OpenShare.LockRead, -1)
        FileClose(iFileNo)
        ' Err.Number is read after FileClose. Under On Error Resume Next it holds whichever of the
        ' two calls raised an error last, and it is nonzero whenever either call failed.
        ErrorNumber = Err.Number
        On Error GoTo 0

        Select Case ErrorNumber

            Case 0
                IsFileOpen = False

            Case Else
                IsFileOpen = True

        End Select
    End Function

    ''' <summary>
    ''' Accepts at most four characters, all ASCII digits '0' to '9'. An empty string passes,
    ''' because the loop never runs, and the Leave handlers rely on this to allow blank fields.
    ''' "1234" is True, while "12345", "-1" and "1.5" are False. If an exception is caught, the
    ''' function returns its default of False.
    ''' </summary>
    Private Function isnum(ByVal str As String) As Boolean
        Try
            If str.Length > 4 Then
                isnum = False
                Exit Function
            End If
            For Each Ch As Char In str
                If Asc(Ch) < 48 Or Asc(Ch) > 57 Then
                    isnum = False
                    Exit Function
                End If
            Next
            isnum = True
        Catch ex As Exception
            onerror(ex, "Error checking for valid number. ")
        End Try

    End Function

    ''' <summary>
    ''' Turning the V1 tag off disables its panel and the copy-to-V2 button, whose source is V1.
    ''' checkequal runs again because the comparison only applies while both versions are enabled.
    ''' </summary>
    Private Sub chk_WriteID3v1Tag_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk_WriteID3v1Tag.CheckedChanged
        Panelv1.Enabled = chk_WriteID3v1Tag.Checked
        totwo.Enabled = chk_WriteID3v1Tag.Checked
        checkequal()
    End Sub

    ''' <summary>
    ''' Same pattern for V2: the tab control and the copy-to-V1 button follow the checkbox, then the
    ''' comparison is refreshed.
    ''' </summary>
    Private Sub chk_WriteID3v2Tag_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk_WriteID3v2Tag.CheckedChanged
        ID3v2TabControl.Enabled = chk_WriteID3v2Tag.Checked
        toone.Enabled = chk_WriteID3v2Tag.Checked
        checkequal()
    End Sub

    ''' <summary>
    ''' Copies the V1 values into V2 unchanged. No truncation is needed because the V2 fields are
    ''' compared against V1 only after truncation.
    ''' </summary>
    Private Sub totwo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles totwo.Click
        Try
            txt_ArtistV2.Text = txt_ArtistV1.Text
            txt_TitleV2.Text = txt_TitleV1.Text
            txt_TrackNumV2.Text = txt_TrackNumV1.Text
            txt_AlbumV2.Text = txt_AlbumV1.Text
            txt_YearV2.Text = txt_YearV1.Text
            cmb_GenreV2.Text = cmb_GenreV1.Text
            txt_CommentsV2.Text = txt_CommentsV1.Text
        Catch ex As Exception
            onerror(ex, "Error coping ID3v1 tags to ID3v2 tags. ")
        End Try
    End Sub

    ''' <summary>
    ''' The track number is checked before anything is copied, so an out-of-range value leaves every
    ''' V1 field untouched. Only the first four characters are converted, for example "300" stops
    ''' the copy. A non-numeric value makes CInt throw, and the error reaches onerror.
    ''' </summary>
    Private Sub toone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toone.Click
        Try
            If txt_TrackNumV2.Text <> "" Then
                If CInt(Mid(txt_TrackNumV2.Text, 1, 4)) > 255 Then
                    MsgBox("The ID3v1 track number must be less than 256", MsgBoxStyle.Exclamation, "Error")
                    Exit Sub
                End If
            End If

            ' Each value is truncated to the length checkequal compares against, so after this
            ' copy checkequal reports no differences for these fields.
            txt_ArtistV1.Text = Mid(txt_ArtistV2.Text, 1, 30)
            txt_TitleV1.Text = Mid(txt_TitleV2.Text, 1, 30)
            txt_TrackNumV1.Text = Mid(txt_TrackNumV2.Text, 1, 4)
            txt_AlbumV1.Text = Mid(txt_AlbumV2.Text, 1, 30)
            txt_YearV1.Text = Mid(txt_YearV2.Text, 1, 4)
            cmb_GenreV1.Text = cmb_GenreV2.Text
            txt_CommentsV1.Text = Mid(txt_CommentsV2.Text, 1, 28)
        Catch ex As Exception
            onerror(ex, "Error coping ID3v2 tags to ID3v1 tags. ")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the tags of the single selected file from disk, discarding edits. It keeps the
    ''' player's position so playback can carry on at the same point. Nothing happens unless exactly
    ''' one file is selected.
    ''' </summary>
    Private Sub btn_reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_reset.Click
        Try
            Dim location As Double = -1
            Dim [resume] As Boolean = False
            If FileList.SelectedItems.Count = 1 Then
                ' The position is saved before the player is stopped and closed. DoEvents lets
                ' pending messages be processed after stop before close is called.
                location = wmp.Ctlcontrols.currentPosition
                If wmp.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    [resume] = True
                    wmp.Ctlcontrols.stop()
                    Application.DoEvents()
                End If
                wmp.close()
                ' The full path is built from the item's second column followed by its own text,
                ' with no separator added, so the column text must already end with one.
                LoadFile(FileList.SelectedItems(0).SubItems(1).Text & FileList.SelectedItems(0).Text)
                ' At position 0 the file is only reassigned to the player. Above 0 the player
                ' seeks back, and resumes only if it was playing when the reset began.
                If location = 0 Then
                    wmp.URL = mp3file.FileName
                ElseIf location > 0 Then
                    wmp.URL = mp3file.FileName
                    wmp.Ctlcontrols.currentPosition = location
                    If [resume] Then
                        wmp.Ctlcontrols.play()
                        PlayPanel.Enabled = True
                        player_stop.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            onerror(ex, "Error resetting tags. ")
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the check and the value together marks the extended field as unset. The Edit
    ''' handlers set Checked again whenever they store a value.
    ''' </summary>
    Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
        Try
            If ExtendedFileds.SelectedItems.Count = 1 Then
                ExtendedFileds.SelectedItems(0).Checked = False
                ExtendedFileds.SelectedItems(0).SubItems(1).Text = ""
            Else
                MsgBox("Please select a field to remove", MsgBoxStyle.Exclamation, "Select Filed")
            End If
        Catch ex As Exception
            onerror(ex, "Error removing extended tag. ")
        End Try
    End Sub

    ''' <summary>
    ''' Edits the selected extended field. The item's Name chooses the editor: a part/of dialog for
    ''' "Part of Set", a list dialog for "Involved People" and "Composers", and an InputBox for
    ''' everything else.
    ''' </summary>
    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        Try
            Dim inputstring As String
            If ExtendedFileds.SelectedItems.Count = 1 Then
                If ExtendedFileds.SelectedItems(0).Name = "Part of Set" Then
                    Dim partofset As New PartOfSetDialog
                    partofset.ShowDialog()
                    If partofset.DialogResult = Windows.Forms.DialogResult.OK Then
                        ' Stored as "<part> of <total>", for example "1 of 2", from the dialog's
                        ' two text boxes as typed.
                        ExtendedFileds.SelectedItems(0).SubItems(1).Text = partofset.txt_Part.Text + " of " + partofset.txt_of.Text
                        ExtendedFileds.SelectedItems(0).Checked = True
                    End If
                    ' ShowDialog does not dispose a modal form, so each dialog is disposed here
                    ' after its result has been read.
                    partofset.Dispose()
                ElseIf ExtendedFileds.SelectedItems(0).Name = "Involved People" Then
                    Dim peoplelist As New MultiDialog(ExtendedFileds.SelectedItems(0).SubItems(1).Text, "Involved People")
                    peoplelist.ShowDialog()
                    If peoplelist.DialogResult = Windows.Forms.DialogResult.OK Then
                        ExtendedFileds.SelectedItems(0).Checked = True
                        Dim str As String = ""
                        For Each obj As Object In peoplelist.ListBox.Items
                            ' List entries are joined with "; " and the trailing separator is then
                            ' removed, so entries A and B become "A; B". An empty list still marks
                            ' the field as checked, but with an empty value.
                            str = str & obj & "; "
                        Next
                        If str.EndsWith("; ") Then str = Mid(str, 1, str.Length - 2)
                        ExtendedFileds.SelectedItems(0).SubItems(1).Text = str
                    End If
                    peoplelist.Dispose()
                ElseIf ExtendedFileds.SelectedItems(0).Name = "Composers" Then
                    Dim peoplelist As New MultiDialog(ExtendedFileds.SelectedItems(0).SubItems(1).Text, "Composers")
                    peoplelist.ShowDialog()
                    If peoplelist.DialogResult = Windows.Forms.DialogResult.OK Then
                        ExtendedFileds.SelectedItems(0).Checked = True
                        Dim str As String = ""
                        For Each obj As Object In peoplelist.ListBox.Items
                            str = str & obj & "; "
                        Next
                        If str.EndsWith("; ") Then str = Mid(str, 1, str.Length - 2)
                        ExtendedFileds.SelectedItems(0).SubItems(1).Text = str
                    End If
                    peoplelist.Dispose()
                Else
                    inputstring = InputBox("Please enter the " + ExtendedFileds.SelectedItems(0).Text, "Edit " + ExtendedFileds.SelectedItems(0).Text, ExtendedFileds.SelectedItems(0).SubItems(1).Text)
                    ' InputBox returns an empty string both on Cancel and for blank input, so
                    ' either leaves the field unchanged. A value can only be cleared through
                    ' Remove.
                    If inputstring <> "" Then
                        ExtendedFileds.SelectedItems(0).SubItems(1).Text = inputstring
                        ExtendedFileds.SelectedItems(0).Checked = True
                    End If
                End If
            Else
                MsgBox("Please select a field to edit", MsgBoxStyle.Exclamation, "Select Filed")
            End If
        Catch ex As Exception
            onerror(ex, "Error editing extended tag. ")
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the box with a bad value shows a message and puts focus back. An empty box passes
    ''' isnum and skips the range check, so blank is allowed. Otherwise the value must be between 1
    ''' and 255.
    ''' </summary>
    Private Sub txt_TrackNumV1_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txt_TrackNumV1.Leave
        If Not isnum(txt_TrackNumV1.Text) Then
            MsgBox("The track number must be a number", MsgBoxStyle.Exclamation, "Error")
            txt_TrackNumV1.Focus()
        ElseIf txt_TrackNumV1.Text.Length > 0 Then
            If CInt(txt_TrackNumV1.Text) > 255 Then
                MsgBox("The track number must be less than 256", MsgBoxStyle.Exclamation, "Error")
                txt_TrackNumV1.Focus()
            ElseIf CInt(txt_TrackNumV1.Text) < 1 Then
                MsgBox("The track number must be more than 0", MsgBoxStyle.Exclamation, "Error")
                txt_TrackNumV1.Focus()
            End If
        End If
    End Sub

    Private Sub txt_TrackNumV2_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txt_TrackNumV2.Leave
        If Not isnum(txt_TrackNumV2.Text) Then
            MsgBox("The track number must be a number", MsgBoxStyle.Exclamation, "Error")
            txt_TrackNumV2.Focus()
        ElseIf txt_TrackNumV2.Text.Length > 0 Then
            If CInt(txt_TrackNumV2.Text) > 255 Then
                MsgBox("The track number must be less than 256", MsgBoxStyle.Exclamation, "Error")
                txt_TrackNumV2.Focus()
            ElseIf CInt(txt_TrackNumV2.Text) < 1 Then
                MsgBox("The track number must be more than 0", MsgBoxStyle.Exclamation, "Error")
                txt_TrackNumV2.Focus()
            ElseIf txt_TrackCountV2.Text.Length > 0 And isnum(txt_TrackCountV2.Text) Then
                If CInt(txt_TrackCountV2.Text) < CInt(txt_TrackNumV2.Text) Then
                    MsgBox("The track number must not be larger than the number of tracks", MsgBoxStyle.Exclamation, "Error")
                    txt_TrackNumV2.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The count is only compared when both boxes are filled and the track number is numeric. The
    ''' empty ElseIf branch exists to skip the comparison in those cases. On failure focus returns
    ''' to the count box, not the track number.
    ''' </summary>
    Private Sub txt_TrackCountV2_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txt_TrackCountV2.Leave
        If Not isnum(txt_TrackCountV2.Text) Then
            MsgBox("The number of tracks must be a number", MsgBoxStyle.Exclamation, "Error")
            txt_TrackCountV2.Focus()
        ElseIf txt_TrackNumV2.Text = "" Or txt_TrackCountV2.Text = "" Or Not isnum(txt_TrackNumV2.Text) Then
        Else
            If CInt(txt_TrackCountV2.Text) < CInt(txt_TrackNumV2.Text) Then
                MsgBox("The track number must not be larger than the number of tracks", MsgBoxStyle.Exclamation, "Error")
                txt_TrackCountV2.Focus()
            End If
        End If
    End Sub

    Private Sub txt_YearV2_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txt_YearV2.Leave
        ' Accepts an empty year or exactly four digits. isnum already rejects more than four
        ' characters, so the length test only adds the rejection of one to three digits, such as
        ' "199".
        If Not isnum(txt_YearV2.Text) Or (txt_YearV2.Text.Length <> 4 And txt_YearV2.Text.Length <> 0) Then
            MsgBox("The year must be a four digit number", MsgBoxStyle.Exclamation, "Error")
            txt_YearV2.Focus()
        End If
    End Sub

    Private Sub txt_YearV1_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txt_YearV1.Leave
        If Not isnum(txt_YearV1.Text) Or (txt_YearV1.Text.Length <> 4 And txt_YearV1.Text.Length <> 0) Then
            MsgBox("The year must be a four digit number", MsgBoxStyle.Exclamation, "Error")
            txt_YearV1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A blank V2 genre is replaced with "Other" when focus leaves, so the field is never left
    ''' empty after editing.
    ''' </summary>
    Private Sub cmb_GenreV2_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles cmb_GenreV2.Leave
        If cmb_GenreV2.Text = "" Then
            cmb_GenreV2.Text = "Other"
        End If
    End Sub

    ''' <summary>
    ''' Re-runs checkequal when the V2 genre, track number, album or comments text changes. These
    ''' four controls are the only ones listed on this handler.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_GenreV2.TextChanged, txt_TrackNumV2.TextChanged, txt_AlbumV2.TextChanged, txt_CommentsV2.TextChanged
        checkequal()
    End Sub

    ''' <summary>
    ''' Both the format selection and the format text call setoutput, so either change recomputes
    ''' it.
    ''' </summary>
    Private Sub cbx_Format_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbx_Format.SelectedIndexChanged
        setoutput()
    End Sub

    Private Sub txt_format_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_format.TextChanged
        setoutput()
    End Sub

End Class
