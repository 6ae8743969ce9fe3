Imports System.Text

''' <summary>
''' Registro das execuções (arquivo de log na pasta de dados comum e o StringBuilder do chamador),
''' envio de e-mails pelo SMTP configurado e consulta ao servidor de liberação do envio à nuvem.
''' </summary>
Public NotInheritable Class Logger

    Private Shared ReadOnly Trava As New Object

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Acrescenta a linha ao StringBuilder (quando houver) e ao arquivo de log do dia. O detalhe,
    ''' quando não vazio, vai na linha seguinte.
    ''' </summary>
    Private Shared Sub Registrar(ByVal msg As String, ByVal bErro As Boolean, ByVal sb As StringBuilder, ByVal detalhe As String)
        Dim linha As String = If(msg, String.Empty)
        If Not String.IsNullOrWhiteSpace(detalhe) Then linha &= vbCrLf & detalhe
        If sb IsNot Nothing Then sb.AppendLine(linha)
        Try
            Dim pasta As String = IO.Path.Combine(BackupSettings.GetCommonDataFolder(), "Log")
            IO.Directory.CreateDirectory(pasta)
            SyncLock Trava
                IO.File.AppendAllText(IO.Path.Combine(pasta, Now.ToString("yyyy-MM-dd") & ".log"),
                                      Now.ToString("dd/MM/yyyy HH:mm:ss") & If(bErro, " [ERRO] ", " ") & linha & vbCrLf)
            End SyncLock
        Catch
            ' Falha ao gravar o log não interrompe o processo.
        End Try
    End Sub

    Public Shared Sub GravarLog(ByVal msg As String, ByVal bErro As Boolean, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, bErro, sb, detalhe)
    End Sub

    Public Shared Sub AddErrorLine(ByVal msg As String, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, True, sb, detalhe)
    End Sub

    Public Shared Sub AddInfoLine(ByVal msg As String, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, False, sb, detalhe)
    End Sub

    Public Shared Sub SaidaLogar(ByVal msg As String, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, True, sb, detalhe)
    End Sub

    Public Shared Sub SaidaInformar(ByVal msg As String, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, False, sb, detalhe)
    End Sub

    Public Shared Sub GravarLog(ByVal msg As String, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, False, sb, detalhe)
    End Sub

    Public Shared Sub GravarErro(ByVal msg As String, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, True, sb, detalhe)
    End Sub

    ''' <summary>
    ''' Envia o e-mail ao endereço da conta SMTP, com cópia para os endereços em copiaPara.
    ''' Devolve True quando enviado; o erro vem em erro.
    ''' </summary>
    Public Shared Function SendEmail(ByVal acesso As NORRARA.Rede.Mail.AcessoSMTP, ByVal assunto As String, ByVal corpo As String, ByRef erro As String, ByVal copiaPara As String) As Boolean
        erro = String.Empty
        Dim cliente As New NORRARA.Rede.Mail.SmtpClientSSL()
        Return cliente.EnviarEmailSmtp(acesso.Servidor, acesso.Email, acesso.Senha, acesso.Email, assunto, corpo, Nothing, erro,
                                       acesso.Porta, acesso.UsarSSL, 720, If(copiaPara, String.Empty).Trim(), String.Empty, String.Empty,
                                       String.Empty, If(acesso.LoginSMTP, String.Empty), Net.Mail.DeliveryNotificationOptions.None, acesso.GerarMessageId)
    End Function

    ''' <summary>
    ''' Pede ao servidor de liberação autorização para o envio à nuvem (ou avisa o resultado).
    ''' </summary>
    Public Shared Function ReportStatus(ByVal chave As String, ByVal mensagem As String, ByVal comErro As Boolean,
                                        ByRef permiteEnvio As Boolean, ByRef servidorAtivo As Boolean,
                                        ByRef erro As String, ByRef bucket As String) As Boolean
        Return ServicoPermissao.Consultar(chave, mensagem, comErro, permiteEnvio, servidorAtivo, erro, bucket)
    End Function

End Class
