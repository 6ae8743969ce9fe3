''' <summary>
''' Informações do SMTP
''' </summary>
Public Structure SmtpSettings

    ''' <summary>
    ''' Indica se o envio está habilitado
    ''' </summary>
    Public IsEnabled As Boolean

    ''' <summary>
    ''' Dados de acesso ao SMTP
    ''' </summary>
    Public Access As NORRARA.Rede.Mail.AcessoSMTP

    ''' <summary>
    ''' Servidor
    ''' </summary>
    Public Host As String

End Structure
