''' <summary>
''' Dialog for a track number and a track count: OK accepts unless both boxes are filled and the
''' count is below the number, and Cancel returns a Cancel result.
''' </summary>
Public Class track

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        If tcount.Text <> Nothing And tnum.Text <> Nothing Then
            ' Val reads leading digits, so tnum 5 with tcount 3 warns and leaves DialogResult
            ' unset, keeping the dialog open, while 5 with 5 passes.
            If Val(tcount.Text) < Val(tnum.Text) Then
                MsgBox("The Track Number must be less than or equal to the Track Count. ", MsgBoxStyle.Exclamation, "")
                'no by now code;user must modify the information
            Else
                DialogResult = Windows.Forms.DialogResult.OK
                'pass this info back to ID3_FORM
            End If
        Else
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
