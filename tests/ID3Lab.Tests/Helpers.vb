' What the tests share: small MP3 files, MainForm opened as the program opens it, and an answerer
' for the modal dialogs that the form shows.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Helpers

    ''' <summary>A silent MP3: MPEG-1 layer III frames of 417 bytes, 128 kbit/s at 44.1 kHz.</summary>
    Function MakeMp3(ByVal path As String, Optional ByVal frames As Integer = 40) As String
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        Dim frame(416) As Byte
        frame(0) = &HFF : frame(1) = &HFB : frame(2) = &H90 : frame(3) = &H64
        Using stream As FileStream = File.Create(path)
            For i As Integer = 1 To frames
                stream.Write(frame, 0, frame.Length)
            Next
        End Using
        Return path
    End Function

    Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "id3lab-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Sets tags in the file with TagLibSharp, as another tagger would.</summary>
    Sub SetTags(ByVal path As String, ByVal edit As Action(Of TagLib.Id3v1.Tag, TagLib.Id3v2.Tag))
        Using file As TagLib.File = TagLib.File.Create(path)
            Dim v2 As TagLib.Id3v2.Tag = CType(file.GetTag(TagLib.TagTypes.Id3v2, True), TagLib.Id3v2.Tag)
            v2.Version = 3
            edit(CType(file.GetTag(TagLib.TagTypes.Id3v1, True), TagLib.Id3v1.Tag), v2)
            file.Save()
        End Using
    End Sub

    ''' <summary>The file as TagLibSharp reads it, to check what was saved.</summary>
    Function ReadTags(ByVal path As String) As TagLib.File
        Dim file As TagLib.File = TagLib.File.Create(path)
        file.Dispose()
        Return file
    End Function

    ''' <summary>MainForm as the program builds it, shown so that MainForm_Load runs.</summary>
    Function OpenMainForm() As ID3_Lab.MainForm
        Dim form As New ID3_Lab.MainForm
        form.Show()
        Application.DoEvents()
        ' Mono's file dialog hangs in a remembered folder that is gone, so the dialogs start in an existing one.
        form.OpenFileDialog.InitialDirectory = Path.GetTempPath()
        form.SelectPictureDialog.InitialDirectory = Path.GetTempPath()
        Return form
    End Function

    ''' <summary>Add File with the open dialog answered: the file is listed and selected.</summary>
    Sub AddFile(ByVal form As ID3_Lab.MainForm, ByVal path As String)
        Using answerer As New DialogAnswerer(DialogAnswerer.OpenFile(path))
            form.addfile.PerformClick()
        End Using
    End Sub

    ''' <summary>Raises the control's Leave event, as moving the focus away does.</summary>
    Sub Leave(ByVal box As Control)
        Raise(box, "OnLeave", EventArgs.Empty)
    End Sub

    ''' <summary>Raises an event of the control through its On... method, as the user's action does.</summary>
    Sub Raise(ByVal control As Control, ByVal method As String, ByVal e As EventArgs)
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {e})
    End Sub

End Module

''' <summary>
''' Answers the dialogs that open while it lives, one answer each in turn, from a timer on the
''' form's thread, and keeps the text of each dialog. A dialog without an answer gets OK.
''' </summary>
Friend Class DialogAnswerer
    Implements IDisposable

    Private WithEvents timer As New Timer With {.Interval = 50}
    Private ReadOnly answers As Queue(Of Action(Of Form))
    Private ReadOnly answered As New List(Of Form)
    Public ReadOnly Seen As New List(Of String)

    Public Sub New(ByVal ParamArray answers() As Action(Of Form))
        Me.answers = New Queue(Of Action(Of Form))(answers)
        timer.Start()
    End Sub

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        For Each dialog As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If dialog.Modal AndAlso dialog.Visible AndAlso Not answered.Contains(dialog) Then
                answered.Add(dialog)
                Seen.Add(TextOf(dialog))
                Try
                    If answers.Count > 0 Then answers.Dequeue()(dialog) Else Click("OK")(dialog)
                Catch ex As Exception
                    ' A dialog the answer doesn't fit is closed, so that the test fails instead of waiting.
                    Seen.Add(ex.ToString())
                    dialog.Close()
                End Try
            End If
        Next
    End Sub

    ''' <summary>The dialog's title and texts, with the message that a message box paints itself.</summary>
    Private Shared Function TextOf(ByVal control As Control) As String
        Dim text As String = control.Text
        For Each field As Reflection.FieldInfo In control.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If field.FieldType Is GetType(String) AndAlso field.Name.Contains("text") Then text &= " | " & CStr(field.GetValue(control))
        Next
        For Each child As Control In control.Controls
            text &= " | " & TextOf(child)
        Next
        Return text
    End Function

    ''' <summary>Clicks the button with this caption, or closes a dialog that has none.</summary>
    Public Shared Function Click(ByVal caption As String) As Action(Of Form)
        Return Sub(dialog As Form)
                   Dim button As Button = Find(Of Button)(dialog, Function(found) found.Text.Replace("&", "") = caption)
                   If button Is Nothing Then dialog.Close() Else button.PerformClick()
               End Sub
    End Function

    ''' <summary>Types the path as the file name of an open dialog and opens it.</summary>
    Public Shared Function OpenFile(ByVal path As String) As Action(Of Form)
        Return Sub(dialog As Form)
                   For Each box As ComboBox In dialog.Controls.OfType(Of ComboBox)()
                       If box.DropDownStyle = ComboBoxStyle.DropDown Then box.Text = path
                   Next
                   Click("Open")(dialog)
               End Sub
    End Function

    ''' <summary>Types the text in the dialog's first text box and clicks the button.</summary>
    Public Shared Function Type(ByVal text As String, ByVal caption As String) As Action(Of Form)
        Return Sub(dialog As Form)
                   Find(Of TextBox)(dialog, Function(found) True).Text = text
                   Click(caption)(dialog)
               End Sub
    End Function

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal match As Func(Of T, Boolean)) As T
        For Each child As Control In parent.Controls
            If TypeOf child Is T AndAlso match(CType(child, T)) Then Return CType(child, T)
            Dim found As T = Find(child, match)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
