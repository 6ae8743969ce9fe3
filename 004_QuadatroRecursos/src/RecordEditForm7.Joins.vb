' Names QueryListForm (this screen's query screen, #1276646155) and ReportFilterForm7 (a box its lookup
' #1276646155 fills) hand a code in: CodeBox, the key of TBMovimenta, whose TextChanged loads the record.
Partial Public Class RecordEditForm7

    Public Function RegistroATUAL() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

    Public Function __n7038e54ee5d47378e49faac5() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

End Class
