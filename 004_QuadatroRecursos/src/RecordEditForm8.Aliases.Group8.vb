' Name RecordImportForm uses for RecordEditForm8's key box (CodeTextBox, whose TextChanged loads the record;
' RecordImportForm opens it with its dispatcher code #1276643818 and hands it the bank layout code).
Partial Public Class RecordEditForm8

    Public Function GetBankCodeBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
