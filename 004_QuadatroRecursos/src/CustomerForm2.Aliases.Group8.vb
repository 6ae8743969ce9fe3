' Names group 8's screens use for CustomerForm2's key box, CodeTextBox (its TextChanged loads the record).
Partial Public Class CustomerForm2

    Public Function Code() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function CustomerCode() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function CodeText() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function TextBoxCode() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function ne14fc6a017799058806b4046() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

    Public Function __ne14fc6a017799058806b4046() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
