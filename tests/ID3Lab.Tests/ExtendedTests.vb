''' <summary>
''' Drives the main form end to end against a real file: each test makes an MP3 in a new folder,
''' opens it in the form, changes extended fields or pictures through menus and dialogs, clicks
''' Write, then Reset, and checks the form and finally the file as TagLib reads it. Row and Edit
''' keep the selection to one row at a time, and DialogAnswerer answers any dialog that a click
''' opens. The last test checks the Part of Set dialog on its own.
''' </summary>
Public Class ExtendedTests

    Private Shared Function Row(ByVal form As ID3_Lab.MainForm, ByVal name As String) As ListViewItem
        ' Rows are looked up by key, and the keys are the field names shown in the list, such as
        ' "Publisher".
        Return form.ExtendedFileds.Items(name)
    End Function

    Private Shared Sub Edit(ByVal form As ID3_Lab.MainForm, ByVal name As String, ByVal answer As Action(Of Form))
        ' The row is selected only for the click and deselected afterwards, so the next Edit or
        ' Remove never acts on two rows at once.
        Row(form, name).Selected = True
        ' The answerer lives only while the menu click runs, so its answer goes to the dialog that
        ' this click opens.
        Using answerer As New DialogAnswerer(answer)
            form.EditToolStripMenuItem.PerformClick()
        End Using
        Row(form, name).Selected = False
    End Sub

    ''' <summary>Answers the Part of Set dialog with the part and the count.</summary>
    Private Shared Function PartOfSet(ByVal part As String, ByVal count As String) As Action(Of Form)
        Return Sub(dialog)
                   ' The cast fails, and so does the test, if the click opens any dialog other
                   ' than Part of Set.
                   Dim partdialog As ID3_Lab.PartOfSetDialog = CType(dialog, ID3_Lab.PartOfSetDialog)
                   partdialog.txt_Part.Text = part
                   partdialog.txt_of.Text = count
                   partdialog.OK_Button.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub Extended_fields_edited_and_removed_are_saved_and_read_back()
        Dim mp3 As String = MakeMp3(Path.Combine(NewFolder(), "song.mp3"))
        SetTags(mp3, Sub(v1, v2) v2.Publisher = "Label")
        Using form As ID3_Lab.MainForm = OpenMainForm()
            AddFile(form, mp3)
            form.ID3v2TabControl.SelectedTab = form.TabPageExtended
            Assert.True(Row(form, "Publisher").Checked)
            Assert.Equal("Label", Row(form, "Publisher").SubItems(1).Text)

            Edit(form, "Band", DialogAnswerer.Type("The Band", "OK"))
            Edit(form, "Composers", Sub(dialog)
                                        Dim composers As ID3_Lab.MultiDialog = CType(dialog, ID3_Lab.MultiDialog)
                                        For Each name As String In {"Ann", "Bob"}
                                            composers.txt_Entry.Text = name
                                            composers.btn_Add.PerformClick()
                                        Next
                                        composers.OK_Button.PerformClick()
                                    End Sub)
            ' Part 2 of count 3 must show as "2 of 3" after the reset below.
            Edit(form, "Part of Set", PartOfSet("2", "3"))
            Row(form, "Publisher").Selected = True
            form.RemoveToolStripMenuItem.PerformClick()
            Assert.False(Row(form, "Publisher").Checked)
            form.btn_Write.PerformClick()

            ' Reset after Write loads the tags into the form again, so the asserts below check
            ' what was saved rather than what was typed.
            form.btn_reset.PerformClick()
            Assert.Equal("The Band", Row(form, "Band").SubItems(1).Text)
            Assert.Equal("Ann; Bob", Row(form, "Composers").SubItems(1).Text)
            Assert.Equal("2 of 3", Row(form, "Part of Set").SubItems(1).Text)
            Assert.True(Row(form, "Part of Set").Checked)
            Assert.False(Row(form, "Publisher").Checked)

            ' A space typed beside a number still gives the set.
            Row(form, "Publisher").Selected = False
            ' The trailing space in "2 " must still save part 2; the file check after the form
            ' closes expects Disc 2 and DiscCount 4.
            Edit(form, "Part of Set", PartOfSet("2 ", "4"))
            form.btn_Write.PerformClick()
            form.btn_reset.PerformClick()
            Assert.Equal("2 of 4", Row(form, "Part of Set").SubItems(1).Text)
        End Using
        Dim saved As TagLib.Tag = ReadTags(mp3).GetTag(TagLib.TagTypes.Id3v2)
        Assert.Equal({"Ann", "Bob"}, saved.Composers)
        Assert.Equal(2UI, saved.Disc)
        Assert.Equal(4UI, saved.DiscCount)
        ' Removing the row in the form must also remove the publisher from the file.
        Assert.Null(saved.Publisher)
    End Sub

    <Fact>
    Public Sub Every_extended_field_is_saved_as_its_frame_and_read_back()
        Dim mp3 As String = MakeMp3(Path.Combine(NewFolder(), "song.mp3"))
        SetTags(mp3, Sub(v1, v2) v2.Title = "Song")
        Using form As ID3_Lab.MainForm = OpenMainForm()
            AddFile(form, mp3)
            Dim values As New List(Of String)
            For Each item As ListViewItem In form.ExtendedFileds.Items
                Select Case item.Text
                    ' Fields that hold numbers or a set get values of that shape; web address rows
                    ' get a URL prefix, and every other row gets its own name.
                    Case "Beats Per Minute" : item.SubItems(1).Text = "120"
                    Case "Part of Set" : item.SubItems(1).Text = "1 of 2"
                    Case "Original Year" : item.SubItems(1).Text = "1970"
                    Case "Composers" : item.SubItems(1).Text = "Ann; Bob"
                    Case Else : item.SubItems(1).Text = If(item.Text.EndsWith("Web Address"), "http://example.com/", "") & item.Text
                End Select
                item.Checked = True
                values.Add(item.Text & "=" & item.SubItems(1).Text)
            Next
            form.btn_Write.PerformClick()
            form.btn_reset.PerformClick()
            ' Unchecked rows map to "", so the sequences match only if every row comes back
            ' checked, with the same value, in the same order.
            Assert.Equal(values, form.ExtendedFileds.Items.Cast(Of ListViewItem)().Select(Function(item) If(item.Checked, item.Text & "=" & item.SubItems(1).Text, "")))
        End Using
    End Sub

    <Fact>
    Public Sub Pictures_added_deleted_and_described_are_saved_and_read_back()
        Dim folder As String = NewFolder()
        Dim mp3 As String = MakeMp3(Path.Combine(folder, "song.mp3"))
        ' Pictures 2 and 3 pixels wide, so the width of the shown image tells which one is
        ' displayed.
        For size As Integer = 2 To 3
            Using picture As New Bitmap(size, size)
                picture.Save(Path.Combine(folder, size & ".png"), Imaging.ImageFormat.Png)
            End Using
        Next
        Using form As ID3_Lab.MainForm = OpenMainForm()
            AddFile(form, mp3)
            ' The file has no tag yet, so Write ID3v2 Tag starts unchecked.
            Assert.False(form.chk_WriteID3v2Tag.Checked)
            form.chk_WriteID3v2Tag.Checked = True
            form.MainTabControl.SelectedTab = form.TabPictureEditor
            For size As Integer = 2 To 3
                Using answerer As New DialogAnswerer(DialogAnswerer.OpenFile(Path.Combine(folder, size & ".png")))
                    form.btn_AddPictures.PerformClick()
                End Using
            Next
            ' After two additions the last picture is shown: Prev is enabled and Next is not.
            Assert.True(form.btn_Prev.Enabled)
            Assert.False(form.btn_Next.Enabled)
            form.btn_Prev.PerformClick()
            Assert.Equal(2, form.pbx_Picture.Image.Width)
            form.btn_DeletePicture.PerformClick()
            ' Deleting the 2-pixel picture leaves only the 3-pixel one, so Prev turns off as well.
            Assert.Equal(3, form.pbx_Picture.Image.Width)
            Assert.False(form.btn_Prev.Enabled)
            form.txt_PictureDescription.Text = "Cover"
            ' Leave is called on the box before Write, so the new description is part of what gets
            ' saved.
            Leave(form.txt_PictureDescription)
            form.btn_Write.PerformClick()

            form.btn_reset.PerformClick()
            Assert.Equal(3, form.pbx_Picture.Image.Width)
            Assert.Equal("Cover", form.txt_PictureDescription.Text)
            Assert.False(form.btn_Next.Enabled)
        End Using
        ' Single fails unless the file holds exactly one picture, which confirms the deleted one
        ' was not written.
        Assert.Equal("Cover", ReadTags(mp3).Tag.Pictures.Single().Description)
    End Sub

    <Fact>
    Public Sub PartOfSetDialog_refuses_an_empty_or_non_numeric_part()
        Using dialog As New ID3_Lab.PartOfSetDialog
            ' The dialog is shown modelessly, so a refused OK leaves DialogResult at None instead
            ' of closing it.
            dialog.Show()
            dialog.txt_of.Text = "3"
            For Each part As String In {"", "x"}
                dialog.txt_Part.Text = part
                Using answerer As New DialogAnswerer()
                    dialog.OK_Button.PerformClick()
                    ' Each click must raise exactly one message, and an empty part and a
                    ' non-numeric part get different wording.
                    Assert.Contains(If(part = "", "Please enter the part number", "Please enter a valid part number"), answerer.Seen.Single())
                End Using
                Assert.Equal(DialogResult.None, dialog.DialogResult)
            Next
        End Using
    End Sub

End Class
