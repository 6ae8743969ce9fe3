''' <summary>
''' Pastas temporárias e o [Fact] dos testes que precisam do servidor SMTP local.
''' </summary>
Friend Module Apoio

    Friend Function PastaTemp() As String
        Dim p As String = IO.Path.Combine(IO.Path.GetTempPath(), "my002_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(p)
        Return p
    End Function

End Module

''' <summary>
''' Teste que envia e-mail ao servidor SMTP local em 127.0.0.1:2525 (só com TEST_SMTP=1).
''' </summary>
Public NotInheritable Class SmtpFactAttribute
    Inherits Xunit.FactAttribute
    Public Sub New()
        If Environment.GetEnvironmentVariable("TEST_SMTP") <> "1" Then Skip = "Precisa do servidor SMTP local (TEST_SMTP=1)."
    End Sub
End Class
