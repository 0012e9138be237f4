''' <summary>
''' Collects a part number and a set size: OK closes with an OK result only when both boxes hold
''' numeric text, otherwise it warns and stays open, and Cancel closes with a Cancel result.
''' </summary>
Public Class PartOfSetDialog
    'User clicked OK
  
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The empty checks run before the numeric checks, and the first failure returns with
        ' DialogResult unset, so the dialog stays open for correction.
        If txt_Part.Text = "" Then
            MsgBox("Please enter the part number", MsgBoxStyle.Exclamation, "Enter part number")
            Exit Sub

        End If
        If txt_of.Text = "" Then
            MsgBox("Please enter the number of items in the set", MsgBoxStyle.Exclamation, "Enter number in set")
            Exit Sub
        End If
        ' IsNumeric also accepts values such as 1.5 or -3, so these pass.
        If IsNumeric(txt_Part.Text) = False Then
            MsgBox("Please enter a valid part number", MsgBoxStyle.Exclamation, "Enter part number")
            Exit Sub
        End If
        If IsNumeric(txt_of.Text) = False Then
            MsgBox("Please enter a valid number of items in the set", MsgBoxStyle.Exclamation, "Enter number in set")
            Exit Sub
        End If
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    'User clicked Cancel
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
