''' <summary>
''' Groups a release's label, date text, version text and ShippingRate items with a validity check.
''' </summary>
Public Structure ReleaseInfo
    Public Label As String
    Public [Date] As String
    Public Version As String
    Public Items() As ShippingRate
    Public Function IsValid() As Boolean
        ' Version and Date compare as strings, and CDate runs only when that holds, throwing on
        ' unparseable text.
        Return If((Version > [Date]) AndAlso (CDate([Date]) > #1/1/1753#), True, False)
    End Function
End Structure
