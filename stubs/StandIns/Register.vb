' Stand-in for the licence check Register.main, which this build can't have. It always refuses:
' no key, setting or start makes it answer that the copy is registered.
Namespace Register

    Public Module main

        Public Function registered(ByVal product As String, ByVal version As String, ByVal buyaddress As String) As Boolean
            Console.Error.WriteLine(product & " " & version & " is not registered. Buy it at " & buyaddress)
            Return False
        End Function

    End Module

End Namespace
