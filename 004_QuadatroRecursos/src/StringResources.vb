''' <summary>
''' Resolver of the program's hidden strings (numeric keys). Placeholder that decodes nothing:
''' every key comes back as "#" and its number, so a text shows which key it stands for.
''' </summary>
Public Module StringResources

    Public Function GetCachedString(ByVal key As Integer) As String
        Return "#" & key
    End Function

    Public Function Lookup(ByVal key As Integer) As String
        Return "#" & key
    End Function

End Module
