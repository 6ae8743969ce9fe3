' IdTextBox, the box LoadRecord, the print and the delete read: CodeTextBox, the key of TBMovimenta and StatusFlag.
' The delete check reads table #1276124616 with #1276823411 & Val(IdTextBox), the table and criterion
' TBMovimenta moves CodeTextBox with; InquiryForm (this screen's query screen, #1276647384) puts column 0 in
' CodeTextBox and then calls LoadRecord. RecordEditorForm8 opens it with #1276647384 and does the same through
' GetCodeTextBox.
Partial Class RecordEditForm4

    Friend Function IdTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function GetCodeTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
