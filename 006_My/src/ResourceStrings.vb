''' <summary>
''' Resolver of the program's hidden strings, called with numeric keys. Placeholder: it decodes
''' nothing and hands back "#" and the key.
''' </summary>
Friend Module ResourceStrings

    Public Function Lookup(ByVal key As Integer) As String
        Return "#" & key
    End Function
End Module
