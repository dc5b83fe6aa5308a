' Stand-in for the program's hidden strings. It decodes nothing: every Dec returns an empty
' string, so the jobs that rest on a hidden string cannot complete here.
Namespace Global.ResourceStrings

    Public NotInheritable Class RegistryStrings

        Public Shared Function Dec(ByVal n As Integer) As String
            Return ""
        End Function

    End Class

End Namespace
