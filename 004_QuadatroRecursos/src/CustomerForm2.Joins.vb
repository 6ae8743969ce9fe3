' Names group 6's screens fill after opening this screen (title #1276645522, the code its own lookup and
' the dispatcher use for it): the key box CodeTextBox, whose TextChanged loads the record. The other callers
' with that title fill CodeTextBox/CodeBox the same way; QueryForm23's GetCompanyBox is a numeric code.
Partial Public Class CustomerForm2

    Public Function CustomerCodeBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function CustomerCodeTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function IdTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function NameBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
