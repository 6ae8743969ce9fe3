' Name ConsultaForm7 uses for RecordEditorForm3's key box, txtDescTipo (the key of its TBMovimenta; its
' TextChanged loads the record).
Partial Public Class RecordEditorForm3

    Public Function __n6eed9cfbf6ce60ecfe8c486d() As Object
        Return txtDescTipo
    End Function

End Class
