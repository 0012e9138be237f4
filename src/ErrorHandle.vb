''' <summary>
''' Turns a caught exception into feedback for the user. Exceptions whose Source is "UltraID3Lib"
''' only get a warning box, while any other exception is passed to error_report.errors.handle_error
''' and the user is asked whether to quit. A MultiExceptionException is unpacked, and each inner
''' exception is handled the same way.
''' </summary>
Module ErrorHandle
    Public Sub onerror(ByVal ex As Exception, ByVal extrainfo As String)
        If ex.GetType().Name = "MultiExceptionException" Then
            'capture an exception list
            Dim exceptions As HundredMilesSoftware.UltraID3Lib.ID3ExceptionCollection = CType(ex, HundredMilesSoftware.UltraID3Lib.MultiExceptionException).Exceptions
            Dim errors As New ArrayList()
            ' Loop through all exceptions.
            Dim ic As Exception
            For Each ic In exceptions
                If ic.Source = "UltraID3Lib" Then
                    ' The errors list holds messages already shown in this call, so identical
                    ' library messages from several inner exceptions appear only once; other
                    ' exceptions are not deduplicated and each one can prompt.
                    If errors.Contains(ic.Message) = False Then
                        MsgBox(ic.Message, MsgBoxStyle.Exclamation, "Error")
                        errors.Add(ic.Message)
                    End If
                Else
                    error_report.errors.handle_error(ic, Application.ProductName, Application.ProductVersion, extrainfo)
                    ' extrainfo is joined to the message with no separator, so callers must supply
                    ' their own spacing or punctuation.
                    Dim result As DialogResult = MessageBox.Show(extrainfo & ic.Message & vbCrLf & "Do you want to shut down " & Application.ProductName, "Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
                    If result = DialogResult.Yes Then
                        Application.Exit()
                    End If
                End If
            Next
        ElseIf ex.Source = "UltraID3Lib" Then
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")
        Else
            error_report.errors.handle_error(ex, Application.ProductName, Application.ProductVersion, extrainfo)
            Dim result As DialogResult = MessageBox.Show(extrainfo & ex.Message & vbCrLf & "Do you want to shut down " & Application.ProductName, "Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
            If result = DialogResult.Yes Then
                Application.Exit()
            End If
        End If
    End Sub
End Module
