' Name RecordEditorForm5, dvSegundasCobrancas, QueryForm20 and SearchForm3 (its query screen, #1276646251;
' Val of column 0) fill after opening this screen with #1276646251: CodeTextBox, the key whose TextChanged
' loads the record, as RecordForm11 hands it one code (Val of its list) after opening it with the same code.
Partial Class RecordEditForm11

    Public Function GetCodeTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
