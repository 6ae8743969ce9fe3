''' <summary>
''' One line of the fiscal text files (TextReportWriter, FiscalTextExporter): the fields in the order
''' they are added, then ToString for the line. No file declares this class; written from its callers.
''' TextReportWriter's comments show the fields follow one another directly ("not padded, so the last
''' flag follows directly after the name"); no caller shows another separator for AddField, so it joins
''' the same way.
''' </summary>
Public NotInheritable Class RecordBuilder

    Private ReadOnly linha As New System.Text.StringBuilder

    Public Sub Append(ByVal campo As String)
        linha.Append(campo)
    End Sub

    Public Sub AddField(ByVal campo As String)
        Append(campo)
    End Sub

    Public Overrides Function ToString() As String
        Return linha.ToString
    End Function

End Class
