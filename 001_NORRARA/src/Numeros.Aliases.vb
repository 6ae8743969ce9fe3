''' <summary>
''' Names 004 uses to read a field value as a number (added for 004): the report builders' names
''' take the value as the recordset hands it (text, number or DBNull) and hand on to Val;
''' RecordMaintenanceForm4's FormataPrevenda reads it through ValEx.
''' </summary>
Partial Public NotInheritable Class Numeros

    Private Shared Function ValorCampo(Valor As Object) As Double
        If Valor Is Nothing OrElse IsDBNull(Valor) Then Return 0
        Return Val(Convert.ToString(Valor))
    End Function

    ' ReportForm4: amounts of the cash-flow rows.
    Public Shared Function ValorInt(Valor As Object) As Double
        Return ValorCampo(Valor)
    End Function

    Public Shared Function ValorNumerico(Valor As Object) As Double
        Return ValorCampo(Valor)
    End Function

    Public Shared Function ValorCalculo(Valor As Object) As Double
        Return ValorCampo(Valor)
    End Function

    Public Shared Function ValorDouble(Valor As Object) As Double
        Return ValorCampo(Valor)
    End Function

    Public Shared Function Vl(Valor As Object) As Double
        Return ValorCampo(Valor)
    End Function

    Public Shared Function VarToCurrency(Valor As Object) As Double
        Return ValorCampo(Valor)
    End Function

    Public Shared Function AsDecimal(Valor As Object) As Double
        Return ValorCampo(Valor)
    End Function

    ' ReportForm: amounts of the monthly report's rows.
    Public Shared Function AjustaDecimais(Valor As Object) As Double
        Return ValorCampo(Valor)
    End Function

    Public Shared Function Reais(Valor As Object) As Double
        Return ValorCampo(Valor)
    End Function

    Public Shared Function Numero(Valor As Object) As Double
        Return ValorCampo(Valor)
    End Function

    Public Shared Function FormatoDecimal15Digitos(Valor As Object) As Double
        Return ValorCampo(Valor)
    End Function

    Public Shared Function Formata_Num(Valor As Object) As Double
        Return ValorCampo(Valor)
    End Function

    Public Shared Function Formata_Numero(Valor As Object) As Double
        Return ValorCampo(Valor)
    End Function

    ' RecordMaintenanceForm4: reads a stored amount before FormatEx. Its save writes the same field
    ' with FormatEx(CStr(ValEx(box, Padrao)), same format): the stored value is read back the same
    ' way, through ValEx.
    Public Shared Function FormataPrevenda(Valor As Object) As String
        If Valor Is Nothing OrElse IsDBNull(Valor) Then Return "0"
        Return CStr(ValEx(Convert.ToString(Valor), TiposNumerosValEx.Padrao))
    End Function

End Class
