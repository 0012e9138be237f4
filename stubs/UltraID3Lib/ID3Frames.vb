' Stand-in for the tag library HundredMilesSoftware.UltraID3Lib: the ID3v2.3 frames that ID3 Lab
' reads and writes, each stored in the file as its own ID3v2.3 frame through TagLibSharp.
Imports TagLib
Imports TagLib.Id3v2

Namespace HundredMilesSoftware.UltraID3Lib

    Public Enum FrameTypes
        Band
        BeatsPerMinute
        Composers
        Conductor
        ContentGroupDescription
        CopyrightInformationWebAddress
        CopyrightMessage
        InternationalStandardRecordingCode
        InternetRadioStationName
        InternetRadioStationOwner
        InterpretedBy
        Languages
        Lyricist
        OfficialArtistWebAddress
        OfficialAudioFileWebAddress
        OfficialAudioSourceWebAddress
        OfficialInternetRadioStationWebAddress
        OriginalAlbum
        OriginalArtist
        OriginalLyricist
        OriginalYear
        PartOfSet
        Picture
        Publisher
        PublisherWebAddress
        RecordingDates
        Subtitle
        TermsOfUse
        UnsynchedLyrics
        UserDefinedText
        UserDefinedWebAddress
    End Enum

    Public Enum MultipleInstanceFrameTypes
        Picture = FrameTypes.Picture
    End Enum

    ''' <summary>ID3v2 picture types; pictures read from a file keep the type they have.</summary>
    Public Enum PictureTypes
        ''' <summary>
        ''' ID3v2 defines picture types 0 to 20, but this stub names only Other. A type read from a
        ''' file, say 3, is kept through the cast as an unnamed value and written back unchanged.
        ''' </summary>
        Other = 0
    End Enum

    ''' <summary>ID3v2 text encodings; 1 is UTF-16 with a byte order mark.</summary>
    Public Enum TextEncodingTypes
        ''' <summary>
        ''' ID3v2.3 also defines encoding 0, ISO-8859-1, which this stub doesn't name. A picture
        ''' read with encoding 0 keeps that value, and ToTagLib hands it to TagLibSharp as
        ''' StringType 0, Latin-1.
        ''' </summary>
        Unicode = 1
    End Enum

    Public MustInherit Class ID3Frame
        ' The ID3v2.3 frame id of each frame type.
        Friend Shared ReadOnly FrameIds As New Dictionary(Of FrameTypes, String) From {
            {FrameTypes.Band, "TPE2"}, {FrameTypes.BeatsPerMinute, "TBPM"}, {FrameTypes.Composers, "TCOM"},
            {FrameTypes.Conductor, "TPE3"}, {FrameTypes.ContentGroupDescription, "TIT1"},
            {FrameTypes.CopyrightInformationWebAddress, "WCOP"}, {FrameTypes.CopyrightMessage, "TCOP"},
            {FrameTypes.InternationalStandardRecordingCode, "TSRC"}, {FrameTypes.InternetRadioStationName, "TRSN"},
            {FrameTypes.InternetRadioStationOwner, "TRSO"}, {FrameTypes.InterpretedBy, "TPE4"},
            {FrameTypes.Languages, "TLAN"}, {FrameTypes.Lyricist, "TEXT"}, {FrameTypes.OfficialArtistWebAddress, "WOAR"},
            {FrameTypes.OfficialAudioFileWebAddress, "WOAF"}, {FrameTypes.OfficialAudioSourceWebAddress, "WOAS"},
            {FrameTypes.OfficialInternetRadioStationWebAddress, "WORS"}, {FrameTypes.OriginalAlbum, "TOAL"},
            {FrameTypes.OriginalArtist, "TOPE"}, {FrameTypes.OriginalLyricist, "TOLY"}, {FrameTypes.OriginalYear, "TORY"},
            {FrameTypes.PartOfSet, "TPOS"}, {FrameTypes.Picture, "APIC"}, {FrameTypes.Publisher, "TPUB"},
            {FrameTypes.PublisherWebAddress, "WPUB"}, {FrameTypes.RecordingDates, "TRDA"}, {FrameTypes.Subtitle, "TIT3"},
            {FrameTypes.TermsOfUse, "USER"}, {FrameTypes.UnsynchedLyrics, "USLT"}, {FrameTypes.UserDefinedText, "TXXX"},
            {FrameTypes.UserDefinedWebAddress, "WXXX"}}

        Private ReadOnly mFrameType As FrameTypes

        Protected Sub New(ByVal frametype As FrameTypes)
            mFrameType = frametype
        End Sub

        Public ReadOnly Property FrameType() As FrameTypes
            Get
                Return mFrameType
            End Get
        End Property

        Friend MustOverride Function ToTagLib() As Frame

        ''' <summary>
        ''' The frame of this library for a frame of the file, or Nothing for a frame it doesn't
        ''' handle. Only the user defined text and web address without a description are handled.
        ''' </summary>
        Friend Shared Function FromTagLib(ByVal frame As Frame) As ID3Frame
            Dim text As String = ""
            If TypeOf frame Is TextInformationFrame Then text = String.Join("/", CType(frame, TextInformationFrame).Text)
            If TypeOf frame Is UrlLinkFrame Then text = String.Join("/", CType(frame, UrlLinkFrame).Text)
            Select Case frame.FrameId.ToString()
                Case "TPE2" : Return New ID3BandFrame(text)
                Case "TBPM" : Return New ID3BeatsPerMinuteFrame(Long.Parse(text))
                Case "TCOM"
                    Dim composers As New ID3ComposersFrame
                    composers.Composers.AddRange(CType(frame, TextInformationFrame).Text)
                    Return composers
                Case "TPE3" : Return New ID3ConductorFrame(text)
                Case "TIT1" : Return New ID3ContentGroupDescriptionFrame(text)
                Case "WCOP" : Return New ID3CopyrightInformationWebAddressFrame(text)
                Case "TCOP" : Return New ID3CopyrightMessageFrame(text)
                Case "TSRC" : Return New ID3InternationalStandardRecordingCodeFrame(text)
                Case "TRSN" : Return New ID3InternetRadioStationNameFrame(text)
                Case "TRSO" : Return New ID3InternetRadioStationOwnerFrame(text)
                Case "TPE4" : Return New ID3InterpretedByFrame(text)
                Case "TLAN" : Return New ID3LanguagesFrame(text)
                Case "TEXT" : Return New ID3LyricistFrame(text)
                Case "WOAR" : Return New ID3OfficialArtistWebAddressFrame(text)
                Case "WOAF" : Return New ID3OfficialAudioFileWebAddressFrame(text)
                Case "WOAS" : Return New ID3OfficialAudioSourceWebAddressFrame(text)
                Case "WORS" : Return New ID3OfficialInternetRadioStationWebAddressFrame(text)
                Case "TOAL" : Return New ID3OriginalAlbumFrame(text)
                Case "TOPE" : Return New ID3OriginalArtistFrame(text)
                Case "TOLY" : Return New ID3OriginalLyricistFrame(text)
                Case "TORY", "TDOR" : Return New ID3OriginalYearFrame(text) ' TagLibSharp reads TORY as TDOR
                Case "TPOS"
                    ' "2/3" is part 2 of a set of 3; the count may be left out.
                    Dim parts() As String = text.Split("/"c)
                    Return New ID3PartOfSetFrame(Byte.Parse(parts(0)), If(parts.Length > 1, Byte.Parse(parts(1)), New Byte?))
                Case "APIC" : Return New ID3PictureFrame(CType(frame, AttachmentFrame))
                Case "TPUB" : Return New ID3PublisherFrame(text)
                Case "WPUB" : Return New ID3PublisherWebAddressFrame(text)
                Case "TRDA" : Return New ID3RecordingDatesFrame(text)
                Case "TIT3" : Return New ID3SubtitleFrame(text)
                Case "USER" : Return New ID3TermsOfUseFrame(CType(frame, TermsOfUseFrame).Text)
                Case "USLT" : Return New ID3UnsynchedLyricsFrame(CType(frame, UnsynchronisedLyricsFrame).Text)
                Case "TXXX"
                    If CType(frame, UserTextInformationFrame).Description <> "" Then Return Nothing
                    Return New ID3UserDefinedTextFrame(text)
                Case "WXXX" : Return ID3UserDefinedWebAddressFrame.FromData(CType(frame, UnknownFrame).Data)
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' Removes from the tag every frame that FromTagLib reads, so that the tag's frames can be
        ''' written again from a frame collection.
        ''' </summary>
        Friend Shared Sub RemoveKnownFrames(ByVal tag As TagLib.Id3v2.Tag)
            For Each frame As Frame In New List(Of Frame)(tag.GetFrames())
                Dim known As Boolean
                Try
                    known = FromTagLib(frame) IsNot Nothing
                Catch ex As Exception
                    ' A frame of a known type that can't be read is replaced too.
                    known = FrameIds.ContainsValue(frame.FrameId.ToString())
                End Try
                If known Then tag.RemoveFrame(frame)
            Next
        End Sub
    End Class

    ''' <summary>A frame that holds one text, stored as an ID3v2.3 text information frame.</summary>
    Public MustInherit Class ID3TextFrame
        Inherits ID3Frame
        Protected ReadOnly Text As String

        Protected Sub New(ByVal frametype As FrameTypes, ByVal text As String)
            MyBase.New(frametype)
            Me.Text = text
        End Sub

        Friend Overrides Function ToTagLib() As Frame
            Dim frame As New TextInformationFrame(ByteVector.FromString(FrameIds(FrameType), StringType.Latin1))
            frame.Text = New String() {Text}
            Return frame
        End Function
    End Class

    ''' <summary>A frame that holds one web address, stored as an ID3v2.3 URL link frame.</summary>
    Public MustInherit Class ID3WebAddressFrame
        Inherits ID3Frame
        Private ReadOnly mWebAddress As String

        Protected Sub New(ByVal frametype As FrameTypes, ByVal webaddress As String)
            MyBase.New(frametype)
            mWebAddress = webaddress
        End Sub

        Public ReadOnly Property WebAddress() As String
            Get
                Return mWebAddress
            End Get
        End Property

        Friend Overrides Function ToTagLib() As Frame
            Dim frame As New UrlLinkFrame(ByteVector.FromString(FrameIds(FrameType), StringType.Latin1))
            frame.Text = New String() {WebAddress}
            Return frame
        End Function
    End Class

    Public Class ID3BandFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal band As String)
            MyBase.New(FrameTypes.Band, band)
        End Sub

        Public ReadOnly Property Band() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3ConductorFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal conductor As String)
            MyBase.New(FrameTypes.Conductor, conductor)
        End Sub

        Public ReadOnly Property Conductor() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3ContentGroupDescriptionFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal contentgroupdescription As String)
            MyBase.New(FrameTypes.ContentGroupDescription, contentgroupdescription)
        End Sub

        Public ReadOnly Property ContentGroupDescription() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3CopyrightMessageFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal copyrightmessage As String)
            MyBase.New(FrameTypes.CopyrightMessage, copyrightmessage)
        End Sub

        Public ReadOnly Property CopyrightMessage() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3InternationalStandardRecordingCodeFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal internationalstandardrecordingcode As String)
            MyBase.New(FrameTypes.InternationalStandardRecordingCode, internationalstandardrecordingcode)
        End Sub

        Public ReadOnly Property InternationalStandardRecordingCode() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3InternetRadioStationNameFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal internetradiostationname As String)
            MyBase.New(FrameTypes.InternetRadioStationName, internetradiostationname)
        End Sub

        Public ReadOnly Property InternetRadioStationName() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3InternetRadioStationOwnerFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal internetradiostationowner As String)
            MyBase.New(FrameTypes.InternetRadioStationOwner, internetradiostationowner)
        End Sub

        Public ReadOnly Property InternetRadioStationOwner() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3InterpretedByFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal interpretedby As String)
            MyBase.New(FrameTypes.InterpretedBy, interpretedby)
        End Sub

        Public ReadOnly Property InterpretedBy() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3LanguagesFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal languages As String)
            MyBase.New(FrameTypes.Languages, languages)
        End Sub

        Public ReadOnly Property Languages() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3LyricistFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal lyricist As String)
            MyBase.New(FrameTypes.Lyricist, lyricist)
        End Sub

        Public ReadOnly Property Lyricist() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3OriginalAlbumFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal originalalbum As String)
            MyBase.New(FrameTypes.OriginalAlbum, originalalbum)
        End Sub

        Public ReadOnly Property OriginalAlbum() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3OriginalArtistFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal originalartist As String)
            MyBase.New(FrameTypes.OriginalArtist, originalartist)
        End Sub

        Public ReadOnly Property OriginalArtist() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3OriginalLyricistFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal originallyricist As String)
            MyBase.New(FrameTypes.OriginalLyricist, originallyricist)
        End Sub

        Public ReadOnly Property OriginalLyricist() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3OriginalYearFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal originalyear As String)
            MyBase.New(FrameTypes.OriginalYear, originalyear)
        End Sub

        Public ReadOnly Property OriginalYear() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3PublisherFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal publisher As String)
            MyBase.New(FrameTypes.Publisher, publisher)
        End Sub

        Public ReadOnly Property Publisher() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3RecordingDatesFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal recordingdates As String)
            MyBase.New(FrameTypes.RecordingDates, recordingdates)
        End Sub

        Public ReadOnly Property RecordingDates() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3SubtitleFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal subtitle As String)
            MyBase.New(FrameTypes.Subtitle, subtitle)
        End Sub

        Public ReadOnly Property Subtitle() As String
            Get
                Return Text
            End Get
        End Property
    End Class

    Public Class ID3TermsOfUseFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal termsofuse As String)
            MyBase.New(FrameTypes.TermsOfUse, termsofuse)
        End Sub

        Public ReadOnly Property TermsOfUse() As String
            Get
                Return Text
            End Get
        End Property
        Friend Overrides Function ToTagLib() As Frame
            ' An ID3v2.3 USER frame carries a three-letter language besides its text. This stub
            ' reads back only the text and writes every such frame as English ("eng").
            Dim frame As New TermsOfUseFrame("eng")
            frame.Text = Text
            Return frame
        End Function
    End Class

    Public Class ID3UnsynchedLyricsFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal unsynchedlyrics As String)
            MyBase.New(FrameTypes.UnsynchedLyrics, unsynchedlyrics)
        End Sub

        Public ReadOnly Property UnsynchedLyrics() As String
            Get
                Return Text
            End Get
        End Property
        Friend Overrides Function ToTagLib() As Frame
            ' An ID3v2.3 USLT frame carries a language and a content descriptor besides the
            ' lyrics. This stub reads back only the lyrics and always writes "eng" with an empty
            ' descriptor.
            Dim frame As New UnsynchronisedLyricsFrame("", "eng")
            frame.Text = Text
            Return frame
        End Function
    End Class

    Public Class ID3UserDefinedTextFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal userdefinedtext As String)
            MyBase.New(FrameTypes.UserDefinedText, userdefinedtext)
        End Sub

        Public ReadOnly Property UserDefinedText() As String
            Get
                Return Text
            End Get
        End Property
        Friend Overrides Function ToTagLib() As Frame
            Dim frame As New UserTextInformationFrame("")
            frame.Text = New String() {Text}
            Return frame
        End Function
    End Class

    Public Class ID3CopyrightInformationWebAddressFrame
        Inherits ID3WebAddressFrame

        Public Sub New(ByVal webaddress As String)
            MyBase.New(FrameTypes.CopyrightInformationWebAddress, webaddress)
        End Sub
    End Class

    Public Class ID3OfficialArtistWebAddressFrame
        Inherits ID3WebAddressFrame

        Public Sub New(ByVal webaddress As String)
            MyBase.New(FrameTypes.OfficialArtistWebAddress, webaddress)
        End Sub
    End Class

    Public Class ID3OfficialAudioFileWebAddressFrame
        Inherits ID3WebAddressFrame

        Public Sub New(ByVal webaddress As String)
            MyBase.New(FrameTypes.OfficialAudioFileWebAddress, webaddress)
        End Sub
    End Class

    Public Class ID3OfficialAudioSourceWebAddressFrame
        Inherits ID3WebAddressFrame

        Public Sub New(ByVal webaddress As String)
            MyBase.New(FrameTypes.OfficialAudioSourceWebAddress, webaddress)
        End Sub
    End Class

    Public Class ID3OfficialInternetRadioStationWebAddressFrame
        Inherits ID3WebAddressFrame

        Public Sub New(ByVal webaddress As String)
            MyBase.New(FrameTypes.OfficialInternetRadioStationWebAddress, webaddress)
        End Sub
    End Class

    Public Class ID3PublisherWebAddressFrame
        Inherits ID3WebAddressFrame

        Public Sub New(ByVal webaddress As String)
            MyBase.New(FrameTypes.PublisherWebAddress, webaddress)
        End Sub
    End Class

    ''' <summary>
    ''' WXXX: a description and a web address. TagLibSharp hands it on as raw data (see Create).
    ''' </summary>
    Public Class ID3UserDefinedWebAddressFrame
        Inherits ID3WebAddressFrame
        Private ReadOnly mDescription As String

        Public Sub New(ByVal webaddress As String, ByVal description As String)
            MyBase.New(FrameTypes.UserDefinedWebAddress, webaddress)
            mDescription = description
        End Sub

        ''' <summary>
        ''' Reads the fields: an encoding byte, the description ending in a zero (two zeros in
        ''' UTF-16) and the web address in Latin-1.
        ''' </summary>
        Friend Shared Function FromData(ByVal data As ByteVector) As ID3UserDefinedWebAddressFrame
            Dim unicode As Boolean = data(0) = 1 Or data(0) = 2
            Dim terminator As ByteVector = If(unicode, New ByteVector(0, 0), New ByteVector(CByte(0)))
            Dim endofdescription As Integer = data.Find(terminator, 1, terminator.Count)
            If endofdescription < 0 Then Throw New FormatException("The WXXX frame has no end of its description.")
            Dim description As String = data.Mid(1, endofdescription - 1).ToString(If(unicode, StringType.UTF16, StringType.Latin1))
            If description <> "" Then Return Nothing
            Return New ID3UserDefinedWebAddressFrame(data.Mid(endofdescription + terminator.Count).ToString(StringType.Latin1).TrimEnd(ChrW(0)), description)
        End Function

        Friend Overrides Function ToTagLib() As Frame
            Dim data As New ByteVector(CByte(0))
            data.Add(ByteVector.FromString(mDescription, StringType.Latin1))
            data.Add(CByte(0))
            data.Add(ByteVector.FromString(WebAddress, StringType.Latin1))
            Return New UnknownFrame("WXXX", data)
        End Function

        ''' <summary>Frame creator for TagLibSharp: keeps a WXXX frame's fields as raw data.</summary>
        Friend Shared Function Create(ByVal data As ByteVector, ByVal offset As Integer, ByVal header As FrameHeader, ByVal version As Byte) As Frame
            If header.FrameId.ToString() <> "WXXX" Then Return Nothing
            Return New UnknownFrame(data.Mid(offset, CInt(FrameHeader.Size(version) + header.FrameSize)), version)
        End Function
    End Class

    Public Class ID3BeatsPerMinuteFrame
        Inherits ID3TextFrame

        Public Sub New(ByVal beatsperminute As Long?)
            MyBase.New(FrameTypes.BeatsPerMinute, beatsperminute.ToString())
        End Sub

        Public ReadOnly Property BeatsPerMinute() As Long?
            Get
                Return Long.Parse(Text)
            End Get
        End Property
    End Class

    ''' <summary>TCOM: the composers, stored apart by "/".</summary>
    Public Class ID3ComposersFrame
        Inherits ID3Frame
        Private ReadOnly mComposers As New List(Of String)

        Public Sub New()
            MyBase.New(FrameTypes.Composers)
        End Sub

        Public ReadOnly Property Composers() As List(Of String)
            Get
                Return mComposers
            End Get
        End Property

        Friend Overrides Function ToTagLib() As Frame
            Dim frame As New TextInformationFrame(ByteVector.FromString("TCOM", StringType.Latin1))
            frame.Text = mComposers.ToArray()
            Return frame
        End Function
    End Class

    ''' <summary>TPOS: "2/3" is part 2 of a set of 3.</summary>
    Public Class ID3PartOfSetFrame
        Inherits ID3TextFrame
        Private ReadOnly mPartNum As Byte?
        Private ReadOnly mPartCount As Byte?

        Public Sub New(ByVal partnum As Byte?, ByVal partcount As Byte?)
            MyBase.New(FrameTypes.PartOfSet, partnum & If(partcount.HasValue, "/" & partcount, ""))
            mPartNum = partnum
            mPartCount = partcount
        End Sub

        Public ReadOnly Property PartNum() As Byte?
            Get
                Return mPartNum
            End Get
        End Property

        Public ReadOnly Property PartCount() As Byte?
            Get
                Return mPartCount
            End Get
        End Property
    End Class

    ''' <summary>APIC: a picture with its type and description.</summary>
    Public Class ID3PictureFrame
        Inherits ID3Frame
        Private ReadOnly mPicture As Drawing.Image
        Private ReadOnly mPictureType As PictureTypes
        Private ReadOnly mEncoding As TextEncodingTypes
        ' A picture read from the file is written back as the bytes it had.
        Private ReadOnly mData As ByteVector
        Private ReadOnly mMimeType As String

        Public Property Description As String

        Public Sub New(ByVal picture As Drawing.Bitmap, ByVal picturetype As PictureTypes, ByVal description As String, ByVal encoding As TextEncodingTypes)
            MyBase.New(FrameTypes.Picture)
            mPicture = picture
            mPictureType = picturetype
            Me.Description = description
            mEncoding = encoding
        End Sub

        Friend Sub New(ByVal frame As AttachmentFrame)
            Me.New(New Drawing.Bitmap(New IO.MemoryStream(frame.Data.Data)), CType(frame.Type, PictureTypes), frame.Description, CType(frame.TextEncoding, TextEncodingTypes))
            mData = frame.Data
            mMimeType = frame.MimeType
        End Sub

        Public ReadOnly Property Picture() As Drawing.Image
            Get
                Return mPicture
            End Get
        End Property

        Friend Overrides Function ToTagLib() As Frame
            Dim frame As New AttachmentFrame()
            frame.Type = CType(mPictureType, PictureType)
            frame.Description = Description
            frame.TextEncoding = CType(mEncoding, StringType)
            If mData Is Nothing Then
                Using stream As New IO.MemoryStream()
                    mPicture.Save(stream, Drawing.Imaging.ImageFormat.Png)
                    frame.Data = New ByteVector(stream.ToArray())
                End Using
                frame.MimeType = "image/png"
            Else
                frame.Data = mData
                frame.MimeType = mMimeType
            End If
            Return frame
        End Function
    End Class

    ''' <summary>The frames of a tag, in the order they are read or added.</summary>
    Public Class ID3FrameCollection
        Inherits ObjectModel.Collection(Of ID3Frame)

        Public Overloads Sub Remove(ByVal frametype As FrameTypes)
            For i As Integer = Count - 1 To 0 Step -1
                If Item(i).FrameType = frametype Then RemoveAt(i)
            Next
        End Sub

        Public Function GetFrames(ByVal frametype As MultipleInstanceFrameTypes) As ID3FrameCollection
            Dim frames As New ID3FrameCollection
            For Each frame As ID3Frame In Me
                If frame.FrameType = CType(frametype, FrameTypes) Then frames.Add(frame)
            Next
            Return frames
        End Function

        Public Sub ReplaceFrames(ByVal frames As ID3FrameCollection, ByVal frametype As FrameTypes)
            Remove(frametype)
            For Each frame As ID3Frame In frames
                Add(frame)
            Next
        End Sub
    End Class

End Namespace
