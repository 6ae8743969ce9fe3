''' <summary>
''' Names 004's report engine uses (added for 004): FormataDatas, FormatoData and FormatData
''' and Formata are FormataData (a field value as a date, empty when there is none); FormatoNumero is
''' Formata_Numeros; Formata_Moeda with a number of decimals formats with that many.
''' </summary>
Partial Public NotInheritable Class Formatacao

    Public Shared Function FormataDatas(ByVal Valor As Object, Optional ByVal Tipo As FormatoDatas = FormatoDatas.Padrao) As String
        Return FormataData(Valor, Tipo)
    End Function

    Public Shared Function FormatoData(ByVal Valor As Object, Optional ByVal Tipo As FormatoDatas = FormatoDatas.Padrao) As String
        Return FormataData(Valor, Tipo)
    End Function

    Public Shared Function FormatData(ByVal Valor As Object, Optional ByVal Tipo As FormatoDatas = FormatoDatas.Padrao) As String
        Return FormataData(Valor, Tipo)
    End Function

    Public Shared Function Formata(ByVal Valor As Object, Optional ByVal Tipo As FormatoDatas = FormatoDatas.Padrao) As String
        Return FormataData(Valor, Tipo)
    End Function

    Public Shared Function FormatoNumero(ByVal Numero As Double, Optional ByVal Decimais As Integer = 2) As String
        Return Formata_Numeros(Numero, Decimais)
    End Function

    Public Shared Function Formata_Moeda(ByVal Valor As Double, ByVal Decimais As Integer) As String
        Return Formata_Numeros(Valor, Decimais)
    End Function

End Class
