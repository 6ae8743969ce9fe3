' Names PrintQueryForm2 (this screen's query screen, #1276646850, column 0 of its row) and RecordEditForm2
' (a box its save checks in this screen's table #1276764337) fill: CodeTextBox, the key of TBMovimenta,
' whose TextChanged loads the record.
Partial Public Class RecordEditorForm7

    Public Function GetFilterNameTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function txtPermutaID() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
