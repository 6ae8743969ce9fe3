' Names the record, lookup and consulta screens use for DocumentEntryForm's second key box: its keys are {CodigoDocBox, SerieBox,
' NumeroBox, CodigoAlvoBox} (TBMovimenta), and RecordSearchForm/DocumentSearchForm/BatchGenerationForm fill
' {CodigoDocBox, CodigoEmitidoBox|AgenciaBox|SerieDocBox, NumeroBox, CodigoAlvoBox} in the same order.
Partial Public Class DocumentEntryForm

    Public Function SerieDocBox() As NORRARA.Visual.TextBox
        Return SerieBox
    End Function

    Public Function CodigoEmitidoBox() As NORRARA.Visual.TextBox
        Return SerieBox
    End Function

    Public Function AgenciaBox() As NORRARA.Visual.TextBox
        Return SerieBox
    End Function

    ' The name RecordEditForm3 uses for the second key box: it fills {CodigoDocBox, BancoBox, NumeroBox,
    ' CodigoAlvoBox} in the key order of TBMovimenta.
    Public Function BancoBox() As NORRARA.Visual.TextBox
        Return SerieBox
    End Function

End Class
