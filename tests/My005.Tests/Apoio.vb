''' <summary>
''' Pastas temporárias e o [Fact] dos testes que precisam do servidor SMTP local.
''' </summary>
Friend Module Apoio

    Friend Function PastaTemp() As String
        Dim p As String = IO.Path.Combine(IO.Path.GetTempPath(), "my005_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(p)
        Return p
    End Function

    ''' <summary>Porta do servidor SMTP local (SMTP_PORT, 2525 sem ela).</summary>
    Friend Function PortaSmtp() As Integer
        Dim p As Integer
        Return If(Integer.TryParse(Environment.GetEnvironmentVariable("SMTP_PORT"), p), p, 2525)
    End Function

End Module

''' <summary>
''' Teste que envia e-mail ao servidor SMTP local em 127.0.0.1 (porta SMTP_PORT, 2525 sem ela; só com TEST_SMTP=1).
''' </summary>
Public NotInheritable Class SmtpFactAttribute
    Inherits Xunit.FactAttribute
    Public Sub New()
        If Environment.GetEnvironmentVariable("TEST_SMTP") <> "1" Then Skip = "Precisa do servidor SMTP local (TEST_SMTP=1)."
    End Sub
End Class
