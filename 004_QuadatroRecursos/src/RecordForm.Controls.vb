' Names other screens (QueryForm17, QueryForm22, QueryPrintForm) use for RecordForm's key box, TexTBCodigo (its TextChanged loads).
Partial Public Class RecordForm

    Public Function CodeTextBox() As NORRARA.Visual.TextBox
        Return TexTBCodigo
    End Function

    Public Function fldCodigoRel() As NORRARA.Visual.TextBox
        Return TexTBCodigo
    End Function

    Public Function GetCodeBox() As NORRARA.Visual.TextBox
        Return TexTBCodigo
    End Function

End Class
