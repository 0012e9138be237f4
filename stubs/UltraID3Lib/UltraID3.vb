' Stand-in for the tag library HundredMilesSoftware.UltraID3Lib, which no registry serves. Written
' from what ID3 Lab calls; it reads and writes ID3v1 and ID3v2.3 tags and MPEG audio headers by
' handing on to TagLibSharp.
Imports TagLib

Namespace HundredMilesSoftware.UltraID3Lib

    ''' <summary>
    ''' One MP3 file's tags. Read replaces everything held for the previous file; Write saves each
    ''' tag whose WriteFlag is set and removes the other from the file.
    ''' </summary>
    Public Class UltraID3
        Private mFileName As String = ""
        Private mSize As Long
        Private mID3v1Tag As New ID3v1Tag
        Private mID3v23Tag As New ID3v23Tag
        Private mFirstMPEGFrameInfo As MPEGFrameInfo
        Private mExceptions As New ID3ExceptionCollection
        Private ReadOnly mGenreInfos As New GenreInfoCollection

        Shared Sub New()
            ' TagLibSharp misreads WXXX frames, so they are kept as raw data and parsed here.
            TagLib.Id3v2.FrameFactory.AddFrameCreator(AddressOf ID3UserDefinedWebAddressFrame.Create)
        End Sub

        Public Sub Read(ByVal filename As String)
            Dim v1 As New ID3v1Tag
            Dim v23 As New ID3v23Tag
            Dim found As New ID3ExceptionCollection
            Using f As TagLib.File = TagLib.File.Create(filename)
                Dim ondisk As TagTypes = f.TagTypesOnDisk
                v1.WriteFlag = (ondisk And TagTypes.Id3v1) <> 0
                If v1.WriteFlag Then
                    v1.Load(CType(f.GetTag(TagTypes.Id3v1), TagLib.Id3v1.Tag))
                    f.Mode = TagLib.File.AccessMode.Read
                    f.Seek(f.Length - 128)
                    v1.Check(f.ReadBlock(128), found)
                End If
                v23.WriteFlag = (ondisk And TagTypes.Id3v2) <> 0
                If v23.WriteFlag Then v23.Load(CType(f.GetTag(TagTypes.Id3v2), TagLib.Id3v2.Tag), found)
                Dim recordingdates As String = If(v23.WriteFlag, ReadRecordingDates(f), Nothing)
                If recordingdates IsNot Nothing Then v23.Frames.Add(New ID3RecordingDatesFrame(recordingdates))
                mFirstMPEGFrameInfo = New MPEGFrameInfo(f)
            End Using
            mFileName = filename
            mSize = New IO.FileInfo(filename).Length
            mID3v1Tag = v1
            mID3v23Tag = v23
            mExceptions = found
        End Sub

        ''' <summary>
        ''' Frames that can't be stored are left out and reported together, after the rest is saved.
        ''' </summary>
        Public Sub Write()
            Dim problems As New ID3ExceptionCollection
            Using f As TagLib.File = TagLib.File.Create(mFileName)
                If mID3v1Tag.WriteFlag Then
                    mID3v1Tag.Save(CType(f.GetTag(TagTypes.Id3v1, True), TagLib.Id3v1.Tag))
                Else
                    f.RemoveTags(TagTypes.Id3v1)
                End If
                If mID3v23Tag.WriteFlag Then
                    mID3v23Tag.Save(CType(f.GetTag(TagTypes.Id3v2, True), TagLib.Id3v2.Tag), problems)
                Else
                    f.RemoveTags(TagTypes.Id3v2)
                End If
                f.Save()
            End Using
            mSize = New IO.FileInfo(mFileName).Length
            If problems.Count > 0 Then Throw New MultiExceptionException(problems)
        End Sub

        ''' <summary>
        ''' The text of the TRDA frame of an ID3v2.3 tag at the start of the file, or Nothing. TagLibSharp
        ''' drops that frame, so the tag's frames are walked here: each is a 4-letter id, a 4-byte size
        ''' and 2 flag bytes before its data, which starts with the text encoding.
        ''' </summary>
        Private Shared Function ReadRecordingDates(ByVal f As TagLib.File) As String
            f.Seek(0)
            Dim header As ByteVector = f.ReadBlock(10)
            If header.Count < 10 OrElse header.Mid(0, 3) <> "ID3" OrElse header(3) <> 3 Then Return Nothing
            Dim tag As ByteVector = f.ReadBlock(CInt(TagLib.Id3v2.SynchData.ToUInt(header.Mid(6, 4))))
            If (header(5) And &H80) <> 0 Then TagLib.Id3v2.SynchData.ResynchByteVector(tag)
            Dim position As Integer = If((header(5) And &H40) <> 0, 4 + CInt(tag.Mid(0, 4).ToUInt()), 0)
            Do While position + 10 <= tag.Count AndAlso tag(position) <> 0
                Dim size As Integer = CInt(tag.Mid(position + 4, 4).ToUInt())
                If tag.Mid(position, 4) = "TRDA" AndAlso size > 0 Then
                    Dim data As ByteVector = tag.Mid(position + 10, size)
                    Return data.Mid(1).ToString(If(data(0) = 1, StringType.UTF16, StringType.Latin1)).TrimEnd(ChrW(0))
                End If
                position += 10 + size
            Loop
            Return Nothing
        End Function

        Public ReadOnly Property FileName() As String
            Get
                Return mFileName
            End Get
        End Property

        Public ReadOnly Property Size() As Long
            Get
                Return mSize
            End Get
        End Property

        Public ReadOnly Property ID3v1Tag() As ID3v1Tag
            Get
                Return mID3v1Tag
            End Get
        End Property

        Public ReadOnly Property ID3v23Tag() As ID3v23Tag
            Get
                Return mID3v23Tag
            End Get
        End Property

        Public ReadOnly Property FirstMPEGFrameInfo() As MPEGFrameInfo
            Get
                Return mFirstMPEGFrameInfo
            End Get
        End Property

        Public ReadOnly Property GenreInfos() As GenreInfoCollection
            Get
                Return mGenreInfos
            End Get
        End Property

        Public Function GetExceptions(ByVal level As ID3ExceptionLevels) As ID3MetaDataException()
            Dim list As New List(Of ID3MetaDataException)
            For Each ex As ID3MetaDataException In mExceptions
                If ex.Level = level Then list.Add(ex)
            Next
            Return list.ToArray()
        End Function

        ''' <summary>
        ''' Gives the text whose characters, stored in the target encoding, have the bytes that the
        ''' text has in the custom encoding.
        ''' </summary>
        Public Shared Function GetCustomEncodedText(ByVal text As String, ByVal customencoding As Text.Encoding, ByVal targetencoding As Text.Encoding) As String
            Return targetencoding.GetString(customencoding.GetBytes(text))
        End Function
    End Class

    Public Class ID3v1Tag
        Public Property WriteFlag As Boolean
        Public Property Title As String = ""
        Public Property Artist As String = ""
        Public Property Album As String = ""
        Public Property Comments As String = ""
        Public Property Year As Short?
        Public Property TrackNum As Byte?
        ''' <summary>Index into the genre list; 255 is no genre.</summary>
        Public Property Genre As Byte = 255

        Public ReadOnly Property GenreName() As String
            Get
                Return If(Genres.IndexToAudio(Genre), "")
            End Get
        End Property

        Public Sub Clear()
            Title = ""
            Artist = ""
            Album = ""
            Comments = ""
            Year = Nothing
            TrackNum = Nothing
            Genre = 255
        End Sub

        Friend Sub Load(ByVal tag As TagLib.Id3v1.Tag)
            Title = If(tag.Title, "")
            Artist = String.Join(";", tag.Performers)
            Album = If(tag.Album, "")
            Comments = If(tag.Comment, "")
            If tag.Year > 0 Then Year = CShort(tag.Year)
            If tag.Track > 0 Then TrackNum = CByte(tag.Track)
            If tag.Genres.Length > 0 Then Genre = Genres.AudioToIndex(tag.Genres(0))
        End Sub

        ''' <summary>
        ''' Checks the raw 128 bytes of the tag: the year must be four digits and the genre a number
        ''' of the list.
        ''' </summary>
        Friend Sub Check(ByVal raw As ByteVector, ByVal found As ID3ExceptionCollection)
            Dim rawyear As String = raw.Mid(93, 4).ToString(StringType.Latin1).TrimEnd(ChrW(0), " "c)
            If rawyear <> "" And Not Text.RegularExpressions.Regex.IsMatch(rawyear, "^[0-9]{4}$") Then
                found.Add(ID3MetaDataException.FieldWarning("Year", 1, "The year '" & rawyear & "' is not four digits."))
            End If
            If raw(127) <> 255 And Genres.IndexToAudio(raw(127)) Is Nothing Then
                found.Add(ID3MetaDataException.FieldWarning("Genre", 1, "The genre number " & raw(127) & " is not in the genre list."))
            End If
        End Sub

        Friend Sub Save(ByVal tag As TagLib.Id3v1.Tag)
            tag.Title = Title
            tag.Performers = New String() {Artist}
            tag.Album = Album
            tag.Comment = Comments
            tag.Year = If(Year.HasValue, CUInt(Year.Value), 0UI)
            tag.Track = If(TrackNum.HasValue, CUInt(TrackNum.Value), 0UI)
            tag.Genres = If(GenreName = "", New String() {}, New String() {GenreName})
        End Sub
    End Class

    Public Class ID3v23Tag
        ' The text frames kept in the properties below (the comment is kept in its own frame); TYER is
        ' read by TagLibSharp as TDRC.
        Private Shared ReadOnly PropertyFrameIds As String() = {"TIT2", "TPE1", "TALB", "TCON", "TYER", "TDRC", "TRCK"}

        Public Property WriteFlag As Boolean
        Public Property Title As String = ""
        Public Property Artist As String = ""
        Public Property Album As String = ""
        Public Property Comments As String = ""
        Public Property Genre As String = ""
        Public Property Year As Short?
        Public Property TrackNum As Short?
        Public Property TrackCount As Short?
        Public Property IsCover As Boolean
        Public Property IsRemix As Boolean
        Public ReadOnly Property Frames As New ID3FrameCollection

        Public Sub Clear()
            Title = ""
            Artist = ""
            Album = ""
            Comments = ""
            Genre = ""
            Year = Nothing
            TrackNum = Nothing
            TrackCount = Nothing
            IsCover = False
            IsRemix = False
            Frames.Clear()
        End Sub

        Friend Sub Load(ByVal tag As TagLib.Id3v2.Tag, ByVal found As ID3ExceptionCollection)
            If tag.Version <> 3 Then
                found.Add(New ID3MetaDataException("The ID3v2 tag is version 2." & tag.Version & "; it is saved as version 2.3.", ID3ExceptionLevels.Exceptions))
            End If
            Title = GetText(tag, "TIT2")
            Artist = GetText(tag, "TPE1")
            Album = GetText(tag, "TALB")
            Dim comment As TagLib.Id3v2.CommentsFrame = TagLib.Id3v2.CommentsFrame.Get(tag, "", Nothing, False)
            Comments = If(comment Is Nothing, "", comment.Text)
            ' TCON holds the genre with the refinements (RX) for a remix and (CR) for a cover.
            For Each name As String In tag.Genres
                If name = "RX" Then
                    IsRemix = True
                ElseIf name = "CR" Then
                    IsCover = True
                ElseIf Genre = "" Then
                    Genre = name
                End If
            Next
            If tag.Year > 0 Then
                If tag.Year > 9999 Or tag.Year < 1000 Then
                    found.Add(ID3MetaDataException.FieldWarning("Year", 2, "The year '" & tag.Year & "' is not four digits."))
                Else
                    Year = CShort(tag.Year)
                End If
            End If
            If tag.Track > 0 Then TrackNum = CShort(Math.Min(tag.Track, 32767UI))
            If tag.TrackCount > 0 Then TrackCount = CShort(Math.Min(tag.TrackCount, 32767UI))
            If TrackNum > TrackCount Then
                found.Add(ID3MetaDataException.FieldWarning("Track Number", 2, "The track number " & TrackNum & " is above the track count " & TrackCount & "."))
            End If
            For Each frame As TagLib.Id3v2.Frame In tag.GetFrames()
                Try
                    Dim item As ID3Frame = ID3Frame.FromTagLib(frame)
                    If item IsNot Nothing Then Frames.Add(item)
                Catch ex As Exception
                    found.Add(New ID3MetaDataException("The " & frame.FrameId.ToString() & " frame can't be read: " & ex.Message, ID3ExceptionLevels.Exceptions))
                End Try
            Next
        End Sub

        Friend Sub Save(ByVal tag As TagLib.Id3v2.Tag, ByVal problems As ID3ExceptionCollection)
            tag.Version = 3
            For Each id As String In PropertyFrameIds
                tag.RemoveFrames(id)
            Next
            ID3Frame.RemoveKnownFrames(tag)
            SetText(tag, "TIT2", Title)
            SetText(tag, "TPE1", Artist)
            SetText(tag, "TALB", Album)
            ' The comment goes in the comment frame without a description that it was read from, in that
            ' frame's language; comment frames with a description of their own stay as they are.
            Dim comment As TagLib.Id3v2.CommentsFrame = If(TagLib.Id3v2.CommentsFrame.Get(tag, "", Nothing, False), TagLib.Id3v2.CommentsFrame.Get(tag, "", "eng", True))
            comment.Text = Comments
            comment.TextEncoding = TagLib.Id3v2.Tag.DefaultEncoding
            If Comments = "" Then tag.RemoveFrame(comment)
            SetText(tag, "TCON", If(IsRemix, "(RX)", "") & If(IsCover, "(CR)", "") & Genre)
            tag.Year = If(Year.HasValue, CUInt(Year.Value), 0UI)
            If TrackNum.HasValue Then SetText(tag, "TRCK", TrackNum & If(TrackCount.HasValue, "/" & TrackCount, ""))
            For Each frame As ID3Frame In Frames
                Try
                    tag.AddFrame(frame.ToTagLib())
                Catch ex As Exception
                    problems.Add(ex)
                End Try
            Next
        End Sub

        Private Shared Function GetText(ByVal tag As TagLib.Id3v2.Tag, ByVal id As String) As String
            Dim frame As TagLib.Id3v2.TextInformationFrame = TagLib.Id3v2.TextInformationFrame.Get(tag, id, False)
            ' TagLibSharp splits ID3v2.3 text at "/"; joining gives back the text as stored.
            Return If(frame Is Nothing, "", String.Join("/", frame.Text))
        End Function

        Private Shared Sub SetText(ByVal tag As TagLib.Id3v2.Tag, ByVal id As String, ByVal value As String)
            If value <> "" Then TagLib.Id3v2.TextInformationFrame.Get(tag, id, True).Text = New String() {value}
        End Sub
    End Class

End Namespace
