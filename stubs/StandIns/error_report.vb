' Stand-in for the error-report service error_report.errors. Instead of sending the report, it
' writes it (product, version, extra information and the exception) to standard error.
Namespace error_report

    Public Class errors

        Public Shared Sub handle_error(ByVal ex As Exception, ByVal product As String, ByVal version As String, ByVal extrainfo As String)
            Console.Error.WriteLine("Error report: " & product & " " & version & ": " & extrainfo & Environment.NewLine & ex.ToString())
        End Sub

    End Class

End Namespace
