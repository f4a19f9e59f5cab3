' Stand-in for the program's hidden string table and the machinery that hid it (namespace ag).
' The real strings stay hidden: every entry gives back its own number, and nothing is decoded.
Namespace ag
    Public NotInheritable Class ResourceStrings
        Public Shared Function ckb(ByVal index As Integer) As String
            Return index.ToString(Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Shared Function GetString(ByVal index As Integer) As String
            Return ckb(index)
        End Function
    End Class

    ' Reached unqualified through the project's Import of ag; there is nothing to set up.
    Public Module Bootstrapper
        Public Sub cml()
        End Sub

        Public Sub aat(ByVal o As Object)
        End Sub

        Public Sub InitializeInstance(ByVal o As Object)
        End Sub
    End Module
End Namespace
