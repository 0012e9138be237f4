' Handles application startup and unhandled exceptions. Startup asks Register.main whether this
' product and version are registered, passing a purchase page, and ends the process if not.
Imports RegisterNowApp = Register.main

Namespace My
    
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim registered As Boolean = RegisterNowApp.registered(Me.Info.ProductName, Me.Info.Version.ToString, "http://www.shop.example/buy/id3lab.php")
            ' End stops the process at once, before any form is shown.
            If registered = False Then
                End
            End If
        End Sub
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' The report is made before the dialog appears, and End then runs without closing
            ' forms normally.
            error_report.errors.handle_error(e.Exception, Me.Info.ProductName, Me.Info.Version.ToString, "Unhandled Exception")
            MessageBox.Show("An unhandled error has occurred. " & e.Exception.Message & vbCrLf & Me.Info.ProductName & " will now shut down.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Sub
    End Class
End Namespace
