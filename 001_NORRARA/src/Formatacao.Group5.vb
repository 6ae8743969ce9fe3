''' <summary>
''' Name 004's report engine (group 5) uses for Formata_Data on a field value (added for 004): an
''' empty or null value gives an empty text, anything else is read as a date.
''' </summary>
Partial Public NotInheritable Class Formatacao

    Public Shared Function FormataDatas(ByVal Valor As Object, Optional ByVal Tipo As FormatoDatas = FormatoDatas.Padrao) As String
        If Valor Is Nothing OrElse IsDBNull(Valor) OrElse Convert.ToString(Valor).Trim.Length = 0 Then Return String.Empty
        Return Formata_Data(CDate(Valor), Tipo)
    End Function

End Class
