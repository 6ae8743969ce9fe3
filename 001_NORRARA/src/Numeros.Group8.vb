''' <summary>
''' Name 004's RecordMaintenanceForm4 (group 8) uses to read a stored amount before FormatEx (added for 004).
''' Its save writes the same field with FormatEx(CStr(ValEx(box, Padrao)), same format): the stored value
''' is read back the same way, through ValEx.
''' </summary>
Partial Public NotInheritable Class Numeros

    Public Shared Function FormataPrevenda(Valor As Object) As String
        If Valor Is Nothing OrElse IsDBNull(Valor) Then Return CStr(0)
        Return CStr(ValEx(Convert.ToString(Valor), TiposNumerosValEx.Padrao))
    End Function

End Class
