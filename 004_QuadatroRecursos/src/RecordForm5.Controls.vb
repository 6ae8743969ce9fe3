' Name QueryForm4 uses for RecordForm5's key box, CodeBox (its TextChanged loads).
Partial Public Class RecordForm5

    Public Function CodeText() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

End Class
