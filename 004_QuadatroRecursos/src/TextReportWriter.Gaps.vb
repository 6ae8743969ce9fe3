Partial Public NotInheritable Class TextReportWriter

    ''' <summary>
    ''' A received transport document (model 57/7), called as TratamentoNotaSaida is for the others.
    ''' Its body is in no file; CriarRegConhecimento ("o cabeçalho de um conhecimento de transporte")
    ''' takes exactly these arguments, with Saida False for a received document.
    ''' </summary>
    Private Sub TratamentoNotaConhecimento(ByRef Nota As InvoiceBuilder.InvoiceLine, ByRef Cod() As String, ByRef CodCli() As String)
        Me.CriarRegConhecimento(False, Nota, Cod, CodCli)
    End Sub

End Class
