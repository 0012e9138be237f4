' Loads an MP3 file through the shared mp3file object and copies its ID3v1 tag, ID3v2.3 tag,
' pictures and first MPEG frame data into the form's editing controls. Form load builds the genre
' lists, the extended-field list and the batch combos. It also turns off player auto-start, starts
' a low-priority background thread running tracker, and points the picture and open dialogs at the
' user's Pictures and Music folders. LoadFile is the entry point: it checks and reads the file,
' clears the view, runs each Set method in turn, then lists the library's exceptions and warnings
' with counts in their tabs. State shared between the methods is mp3file, PictureFrames,
' PictureIndex and the current FileList selection.
Imports WMPLib

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents cmb_BatchYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_BatchAlbum As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_BatchArtist As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_BatchTitle As System.Windows.Forms.ComboBox
    Friend WithEvents txt_BatchYear As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txt_BatchAlbum As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txt_BatchArtist As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txt_BatchTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txt_BatchTrack As System.Windows.Forms.TextBox
    Friend WithEvents cmb_BatchTrack As System.Windows.Forms.ComboBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    ''' <summary>
    ''' Hosts the Windows Media Player ActiveX control; its autoStart setting is switched off in
    ''' MainForm_Load before setupplayer is first called.
    ''' </summary>
    Friend WithEvents wmp As AxWMPLib.AxWindowsMediaPlayer

    ''' <summary>
    ''' Runs once when the form opens: the genre, extended-field and batch lists are filled before
    ''' any file can be loaded, and auto-start is turned off before the first setupplayer call.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.InitGenreComboBoxes()
        InitialiseExtendedList()
        InitialiseBatchCmb()
        disablecontrolers()
        'player------------------------
        wmp.settings.autoStart = False
        setupplayer()
        ' IsBackground lets the process exit without waiting for tracker to finish, and Lowest
        ' priority keeps the thread from competing with the UI thread.
        thrd = New System.Threading.Thread(AddressOf tracker)        'setup the thread
        thrd.IsBackground = True
        thrd.Priority = Threading.ThreadPriority.Lowest
        thrd.Start()

        'Choose Picture ------------------------
        SelectPictureDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        'Main Open File ------------------------
        OpenFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)

    End Sub

    Private Sub InitGenreComboBoxes()

        ' The ID3v1 combo is data-bound to the GenreInfo objects themselves, while the ID3v2 and
        ' batch combos receive only the name strings as plain items.
        Me.cmb_GenreV1.DataSource = mp3file.GenreInfos

        Dim GenreInfo As HundredMilesSoftware.UltraID3Lib.GenreInfo

        ' Items are added without clearing first, so calling this method a second time would list
        ' every genre twice in both combos.
        For Each GenreInfo In mp3file.GenreInfos
            Me.cmb_GenreV2.Items.Add(GenreInfo.Name)
            Me.cmb_BatchGenreCustom.Items.Add(GenreInfo.Name)
        Next

    End Sub

    Private Sub InitialiseBatchCmb()
        ' Each batch combo starts with the same "Leave Unchanged" text, set through Text rather
        ' than by selecting an item.
        Me.cmb_BatchTrack.Text = "Leave Unchanged"
        Me.cmb_BatchYear.Text = "Leave Unchanged"
        Me.cmb_BatchTitle.Text = "Leave Unchanged"
        Me.cmb_BatchGenre.Text = "Leave Unchanged"
        Me.cmb_BatchComment.Text = "Leave Unchanged"
        Me.cmb_BatchArtist.Text = "Leave Unchanged"
        Me.cmb_BatchAlbum.Text = "Leave Unchanged"
    End Sub

    Private Sub InitialiseExtendedList()
        ' Clearing first lets this method rebuild the list without duplicates; it then adds 30
        ' rows.
        Me.ExtendedFileds.Items.Clear()
        Dim lvi_New As ListViewItem

        'Band
        lvi_New = New ListViewItem("Band")
        ' Every row's Name matches its display text, so a row can be fetched by key through
        ' Items("Band"), and its empty second subitem holds the value column.
        lvi_New.Name = "Band"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Beats Per Minute
        lvi_New = New ListViewItem("Beats Per Minute")
        lvi_New.Name = "Beats Per Minute"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Composers
        lvi_New = New ListViewItem("Composers")
        lvi_New.Name = "Composers"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Conductor
        lvi_New = New ListViewItem("Conductor")
        lvi_New.Name = "Conductor"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Description
        lvi_New = New ListViewItem("Group Description")
        ' The key here is "Group Description", not "Description", so any lookup by key must use
        ' the longer string.
        lvi_New.Name = "Group Description"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Copyright Web Address
        lvi_New = New ListViewItem("Copyright Web Address")
        lvi_New.Name = "Copyright Web Address"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Copyright Message
        lvi_New = New ListViewItem("Copyright Message")
        lvi_New.SubItems.Add("")
        lvi_New.Name = "Copyright Message"
        Me.ExtendedFileds.Items.Add(lvi_New)

        'International Standard Recording Code
        lvi_New = New ListViewItem("International Standard Recording Code")
        lvi_New.Name = "International Standard Recording Code"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Internet Radio Station Name
        lvi_New = New ListViewItem("Internet Radio Station Name")
        lvi_New.Name = "Internet Radio Station Name"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Internet Radio Station Owner
        lvi_New = New ListViewItem("Internet Radio Station Owner")
        lvi_New.Name = "Internet Radio Station Owner"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Internet Radio Station Web Address
        lvi_New = New ListViewItem("Internet Radio Station Web Address")
        lvi_New.Name = "Internet Radio Station Web Address"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Interpreted By
        lvi_New = New ListViewItem("Interpreted By")
        lvi_New.Name = "Interpreted By"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Language
        lvi_New = New ListViewItem("Language")
        lvi_New.Name = "Language"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Lyricist
        lvi_New = New ListViewItem("Lyricist")
        lvi_New.Name = "Lyricist"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Artist Web Address
        lvi_New = New ListViewItem("Artist Web Address")
        lvi_New.Name = "Artist Web Address"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Audio File Web Address
        lvi_New = New ListViewItem("Audio File Web Address")
        lvi_New.Name = "Audio File Web Address"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Audio Source Web Address
        lvi_New = New ListViewItem("Audio Source Web Address")
        lvi_New.Name = "Audio Source Web Address"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Original Album
        lvi_New = New ListViewItem("Original Album")
        lvi_New.Name = "Original Album"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Original Artist
        lvi_New = New ListViewItem("Original Artist")
        lvi_New.Name = "Original Artist"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Original Lyricist
        lvi_New = New ListViewItem("Original Lyricist")
        lvi_New.Name = "Original Lyricist"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Original Year
        lvi_New = New ListViewItem("Original Year")
        lvi_New.Name = "Original Year"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Part of Set
        lvi_New = New ListViewItem("Part of Set")
        lvi_New.Name = "Part of Set"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Publisher
        lvi_New = New ListViewItem("Publisher")
        lvi_New.Name = "Publisher"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Publisher Web Address
        lvi_New = New ListViewItem("Publisher Web Address")
        lvi_New.Name = "Publisher Web Address"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Recording Dates
        lvi_New = New ListViewItem("Recording Dates")
        lvi_New.Name = "Recording Dates"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Subtitle
        lvi_New = New ListViewItem("Subtitle")
        lvi_New.Name = "Subtitle"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Terms of Use
        lvi_New = New ListViewItem("Terms of Use")
        lvi_New.Name = "Terms of Use"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'Unsynced Lyrics
        lvi_New = New ListViewItem("Unsynced Lyrics")
        lvi_New.Name = "Unsynced Lyrics"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

        'User Defined Text
        lvi_New = New ListViewItem("User Defined Text")
        lvi_New.Name = "User Defined Text"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)


        'User Defined Web Address
        lvi_New = New ListViewItem("User Defined Web Address")
        ' Last of the 30 rows; new fields must be added in this same pattern of a display text, a
        ' matching Name and one empty subitem.
        lvi_New.Name = "User Defined Web Address"
        lvi_New.SubItems.Add("")
        Me.ExtendedFileds.Items.Add(lvi_New)

    End Sub

#Region "Loading Tags"

    ''' <summary>
    ''' Loads one file into the whole form, returning early if the file is missing or cannot be
    ''' read; any other failure falls to the outer Catch and onerror.
    ''' </summary>
    Private Sub LoadFile(ByVal filename As String)

        Try
            Dim fi As New System.IO.FileInfo(filename)
            ' FileInfo.Exists returns False rather than throwing for a missing file, so this
            ' branch handles the case without relying on the Read call failing.
            If (Not fi.Exists) Then

                'alert user file has been removed
                MsgBox("The file '" & filename & "' could not be found", MsgBoxStyle.Exclamation, "Error reading file")

                'remove from list box if page was created
                If Me.FileList.SelectedItems.Count = 1 Then
                    Me.FileList.SelectedItems.Item(0).Remove()
                    Me.cleartags()
                    Me.clearmpeginfo()
                    Me.disablecontrolers()
                    Me.setupplayer()
                End If
                Exit Sub
            End If
            fi = Nothing

            ' A read failure shows the library's own exception message and then takes the same
            ' cleanup path as a missing file.
            Try
                'read in data from file
                mp3file.Read(filename)
            Catch ex As Exception
                'alert user with bad file then remove from list box if page was created
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error reading file")
                If Me.FileList.SelectedItems.Count = 1 Then
                    Me.FileList.SelectedItems.Item(0).Remove()
                    Me.cleartags()
                    Me.clearmpeginfo()
                    Me.disablecontrolers()
                    Me.setupplayer()
                End If
                Exit Sub
            End Try

            ' The clearing calls come first, so the Set methods then write the new file's values
            ' onto a cleared form.
            Me.cleartags()
            Me.clearmpeginfo()
            ' Each Set method catches its own exceptions and reports them through onerror, so a
            ' failure in one section still lets the later sections load.
            Me.SetV1TagControls()
            Me.SetV2TagControls()
            Me.SetPictures()
            Me.SetMPEGTextBoxes()
            Me.GetFrameInfo()
            Me.setoutput()

            Dim errors() As HundredMilesSoftware.UltraID3Lib.ID3MetaDataException
            Dim warnings() As HundredMilesSoftware.UltraID3Lib.ID3MetaDataException

            ' The library's reported problems are fetched separately by level, exceptions first
            ' and then warnings, to fill the two tabs.
            errors = mp3file.GetExceptions(HundredMilesSoftware.UltraID3Lib.ID3ExceptionLevels.Exceptions)
            warnings = mp3file.GetExceptions(HundredMilesSoftware.UltraID3Lib.ID3ExceptionLevels.Warnings)

            ' Resetting the tab title before adding a count keeps counts from piling up across
            ' loads; three errors, for example, give "Exceptions - 3".
            Me.TabExceptions.Text = "Exceptions"
            Me.lst_Exceptions.Items.Clear()
            If errors.Length > 0 Then
                Me.lst_Exceptions.Items.AddRange(errors)
                Me.TabExceptions.Text &= " - " & errors.Length.ToString()
            End If

            Me.TabWarnings.Text = "Warnings"
            Me.lst_Warnings.Items.Clear()
            ' With no warnings the tab keeps its plain title and an empty list.
            If warnings.Length > 0 Then
                Me.lst_Warnings.Items.AddRange(warnings)
                Me.TabWarnings.Text &= " - " & warnings.Length.ToString()
            End If
            Me.checkwarning()

            Me.EnablePictureButtons()
            Me.disablecontrolers()
            Me.setupplayer()
            Me.checkequal()
        Catch ex As Exception

            ' Catches anything the inner steps do not handle, including failures in the exception
            ' and warning listing.
            onerror(ex, "Error loading file. ")

        End Try

    End Sub

    ''' <summary>
    ''' Copies the ID3v1 fields into the v1 controls, converting the numeric track number and year
    ''' with ToString.
    ''' </summary>
    Private Sub SetV1TagControls()

        Try
            'Set ID3v1 tags
            Dim myV1Tag As HundredMilesSoftware.UltraID3Lib.ID3v1Tag = mp3file.ID3v1Tag
            Me.chk_WriteID3v1Tag.Checked = myV1Tag.WriteFlag
            Me.txt_AlbumV1.Text = myV1Tag.Album
            Me.txt_ArtistV1.Text = myV1Tag.Artist
            Me.txt_CommentsV1.Text = myV1Tag.Comments
            ' The genre is applied as text to the data-bound v1 combo, using the library's genre
            ' name.
            Me.cmb_GenreV1.Text = myV1Tag.GenreName
            Me.txt_TitleV1.Text = myV1Tag.Title
            Me.txt_TrackNumV1.Text = myV1Tag.TrackNum.ToString()
            Me.txt_YearV1.Text = myV1Tag.Year.ToString()
            myV1Tag = Nothing
        Catch ex As Exception

            onerror(ex, "Error loading ID3v1 Tags. ")

        End Try
    End Sub

    ''' <summary>
    ''' Fills the ID3v2.3 controls; unlike v1, it also sets track count and the cover and remix
    ''' flags, and it sets genre from the tag's Genre string.
    ''' </summary>
    Private Sub SetV2TagControls()

        Try
            'Set ID3v2 tags
            Dim myV2Tag As HundredMilesSoftware.UltraID3Lib.ID3v23Tag = mp3file.ID3v23Tag
            Me.chk_WriteID3v2Tag.Checked = myV2Tag.WriteFlag
            Me.txt_ArtistV2.Text = myV2Tag.Artist
            Me.txt_AlbumV2.Text = myV2Tag.Album
            Me.txt_CommentsV2.Text = myV2Tag.Comments
            Me.cmb_GenreV2.Text = myV2Tag.Genre
            Me.txt_TitleV2.Text = myV2Tag.Title
            Me.txt_TrackNumV2.Text = myV2Tag.TrackNum.ToString()
            Me.txt_TrackCountV2.Text = myV2Tag.TrackCount.ToString()
            Me.txt_YearV2.Text = myV2Tag.Year.ToString()
            Me.chk_IsCoverV2.Checked = myV2Tag.IsCover
            Me.chk_IsRemixV2.Checked = myV2Tag.IsRemix
            myV2Tag = Nothing
        Catch ex As Exception

            onerror(ex, "Error loading ID3v2 tags. ")

        End Try

    End Sub

    Private Sub SetPictures()

        Try

            'Set pictures
            Me.PictureFrames = mp3file.ID3v23Tag.Frames.GetFrames(HundredMilesSoftware.UltraID3Lib.MultipleInstanceFrameTypes.Picture)
            ' An index of -1 marks that there is no current picture.
            Me.PictureIndex = -1 'set to an invalid index by default

            ' When the tag has no pictures, nothing is assigned here to pbx_Picture or to the
            ' description box.
            If Me.PictureFrames.Count > 0 Then
                'set to the first picture if we have one
                Me.PictureIndex = 0
                Dim myPic As HundredMilesSoftware.UltraID3Lib.ID3PictureFrame = Me.PictureFrames(Me.PictureIndex)
                Me.pbx_Picture.Image = myPic.Picture
                Me.txt_PictureDescription.Text = myPic.Description
            End If

            Me.EnablePictureButtons()
        Catch ex As Exception
            onerror(ex, "Error loading pictures. ")
        End Try

    End Sub

    Private Sub SetMPEGTextBoxes()

        Try

            ' Every value in this method except file size comes from the library's
            ' FirstMPEGFrameInfo object.
            Dim myMpegFrameInfo As HundredMilesSoftware.UltraID3Lib.MPEGFrameInfo = mp3file.FirstMPEGFrameInfo
            Me.txt_BitRate.Text = myMpegFrameInfo.Bitrate.ToString()
            Me.txt_Frequency.Text = myMpegFrameInfo.Frequency.ToString()
            Me.txt_Duration.Text = myMpegFrameInfo.Duration.ToString()
            Me.txt_Level.Text = myMpegFrameInfo.Level.ToString()
            Me.txt_Layer.Text = myMpegFrameInfo.Layer.ToString()
            Me.txt_Mode.Text = myMpegFrameInfo.Mode.ToString()
            Me.txt_CopyrightFlag.Text = myMpegFrameInfo.CopyrightFlag.ToString()
            Me.txt_OriginalFlag.Text = myMpegFrameInfo.OriginalFlag.ToString()
            Me.txt_PrivateFlag.Text = myMpegFrameInfo.PrivateFlag.ToString()
            Me.txt_ProtectionFlag.Text = myMpegFrameInfo.ProtectionFlag.ToString()

            ' The VBR fields are nullable, so each one is checked with HasValue, and any field
            ' that is absent shows "N/A".
            If myMpegFrameInfo.VBRInfo.FoundFlag Then
                'Set header
                Me.txt_VBR_HeaderFound.Text = "Yes"

                'Set duration
                If myMpegFrameInfo.VBRInfo.Duration.HasValue Then
                    ' ToString on a Nullable that has a value gives that value's text, for example
                    ' "215" for a frame count of 215.
                    Me.txt_VBR_Duration.Text = myMpegFrameInfo.VBRInfo.Duration.ToString()
                Else
                    Me.txt_VBR_Duration.Text = "N/A"
                End If

                'Set framecount
                If myMpegFrameInfo.VBRInfo.FrameCount.HasValue Then
                    Me.txt_VBR_FrameCount.Text = myMpegFrameInfo.VBRInfo.FrameCount.ToString()
                Else
                    Me.txt_VBR_FrameCount.Text = "N/A"
                End If

                'Set size
                If myMpegFrameInfo.VBRInfo.Size.HasValue Then
                    Me.txt_VBR_Size.Text = myMpegFrameInfo.VBRInfo.Size.ToString()
                Else
                    Me.txt_VBR_Size.Text = "N/A"
                End If

                'Set quality rating
                If myMpegFrameInfo.VBRInfo.QualityRating.HasValue Then
                    Me.txt_VBR_QualityRating.Text = myMpegFrameInfo.VBRInfo.QualityRating.ToString()
                Else
                    Me.txt_VBR_QualityRating.Text = "N/A"
                End If

                If myMpegFrameInfo.VBRInfo.TableOfContentsExists Then
                    'Set 'yes' if a table of contents exists
                    Me.txt_VBR_TOCExists.Text = "Yes"
                Else
                    'Set 'No' if a table of contents doesn't exists
                    Me.txt_VBR_TOCExists.Text = "No"
                End If
            Else
                'Set header to 'No' so others are not necessary
                Me.txt_VBR_HeaderFound.Text = "No"
                Me.txt_VBR_Duration.Text = "N/A"
                Me.txt_VBR_FrameCount.Text = "N/A"
                Me.txt_VBR_Size.Text = "N/A"
                Me.txt_VBR_QualityRating.Text = "N/A"
                Me.txt_VBR_TOCExists.Text = "N/A"
            End If

            myMpegFrameInfo = Nothing

            'Set file size
            Me.txt_Size.Text = mp3file.Size.ToString()

        Catch ex As Exception

            onerror(ex, "Error loading MPEG file information. ")

        End Try

    End Sub

#End Region

End Class
