' AccessChecker2.LoadDocument in the shape InvoiceBuilder uses for the period's documents read with
' their record (record, number, series, document, message, show message) is FiscalNoteService.FillDocument
' (Ficha, Numero, Serie, Nota, MostrarMsgErro): InvoiceBuilder joins the same three columns with the same
' hidden where-fragments (1276870915, 1277052218) in FillDocument's order. The message is not filled
' (FillDocument shows its own box; InvoiceBuilder reads no message back).
Partial Public Class AccessChecker2
    Public Function LoadDocument(ByVal Ficha As Integer, ByVal Numero As String, ByVal Serie As Integer, ByRef Nota As FiscalTextWriter.Document, ByRef Mensagem As String, ByVal MostrarMsgErro As Boolean) As Boolean
        Return New FiscalNoteService().FillDocument(Ficha, Numero, Serie, Nota, MostrarMsgErro)
    End Function
End Class
