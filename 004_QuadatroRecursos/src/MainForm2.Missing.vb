Partial Public NotInheritable Class MainForm2

    ''' <summary>
    ''' Stamps the schema version on the open database (the step the maintenance run ends with).
    ''' </summary>
    Private Sub ApplyDatabaseUpdate()
        DatabaseSchema.ApplySchemaUpdate(AppSession.GetDatabase().Conexao)
    End Sub

    ' The four routines below are called by the code (the login's update step and this window's
    ' action menu) but their bodies are in no file of the program, and nothing tells what they did.
    ' They fail openly instead of pretending to have run.

    Public Sub RegisterHolidays()
        Throw New NotSupportedException("MainForm2.RegisterHolidays: routine missing from the program's sources.")
    End Sub

    Private Sub RunFileUpdates()
        Throw New NotSupportedException("MainForm2.RunFileUpdates: routine missing from the program's sources.")
    End Sub

    Private Sub StripXmlNodes()
        Throw New NotSupportedException("MainForm2.StripXmlNodes: routine missing from the program's sources.")
    End Sub

    Private Sub ReprocessRecords()
        Throw New NotSupportedException("MainForm2.ReprocessRecords: routine missing from the program's sources.")
    End Sub

End Class
