Imports System.Net.Mail
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports NORRARA.Visual.Forms


Namespace Rede.Mail
    ''' <summary>
    ''' Sends one message per call and reports failure through the return value and ErrosRetorno,
    ''' never by throwing; any exception inside is caught and turned into text.
    ''' </summary>
    <System.Security.SecuritySafeCritical()>
    Public NotInheritable Class SmtpClientSSL
        ''' <param name="EmailParaCC">Ex.: "copia1@dominio.example,copia2@dominio.example"</param>
        ''' <param name="EmailParaCCO">Ex.: "copiaco1@dominio.example,copiaco2@dominio.example"</param>
        ''' <param name="ConfirmacaoLeitura">Indica que se deseja solicitar confirmação de envio e/ou abertura do e-mail</param>
        ''' <param name="EmailRemetente">Caso não seja especificado, será utilizado o e-mail do parâmetro UsuarioEmailSmtp como e-mail remetente.</param>
        ''' <param name="ErrosRetorno">Retorna os possíveis erros ocorridos na operação</param>
        ''' <param name="ServidorSmtp">Ex.: "smtp.gmail.com"</param>
        ''' <param name="PortaSmtp">Servidores Gmail, Terra e Hotmail utilizam a porta 587 para SSL. Para os demais, como UOL, as portas 25 e 465, ambas com SSL são as corretas</param>
        ''' <param name="EmailPara">Ex.: "email1@dominio.example,email2@dominio.example,email3@dominio.example"</param>
        ''' <param name="UsuarioEmailSmtp">Ex.: "usuario@dominio.example"</param>
        ''' <param name="UsarSSL">Permite adicionar conexão segura com servidor por SSL, que alguns servidores de e-mail requerem. Se UseDefault então os servidores que sabidamente requerem SSL serão conectados assim.</param>
        ''' <param name="EmailResponderPara">Ex.: "emailResponder@dominio.example". Caso não informado será utilizado o remetente como contato de resposta.</param>
        ''' <param name="UsuarioSmtp">Caso não seja especificado, será utilizado o e-mail do parâmetro UsuarioEmailSmtp para solicitar autenticação ao servidor de envio de e-mail.</param>
        ''' <param name="GerarMessageId">Indica se devemos gerar um ID aleatório como identificador da mensagem de envio e como os gerenciadores de e-mail buscam ignorar mensagens com este ID já existente, se enviar mais de um e-mail com tuda as opções iguais e o GerarMessageId = True, ela será enviada apenas uma vez e depois ignorada ao tentar chegar em nova duplicação.</param>
        Public Function EnviarEmailSmtp(ByVal ServidorSmtp As String, ByVal UsuarioEmailSmtp As String, ByVal SenhaSmtp As String, ByVal EmailPara As String,
                                        ByVal Assunto As String, ByVal Mensagem As String, Optional ByRef Anexos As List(Of String) = Nothing, Optional ByRef ErrosRetorno As String = "",
                                        Optional ByVal PortaSmtp As Integer = 25, Optional ByVal UsarSSL As TriState = TriState.UseDefault, Optional ByVal TimeOutSegundos As Integer = 720,
                                        Optional ByVal EmailParaCC As String = "", Optional ByVal EmailParaCCo As String = "", Optional ByVal EmailRemetente As String = "",
                                        Optional ByVal EmailResponderPara As String = "", Optional ByVal UsuarioSmtp As String = "", Optional ByVal ConfirmacaoLeitura As DeliveryNotificationOptions = DeliveryNotificationOptions.None,
                                        Optional ByVal GerarMessageId As Boolean = False) As Boolean
            Try
                If EmailPara Is Nothing OrElse EmailPara.Trim.Length = 0 Then
                    ErrosRetorno = "Informe um e-mail de destino para envio"
                    Return False
                End If

                If ServidorSmtp Is Nothing OrElse ServidorSmtp.Length = 0 Then
                    ErrosRetorno = "Informe um servidor de e-mails para envio"
                    Return False
                End If

                ' Gmail hosts get port 587 when the port is 25 or lower, and SSL when the caller
                ' left it at UseDefault.
                If ServidorSmtp.ToLower.Contains("gmail") Then
                    If PortaSmtp <= 25 Then
                        PortaSmtp = 587
                    End If
                    If UsarSSL = TriState.UseDefault Then
                        UsarSSL = TriState.True
                    End If
                End If

                ' Port 25 is never used: 25, 0 and negative ports all become 587, while 465 or 993
                ' stay as given.
                If PortaSmtp = 25 OrElse PortaSmtp <= 0 Then
                    PortaSmtp = 587
                End If

                Dim MailClient As New SmtpClient(ServidorSmtp, PortaSmtp)
                MailClient.DeliveryMethod = SmtpDeliveryMethod.Network
                ' Seconds to milliseconds: the default 720 gives 720000 ms. Above 2147483 seconds
                ' the Integer product overflows and the call returns False with the overflow
                ' message.
                MailClient.Timeout = TimeOutSegundos * 1000

                '--- Servidores que requerem SSL na porta 587, incluindo Office365
                If UsarSSL = TriState.UseDefault Then
                    ' True when the host contains any of these words, not only office365.
                    Dim Office365 = ServidorSmtp.ToLower.Contains("office365") OrElse ServidorSmtp.ToLower.Contains("gmail") OrElse ServidorSmtp.ToLower.Contains("hotmail") OrElse ServidorSmtp.ToLower.Contains("live") OrElse ServidorSmtp.ToLower.Contains("outlook")

                    ' Under UseDefault, ports 465 and 993 always use SSL, and port 587 uses it
                    ' only for the hosts above. A 587 connection to any other host goes without
                    ' SSL.
                    MailClient.EnableSsl = PortaSmtp = 993 OrElse PortaSmtp = 465 OrElse (PortaSmtp = 587 AndAlso Office365)
                Else
                    MailClient.EnableSsl = UsarSSL = TriState.True
                End If

                MailClient.UseDefaultCredentials = False
                ' In VB, Nothing = String.Empty is True, so both an empty and a Nothing
                ' UsuarioSmtp log in with UsuarioEmailSmtp.
                MailClient.Credentials = New Net.NetworkCredential(If(UsuarioSmtp = String.Empty, UsuarioEmailSmtp, UsuarioSmtp), SenhaSmtp)

                ' The body is sent as HTML only when it contains both "<p>" and "<br>", matched
                ' case-sensitively.
                Dim Html As Boolean = Mensagem.Contains("<p>") AndAlso Mensagem.Contains("<br>")

                EmailPara = EmailPara.Replace(";"c, ","c).Replace(" ", String.Empty).Trim
                While EmailPara.EndsWith(",")
                    EmailPara = EmailPara.Substring(0, EmailPara.Length - 1)
                End While

                While EmailPara.EndsWith(".")
                    EmailPara = EmailPara.Substring(0, EmailPara.Length - 1)
                End While

                If EmailRemetente.Trim.Length = 0 Then
                    EmailRemetente = If(UsuarioEmailSmtp.Contains("@"), UsuarioEmailSmtp, UsuarioEmailSmtp & "@" & ServidorSmtp)
                End If

                Dim Mail As New MailMessage(EmailRemetente, EmailPara, Assunto, Mensagem)

                If GerarMessageId Then
                    Mail.Headers.Add("Message-Id", $"<{Guid.NewGuid.ToString}@{ServidorSmtp}>")
                End If

                If ConfirmacaoLeitura <> DeliveryNotificationOptions.None Then
                    Mail.DeliveryNotificationOptions = ConfirmacaoLeitura
                    ' The read receipt goes to EmailResponderPara when given, otherwise to the
                    ' sender.
                    Mail.Headers.Add("Disposition-Notification-To", If(EmailResponderPara.Length > 0, EmailResponderPara, EmailRemetente))
                End If

                Mail.IsBodyHtml = Html
                Mail.Priority = MailPriority.High

                If EmailResponderPara.Trim.Length = 0 Then
                    EmailResponderPara = EmailRemetente
                End If

                Mail.ReplyToList.Add(New MailAddress(EmailResponderPara))
                If EmailParaCC.Trim.Length > 0 Then
                    ' MailAddressCollection.Add takes a comma-separated list here. Semicolons are
                    ' not converted as they are for EmailPara.
                    Mail.CC.Add(EmailParaCC.Trim.ToLower)
                End If
                If EmailParaCCo.Trim.Length > 0 Then
                    Mail.Bcc.Add(EmailParaCCo.Trim.ToLower)
                End If


                If Anexos IsNot Nothing Then
                    For Each AnexoPath As String In Anexos
                        If AnexoPath.Trim.Length > 0 Then
                            ' Blank entries are skipped. Each Attachment opens its file, so a
                            ' missing path throws and the whole send fails.
                            Mail.Attachments.Add(New Attachment(AnexoPath))
                        End If
                    Next
                End If

                ' Lets the form repaint before Send, which blocks until the server answers or the
                ' timeout ends.
                DoEvents()

                '--- Necessário para funcionar no Windows 10
                System.Net.WebRequest.DefaultWebProxy.Credentials = System.Net.CredentialCache.DefaultCredentials

                If MailClient.EnableSsl Then
                    ' This callback is process-wide, so it stays in effect for every later SSL
                    ' connection in the process, not only this send.
                    System.Net.ServicePointManager.ServerCertificateValidationCallback = Function(s As Object, certificate As X509Certificate, chain As X509Chain, policyErrors As SslPolicyErrors)
                                                                                             Return policyErrors = SslPolicyErrors.None ' aceita apenas certificados válidos
                                                                                         End Function
                End If
                Try
                    MailClient.Send(Mail)
                Finally
                    Try
                        ' Disposing releases the attachment file handles. Errors here are ignored so a
                        ' message already sent still returns True.
                        Mail.Attachments.Dispose()
                        Mail.Attachments.Clear()

                        Mail.Dispose()
                        MailClient.Dispose()
                    Catch
                    End Try
                End Try

                DoEvents()

                MailClient = Nothing
                Mail = Nothing
                Return True
            Catch ex As Exception
                ' Lists server, login and recipients for diagnosis, and never the password.
                ErrosRetorno = ex.Message & vbCrLf & "Servidor SMTP: " & ServidorSmtp & vbCrLf & "E-mail de acesso: " & UsuarioEmailSmtp & If(UsuarioSmtp = String.Empty, String.Empty, vbCrLf & "Usuario SMTP: " & UsuarioSmtp & ")") & vbCrLf & "E-mail de envio: " & EmailPara & ")"
                Return False
            End Try
        End Function
    End Class
End Namespace
