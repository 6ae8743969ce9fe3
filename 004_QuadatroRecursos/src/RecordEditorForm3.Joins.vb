' Name ReportQueryForm4 fills (with a box its lookup #1276646052, this screen's code, fills): txtDescTipo,
' the key of TBMovimenta, whose TextChanged loads the record.
Partial Public Class RecordEditorForm3

    Public Function SupplierCodeTextBox() As NORRARA.Visual.TextBox
        Return txtDescTipo
    End Function

End Class
