' Non-decoding stand-ins for the strings and limits that the program hides from a reader. Nothing
' here decodes them: GetString gives the id in brackets and GetLimit gives 1 (read as "on").
Namespace Helpers

    Public Module ResourceStrings
        Public Function GetString(ByVal id As Integer) As String
            Return "[" & id & "]"
        End Function
    End Module

    Public Module FeatureFlags
        Public Function GetLimit(ByVal id As Integer) As Integer
            Return 1
        End Function
    End Module

End Namespace
