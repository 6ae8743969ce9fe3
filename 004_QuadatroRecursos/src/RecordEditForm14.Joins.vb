' Name ReportSearchForm6 (this screen's query screen, dispatcher code #1276643559) fills with column 0
' (the code) of its row: Txt_Etiqueta, the key of TBMovimenta, whose TextChanged loads the record.
Partial Public Class RecordEditForm14

    Public Function CodeText() As NORRARA.Visual.TextBox
        Return Txt_Etiqueta
    End Function

End Class
