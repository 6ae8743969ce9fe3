' The name RecordEditForm3 uses for DocumentEntryForm's second key box: it fills {CodigoDocBox, BancoBox,
' NumeroBox, CodigoAlvoBox} in the key order of TBMovimenta {CodigoDocBox, SerieBox, NumeroBox, CodigoAlvoBox}
' (group 8's AgenciaBox/SerieDocBox joins, DocumentEntryForm.Aliases.Group8.vb).
Partial Public Class DocumentEntryForm

    Public Function BancoBox() As NORRARA.Visual.TextBox
        Return SerieBox
    End Function

End Class
