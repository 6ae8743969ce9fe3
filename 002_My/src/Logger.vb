Imports System.Text
Imports NORRARA.Rede.Mail

''' <summary>
''' Registro das execuções (arquivo de log na pasta de dados comum e o StringBuilder do chamador)
''' e envio de e-mails pelo SMTP configurado.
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
            Dim pasta As String = IO.Path.Combine(SyncEntry.GetCommonDataPath(), "Log")
            IO.Directory.CreateDirectory(pasta)
            SyncLock Trava
                IO.File.AppendAllText(IO.Path.Combine(pasta, Now.ToString("yyyy-MM-dd") & ".log"),
                                      Now.ToString("dd/MM/yyyy HH:mm:ss") & If(bErro, " [ERRO] ", " ") & linha & vbCrLf)
            End SyncLock
        Catch
            ' Falha ao gravar o log não interrompe o processo.
        End Try
    End Sub

    Public Shared Sub LogError(ByVal msg As String, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, True, sb, detalhe)
    End Sub

    Public Shared Sub LogError(ByVal msg As String, ByVal bErro As Boolean, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, bErro, sb, detalhe)
    End Sub

    Public Shared Sub LogInfo(ByVal msg As String, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, False, sb, detalhe)
    End Sub

    Public Shared Sub LogInfo(ByVal msg As String, ByVal bErro As Boolean, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, bErro, sb, detalhe)
    End Sub

    Public Shared Sub Write(ByVal msg As String, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, False, sb, detalhe)
    End Sub

    Public Shared Sub Write(ByVal msg As String, ByVal bErro As Boolean, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, bErro, sb, detalhe)
    End Sub

    Public Shared Sub WriteError(ByVal msg As String, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, True, sb, detalhe)
    End Sub

    Public Shared Sub WriteError(ByVal msg As String, ByVal bErro As Boolean, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, bErro, sb, detalhe)
    End Sub

    Public Shared Sub GravaLogErro(ByVal msg As String, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, True, sb, detalhe)
    End Sub

    Public Shared Sub GravaLogProcessamento(ByVal msg As String, ByVal sb As StringBuilder, ByVal detalhe As String)
        Registrar(msg, False, sb, detalhe)
    End Sub

    ''' <summary>
    ''' Envia o e-mail para o endereço da conta SMTP, com cópia para os endereços em copiaPara.
    ''' Devolve True quando enviado; o erro vem em erro.
    ''' </summary>
    Public Shared Function SendMail(ByVal acesso As AcessoSMTP, ByVal assunto As String, ByVal corpo As String, ByRef erro As String, ByVal copiaPara As String, ByVal remetente As String) As Boolean
        erro = String.Empty
        Dim cliente As New SmtpClientSSL()
        Return cliente.EnviarEmailSmtp(acesso.Servidor, acesso.Email, acesso.Senha, acesso.Email, assunto, corpo, Nothing, erro,
                                       acesso.Porta, acesso.UsarSSL, 720, If(copiaPara, String.Empty).Trim(), String.Empty, If(remetente, String.Empty),
                                       String.Empty, If(acesso.LoginSMTP, String.Empty), Net.Mail.DeliveryNotificationOptions.None, acesso.GerarMessageId)
    End Function

    Public Shared Function Write(ByVal acesso As AcessoSMTP, ByVal assunto As String, ByVal corpo As String, ByRef erro As String, ByVal copiaPara As String, ByVal remetente As String) As Boolean
        Return SendMail(acesso, assunto, corpo, erro, copiaPara, remetente)
    End Function

    ''' <summary>
    ''' E-mail de teste: devolve True quando NÃO foi possível enviar (a mensagem fica em msg).
    ''' </summary>
    Public Shared Function FalhouEnvioTeste(ByVal acesso As AcessoSMTP, ByVal assunto As String, ByVal corpo As String, ByRef msg As String, ByVal copiaPara As String, ByVal remetente As String) As Boolean
        Return Not SendMail(acesso, assunto, corpo, msg, copiaPara, remetente)
    End Function

End Class
