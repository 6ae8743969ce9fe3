' Name ReportFilterForm7 (this screen's query screen, #1276646202) fills with column 0 of its row:
' CodigoTipoBox, the key of TBMovimenta, whose TextChanged loads the record.
Partial Public Class RecordEditorForm

    Public Function GetCodigoTipoBox() As NORRARA.Visual.TextBox
        Return CodigoTipoBox
    End Function

End Class
