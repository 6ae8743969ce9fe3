''' <summary>
''' Holds the cost of one carrier service for a region.
''' </summary>
Public Structure ShippingRate
    Dim Carrier As String
    Dim Service As String
    Dim Region As String
    Dim Cost As Double
End Structure
