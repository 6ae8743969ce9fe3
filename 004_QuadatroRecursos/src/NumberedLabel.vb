''' <summary>
''' Pairs a number with text and formats them as one label string.
''' </summary>
Public Structure NumberedLabel
    Public Number As Integer
    Public Text As String
    Public Sequence As Integer
    Public Function FormatLabel() As String
        ' A number of zero or below drops the prefix and leaves only Text.
        Return If(Number <= 0, String.Empty, Number & StringResources.GetCachedString(1276641789)) & Text
    End Function
End Structure
