' Names the screens that open this one with its code #1276643818 (ConsultaForm9, its query screen, with
' column 0 of its row; QueryForm14, DocumentEntryForm, LookupForm5, ReportSearchForm) fill: CodeTextBox, whose
' TextChanged loads the record (as RecordImportForm's GetBankCodeBox).
Partial Public Class RecordEditForm8

    Public Function CodeBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function __n1468e43124befd82f1a15d69() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
