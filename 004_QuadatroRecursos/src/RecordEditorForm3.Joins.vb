' Name ReportQueryForm4 fills (with a box its lookup #1276646052, this screen's code, fills): txtDescTipo,
' the key of TBMovimenta, whose TextChanged loads the record.
' Also CodeTextBox (ClientRecordForm, RecordEditForm6, QueryForm2 with column 0 of its row), CodeBox
' (FreightReportForm; RecordEditorForm6's grid menu, caption #1276646052, column 0) and Id (EntryEditForm): each
' opens this screen with #1276646052, this screen's code, and then hands one code, as ReportQueryForm4 does.
' ConsultaForm7 fills txtDescTipo itself.
Partial Public Class RecordEditorForm3

    Public Function SupplierCodeTextBox() As NORRARA.Visual.TextBox
        Return txtDescTipo
    End Function

    Public Function CodeTextBox() As NORRARA.Visual.TextBox
        Return txtDescTipo
    End Function

    Public Function CodeBox() As NORRARA.Visual.TextBox
        Return txtDescTipo
    End Function

    Public Function Id() As NORRARA.Visual.TextBox
        Return txtDescTipo
    End Function

End Class
