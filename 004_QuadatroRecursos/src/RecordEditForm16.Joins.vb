' Name RecordEditor and SearchForm5 fill after opening this screen with #1276646098: CodeBox, the key whose
' TextChanged loads the record, as SearchDialog (its query screen) hands it column 0 after the same code.
Partial Class RecordEditForm16

    Public Function GetCodeBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

End Class
