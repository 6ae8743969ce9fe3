' Names other screens (QueryForm16, QueryForm23) use for RecordForm11's key box too (QueryForm23 opens it with its dispatcher code #1276645544).
' Name SelectionForm uses for RecordForm11's key box, CodeBox.
Partial Public NotInheritable Class RecordForm11

    Public Function CodeTextBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

    Public Function txtCodEmpresa() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

    Public Function ProductBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

End Class
