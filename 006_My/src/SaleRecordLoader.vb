''' <summary>
''' Reads a sale record or a balance for a code from the current AppRuntime database. Each query is
''' a stored resource-string prefix with the Integer code appended. One method fills a SaleRecord
''' and returns a result code; the other returns an amount rounded to two decimals. Database
''' messages reach the caller through the ByRef MsgErro.
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class SaleRecordLoader

    ''' <summary>
    ''' Id is set before the query, so it holds Codigo even on failure. Any result other than
    ''' Sucesso clears the text fields and zeroes Total. Observation, Status, Reference and Flags
    ''' are not assigned here and keep the caller's values.
    ''' </summary>
    Public Function LoadSaleRecord(ByVal Codigo As Integer, ByRef Registro As SaleRecord, ByRef MsgErro As String) As NORRARA.Geral.TiposRetornos
        Dim RS As NORRARA.Dados.Recordset = Nothing
        Registro.Id = Codigo
        Dim Retorno As NORRARA.Geral.TiposRetornos = NORRARA.Geral.TestaRetorno(AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735068154) & CStr(Codigo), RS, MsgErro, False, String.Empty, False))
        If Retorno = NORRARA.Geral.TiposRetornos.Sucesso Then
            Registro.Name = RS.ValueStr("pesnome")
            Registro.[Date] = RS.ValueStr("pedcodpagamento")
            Registro.Number = RS.ValueStr(ResourceStrings.Lookup(735070319))
            Registro.Seller = RS.ValueStr("pedcopdescricao")
            Registro.Notes = RS.ValueStr("pedreferencia_ppd")
            ' Total is kept unrounded here, while GetAccountBalance rounds the same looked-up
            ' column to two decimals.
            Registro.Total = RS.ValueDouble(ResourceStrings.Lookup(735068115), 9)
        Else
            Registro.Name = String.Empty
            Registro.[Date] = String.Empty
            Registro.Number = String.Empty
            Registro.Seller = String.Empty
            Registro.Notes = String.Empty
            Registro.Total = 0
        End If
        RS = Nothing
        Return Retorno
    End Function

    ''' <summary>
    ''' Starts at 0 and takes the first query's value rounded to two decimals, so 10.456 becomes
    ''' 10.46. When the second, filtered query returns rows, its value replaces that one. If the
    ''' first query returns nothing, the second never runs.
    ''' </summary>
    Public Function GetAccountBalance(ByVal Codigo As Integer, ByVal Filtro As String, ByVal Valor As Double, ByVal Tipo As Integer, ByRef MsgErro As String) As Double
        Dim Saldo As Double = 0
        Dim RS As NORRARA.Dados.Recordset = Nothing
        If AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735068099) & CStr(Codigo), RS, MsgErro, False, String.Empty, False) > 0 Then
            Saldo = Math.Round(RS.ValueDouble(ResourceStrings.Lookup(735068115), 9), 2)
            Dim RSSaldo As NORRARA.Dados.Recordset = Nothing
            ' Quotes in Filtro are doubled before embedding. The amount clause is added only when
            ' Valor is above zero, so a Valor of 0 or below leaves that condition out.
            If AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735068048) & CStr(Codigo) & ResourceStrings.Lookup(735066337) & CStr(Tipo) & ResourceStrings.Lookup(735066266) & Replace(Filtro, "'", "''") & ResourceStrings.Lookup(735066197) & If(Valor <= 0, String.Empty, ResourceStrings.Lookup(735066114) & NORRARA.Numeros.ValExStr(Valor.ToString(), True) & ResourceStrings.Lookup(735066526)) & ResourceStrings.Lookup(735066519), RSSaldo, MsgErro, False, String.Empty, False) > 0 Then
                Saldo = Math.Round(RSSaldo.ValueDouble(ResourceStrings.Lookup(735068115), 9), 2)
            End If
            RSSaldo = Nothing
        End If
        Return Saldo
    End Function

    Public Structure SaleRecord
        Public Id As Integer
        Public Name As String
        Public [Date] As String
        Public Number As String
        Public Seller As String
        Public Notes As String
        Public Total As Double
        Public Observation As String
        Public Status As String
        Public Reference As String
        Public Flags As Short
    End Structure

End Class
