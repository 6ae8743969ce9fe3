' Name SelectionForm uses for RecordForm11's key box, CodeBox (group 8).
Partial Public NotInheritable Class RecordForm11

    Public Function CodeTextBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

End Class
