' Converts between fixed-width text fields and numbers or dates. ParseDecimalField cuts a field
' whose decimal digits are implied, FormatNumberField rounds a number and pads it to a fixed
' width, and the date methods format with cached patterns or parse compact day-month-year strings.
Imports System.Security

<SecuritySafeCritical()> _
Public NotInheritable Class FieldFormatter 'Textualização de campos
    Public Shared Function ParseDecimalField(ByVal text As String, ByVal start As Integer, ByVal length As Integer, ByVal decimals As Integer) As Double
        ' Start is 1-based; for example, start 5, length 6 and decimals 2 take "001234", giving
        ' integer "0012" and decimals "34", which are joined with a cached string.
        start -= 1
        Dim field As String = text.Substring(start, length)
        Dim integerPart As String = field.Substring(0, field.Length - decimals)
        Dim decimalPart As String = field.Substring(field.Length - decimals, decimals)
        Return NORRARA.Numeros.ValEx(integerPart + StringResources.GetCachedString(1276641373) + decimalPart, NORRARA.Numeros.TiposNumerosValEx.Normal)
    End Function
    Public Shared Function FormatNumberField(ByVal value As Double, ByVal length As Integer, ByVal decimals As Integer, ByVal addDecimals As Boolean) As String
        If addDecimals Then
            ' With addDecimals, length 8 and decimals 2 become a width of 10.
            length += decimals
        End If
        Return NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(NORRARA.Formatacao.ImpEsp(Math.Round(value, decimals).ToString, length, NORRARA.Formatacao.IEsp.Es, CShort(decimals)), False), CShort(length), False, True, False)
    End Function
    Public Shared Function FormatDate(ByVal value As System.DateTime) As String
        Return value.ToString(StringResources.GetCachedString(1275685803))
    End Function
    Public Shared Function FormatDateCompact(ByVal value As System.DateTime) As String
        Return value.ToString(StringResources.GetCachedString(1275685812))
    End Function
    Public Shared Function ParseDate(ByVal text As String) As System.DateTime
        Try
            Dim dayPart As String = NORRARA.Texto.LeftStr(text, 2)
            Dim monthPart As String = text.Substring(2, 2)
            Dim yearLength As Integer = 2
            ' Only an 8-character text takes a 4-digit year; any other length takes the last two
            ' characters.
            If text.Length = 8 Then
                yearLength = 4
            End If
            Dim yearPart As String = NORRARA.Texto.RightStr(text, yearLength)
            Dim dateText As String = dayPart + StringResources.GetCachedString(1276685616) + monthPart + StringResources.GetCachedString(1276685616) + yearPart
            Dim result As New System.DateTime(552877920000000000)
            ' A failed parse, or an exception such as one from text shorter than four characters,
            ' returns the same fixed DateTime tick value instead of throwing.
            If System.DateTime.TryParse(dateText, result) Then
                Return result
            Else : Return New System.DateTime(552877920000000000)
            End If
        Catch
            Return New System.DateTime(552877920000000000)
        End Try
    End Function
End Class
