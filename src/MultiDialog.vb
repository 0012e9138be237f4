Public Class MultiDialog

    ''' <summary>
    ''' The list starts from text, whose entries are separated by "; ", as the extended fields show
    ''' them. The title names the field.
    ''' </summary>
    Public Sub New(ByVal text As String, ByVal title As String)
        InitializeComponent()
        Me.Text = title
        For Each entry As String In text.Split(New String() {"; "}, StringSplitOptions.RemoveEmptyEntries)
            ListBox.Items.Add(entry)
        Next
    End Sub

    Private Sub btn_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Add.Click
        ' An empty entry is not added.
        If txt_Entry.Text.Trim = "" Then Exit Sub
        ListBox.Items.Add(txt_Entry.Text.Trim)
        txt_Entry.Text = ""
    End Sub

    Private Sub btn_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Remove.Click
        If ListBox.SelectedIndex > -1 Then ListBox.Items.RemoveAt(ListBox.SelectedIndex)
    End Sub

    'User clicked OK
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    'User clicked Cancel
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
