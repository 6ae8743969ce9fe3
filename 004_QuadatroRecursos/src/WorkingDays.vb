Imports NORRARA.Dados

<System.Security.SecuritySafeCritical> _
Public NotInheritable Class WorkingDays
    Public Shared Function HasRecordOnDate(ByVal data As Date, ByVal bancario As Boolean) As Boolean
        ' A date counts as present when a Feriados row matches its day, month and year; bancario
        ' is passed through unchanged.
        Return AppSession.GetDatabase().TBRegistroExiste("Feriados", "dia = " & data.Day & " and mes = " & Month(data) & " and ano = " & Year(data) & "", bancario, String.Empty)
    End Function

    Public Shared Function GetRecordValues(ByVal data As Date, ByVal bancario As Boolean) As String
        Dim rs As Recordset = Nothing
        Dim nomeFeriado As String = String.Empty

        With AppSession.GetDatabase()
            Dim sql As String = "select Desc_feriado from feriados where dia = " & data.Day & " and mes = " & Month(data) & " and ano = " & Year(data)
            Dim strErro As String = String.Empty
            ' Rows are read only when the query reports a count above zero; otherwise an empty
            ' string is returned.
            If (.TBExecutaSQL(sql, rs, strErro) > 0) Then
                While (Not rs.EOF)
                    ' Several matches are joined with ", ", so rows "A" and "B" give "A, B".
                    nomeFeriado &= IIf(nomeFeriado.Length = 0, String.Empty, ", ") & rs("Desc_Feriado")
                    rs.MoveNext()
                End While
            End If
        End With
        Return nomeFeriado
    End Function

    Public Shared Function CountWorkingDays(ByVal data1 As Date, ByVal data2 As Date) As Integer
        Dim DiasDiferenca As Integer = 0
        Dim diferenca As Integer
        Dim dia As Date
        Dim diaSemana As Integer
        ' Whether Saturdays count as working days depends on the SABDIT entry in Parametros.
        Dim SomaFimSemana As Boolean = AppSession.GetDatabase().TBRegistroExiste("Parametros", "Valor", True, "SABDIT")
        diferenca = CInt(Math.Abs(DateDiff("d", data1, data2)))
        ' The range is inclusive and starts from the earlier date, so the argument order does not
        ' matter.
        For i As Integer = 0 To diferenca
            dia = DateAdd("d", i, If(data1 < data2, data1, data2))
            diaSemana = Weekday(dia)
            ' Weekday numbers Sunday as 1 and Saturday as 7. For Friday to Monday with no holidays
            ' the result is 2, or 3 when Saturdays count.
            If Not HasRecordOnDate(dia, True) AndAlso diaSemana <> 1 Then
                If SomaFimSemana OrElse diaSemana <> 7 Then
                    DiasDiferenca += 1
                End If
            End If
        Next
        Return DiasDiferenca
    End Function
End Class
