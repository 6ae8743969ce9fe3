' Names group 8's screens use for RecordEditForm7's key box (CodeTextBox, as its own GetCodeTextBox).
Partial Public Class RecordEditForm7

    Public Function Code() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function RecordCode() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
