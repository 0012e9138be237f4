' Stand-in for the tag library HundredMilesSoftware.UltraID3Lib: the genre list, the MPEG audio
' details of a file and the library's exceptions.
Imports TagLib
Imports TagLib.Mpeg

Namespace HundredMilesSoftware.UltraID3Lib

    Public Class GenreInfo
        Private ReadOnly mName As String
        Private ReadOnly mNumber As Byte

        Friend Sub New(ByVal name As String, ByVal number As Byte)
            mName = name
            mNumber = number
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property Number() As Byte
            Get
                Return mNumber
            End Get
        End Property
    End Class

    ''' <summary>The ID3v1 genre list, in the order of the genre numbers.</summary>
    Public Class GenreInfoCollection
        Inherits List(Of GenreInfo)

        Friend Sub New()
            For i As Integer = 0 To Genres.Audio.Length - 1
                Add(New GenreInfo(Genres.Audio(i), CByte(i)))
            Next
        End Sub

        ''' <summary>The number of a genre name, or 255 (no genre) for a name not in the list.</summary>
        Public Shared Function IndexOfName(ByVal name As String) As Byte
            Return Genres.AudioToIndex(name)
        End Function
    End Class

    ''' <summary>
    ''' The header of the first MPEG audio frame, and the Xing or VBRI header that a variable-bitrate
    ''' file keeps in that frame.
    ''' </summary>
    Public Class MPEGFrameInfo
        ' Kilobits per second by the header's bitrate index: MPEG-1 layers I, II and III, then MPEG-2
        ' and 2.5 layer I, and their layers II and III.
        Private Shared ReadOnly Bitrates As Integer(,) = {
            {0, 32, 64, 96, 128, 160, 192, 224, 256, 288, 320, 352, 384, 416, 448},
            {0, 32, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320, 384},
            {0, 32, 40, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320},
            {0, 32, 48, 56, 64, 80, 96, 112, 128, 144, 160, 176, 192, 224, 256},
            {0, 8, 16, 24, 32, 40, 48, 56, 64, 80, 96, 112, 128, 144, 160}}

        Public ReadOnly Property Bitrate As Integer
        Public ReadOnly Property Frequency As Integer
        Public ReadOnly Property Duration As TimeSpan
        Public ReadOnly Property Level As Version
        Public ReadOnly Property Layer As Integer
        Public ReadOnly Property Mode As ChannelMode
        Public ReadOnly Property CopyrightFlag As Boolean
        Public ReadOnly Property OriginalFlag As Boolean
        Public ReadOnly Property PrivateFlag As Boolean
        Public ReadOnly Property ProtectionFlag As Boolean
        Public ReadOnly Property VBRInfo As New VBRInfo

        Friend Sub New(ByVal file As TagLib.File)
            Dim header As AudioHeader
            If Not AudioHeader.Find(header, file, file.InvariantStartPosition) Then
                Throw New ID3MetaDataException("No MPEG audio frame was found.", ID3ExceptionLevels.Exceptions)
            End If
            Frequency = header.AudioSampleRate
            Duration = file.Properties.Duration
            Level = header.Version
            Layer = header.AudioLayer
            Mode = header.ChannelMode
            CopyrightFlag = header.IsCopyrighted
            OriginalFlag = header.IsOriginal
            ProtectionFlag = header.IsProtected

            ' TagLibSharp gives neither the private bit nor the VBR quality and table of contents, and
            ' gives the average bitrate of a VBR file, so these are read from the frame's own bytes.
            Dim position As Long = file.Find(New ByteVector(CByte(255)), file.InvariantStartPosition)
            Do While position >= 0
                file.Seek(position)
                Dim frame As ByteVector = file.ReadBlock(200)
                If frame.Count > 3 AndAlso (frame(1) And &HE0) = &HE0 Then
                    PrivateFlag = (frame(2) And 1) = 1
                    Bitrate = Bitrates(If(Level = Version.Version1, Layer - 1, If(Layer = 1, 3, 4)), frame(2) >> 4)
                    Dim samples As Integer = If(Layer = 1, 384, If(Layer = 2 Or Level = Version.Version1, 1152, 576))
                    If header.XingHeader.Present Then
                        ' A constant-bitrate file may have the same header named Info.
                        Dim start As Integer = If(frame.Find("Xing") >= 0, frame.Find("Xing"), frame.Find("Info"))
                        VBRInfo = New VBRInfo(frame, start, header.XingHeader.TotalFrames, header.XingHeader.TotalSize, samples, Frequency)
                    ElseIf header.VBRIHeader.Present Then
                        VBRInfo = New VBRInfo(frame, header.VBRIHeader.TotalFrames, header.VBRIHeader.TotalSize, samples, Frequency)
                    End If
                    Exit Do
                End If
                position = file.Find(New ByteVector(CByte(255)), position + 1)
            Loop
        End Sub
    End Class

    Public Class VBRInfo
        Public ReadOnly Property FoundFlag As Boolean
        Public ReadOnly Property Duration As TimeSpan?
        Public ReadOnly Property FrameCount As Integer?
        Public ReadOnly Property Size As Integer?
        Public ReadOnly Property QualityRating As Integer?
        Public ReadOnly Property TableOfContentsExists As Boolean

        Friend Sub New()
        End Sub

        ''' <summary>
        ''' Xing (or Info) header at start: its flags say which of frames, bytes, the 100-byte table
        ''' of contents and the quality follow, in that order.
        ''' </summary>
        Friend Sub New(ByVal frame As ByteVector, ByVal start As Integer, ByVal frames As UInteger, ByVal bytes As UInteger, ByVal samples As Integer, ByVal frequency As Integer)
            If start < 0 Then Exit Sub
            FoundFlag = True
            Dim flags As UInteger = frame.Mid(start + 4, 4).ToUInt()
            Dim position As Integer = start + 8
            If (flags And 1UI) <> 0 Then
                FrameCount = CInt(frames)
                Duration = TimeSpan.FromSeconds(frames * samples / frequency)
                position += 4
            End If
            If (flags And 2UI) <> 0 Then
                Size = CInt(bytes)
                position += 4
            End If
            TableOfContentsExists = (flags And 4UI) <> 0
            If TableOfContentsExists Then position += 100
            If (flags And 8UI) <> 0 Then QualityRating = CInt(frame.Mid(position, 4).ToUInt())
        End Sub

        ''' <summary>VBRI header, 32 bytes after the frame header: version, delay, quality, bytes, frames, table entries.</summary>
        Friend Sub New(ByVal frame As ByteVector, ByVal frames As UInteger, ByVal bytes As UInteger, ByVal samples As Integer, ByVal frequency As Integer)
            FoundFlag = True
            FrameCount = CInt(frames)
            Size = CInt(bytes)
            Duration = TimeSpan.FromSeconds(frames * samples / frequency)
            QualityRating = frame.Mid(44, 2).ToUShort()
            TableOfContentsExists = frame.Mid(54, 2).ToUShort() > 0
        End Sub
    End Class

    Public Enum ID3ExceptionLevels
        Exceptions
        Warnings
    End Enum

    ''' <summary>What Read finds wrong in a tag, as an exception or a warning.</summary>
    Public Class ID3MetaDataException
        Inherits Exception
        Friend ReadOnly Level As ID3ExceptionLevels

        Friend Sub New(ByVal message As String, ByVal level As ID3ExceptionLevels)
            MyBase.New(message)
            Me.Level = level
            Source = "UltraID3Lib"
        End Sub

        ''' <summary>A warning about one field, in the form "Exception with 'Year' in ID3 v1 Tag: ...".</summary>
        Friend Shared Function FieldWarning(ByVal field As String, ByVal version As Integer, ByVal message As String) As ID3MetaDataException
            Return New ID3MetaDataException("Exception with '" & field & "' in ID3 v" & version & " Tag: " & message, ID3ExceptionLevels.Warnings)
        End Function
    End Class

    Public Class ID3ExceptionCollection
        Inherits ObjectModel.Collection(Of Exception)
    End Class

    ''' <summary>Several errors of one operation, reported together.</summary>
    Public Class MultiExceptionException
        Inherits Exception
        Private ReadOnly mExceptions As ID3ExceptionCollection

        Friend Sub New(ByVal exceptions As ID3ExceptionCollection)
            MyBase.New(exceptions.Count & " errors while writing the tags: " & exceptions(0).Message)
            mExceptions = exceptions
        End Sub

        Public ReadOnly Property Exceptions() As ID3ExceptionCollection
            Get
                Return mExceptions
            End Get
        End Property
    End Class

End Namespace
