Imports NORRARA

''' <summary>
''' Classe com as funções de transferência via Google Cloud Storage para o programa de monitoramento
''' </summary>
Public NotInheritable Class JobProcessor

#Region " METODOS PÚBLICOS "

    ''' <summary>
    ''' Executa a rotina de transferência do arquivo de backup via Google Cloud Storage
    ''' </summary>
    ''' <param name="classe_licenciamento">Instância da classe BackupSettings com os dados da rotina de backup</param>
    ''' <param name="relatorio_verificacao">StringBuilder com o texto do relatório de execução</param>
    ''' <param name="mensagem_erro">Texto com a mensagem de erro ocorrida</param>
    ''' <returns>True em caso de sucesso, False em caso de erro ou impossibilidade de execução</returns>
    Public Shared Function TryProcessJob(ByVal classe_licenciamento As BackupSettings, ByRef relatorio_verificacao As System.Text.StringBuilder,
                                         ByRef mensagem_erro As String) As Boolean

        Dim retorno As Boolean

        'Limpa a mensagem de erro
        mensagem_erro = String.Empty

        ' With no settings instance the method returns False and adds nothing to the report, but
        ' the error message has already been cleared.
        If classe_licenciamento IsNot Nothing Then

            'Inicializa as variaveis
            Dim inicio_mensagem As String = StringResolver.Lookup(1702745560) & CStr(classe_licenciamento.GetSlotNumber()) & StringResolver.Lookup(1702741093)
            Dim falha_envio As Boolean
            Dim classe_auxiliar As CloudStorageUploader
            Dim dados As CloudStorageUploader.StorageSettings

            'Inicializa as variaveis de retorno
            falha_envio = True

            Dim permite_envio As Boolean
            Dim servidor_ativo As Boolean
            Dim bucket_servidor As String
            Dim timer_envio As NORRARA.Timer
            Dim mensagem_falha As String
            Dim mensagem_sucesso As String
            Dim mensagem_bucket As String
            Dim mensagem_servidor As String
            ' The record is loaded before the active check, so this runs even for an inactive job.
            Dim dados_registro As BackupSettings.BackupRecord = BackupSettings.LoadRecord()

            'Verifica se a rotina está ativa
            If Not classe_licenciamento.IsActive() Then

                Logger.AddErrorLine(inicio_mensagem & StringResolver.Lookup(1702745581), relatorio_verificacao, String.Empty)

            ElseIf Not classe_licenciamento.IsSilent() Then

                Logger.AddErrorLine(inicio_mensagem & StringResolver.Lookup(1702745097), relatorio_verificacao, String.Empty)

            ElseIf Not dados_registro.HasData() Then

                Logger.AddErrorLine(inicio_mensagem & StringResolver.Lookup(1702745133), relatorio_verificacao, String.Empty)

            Else

                'Inicializa as variaveis
                classe_auxiliar = New CloudStorageUploader

                'Informa o texto personalizado
                classe_auxiliar.SetLogPrefix(inicio_mensagem)

                'Recupera os parametros de configuração do Cloud Storage
                dados = classe_auxiliar.LoadSettings(dados_registro.Data)
                ' The key segment, bucket name and credential are all required; an empty or
                ' whitespace-only value counts as missing and stops the job.
                If String.IsNullOrWhiteSpace(dados.KeySegment) OrElse String.IsNullOrWhiteSpace(dados.BucketName) OrElse String.IsNullOrWhiteSpace(dados.CredentialJson) Then

                    Logger.AddErrorLine(inicio_mensagem & StringResolver.Lookup(1702745172), relatorio_verificacao, String.Empty)

                Else

                    'Verifica se é necessário enviar o arquivo de backup
                    If classe_licenciamento.GetIniInfo().NeedsUpload() Then

                        'Inicializa as variaveis
                        permite_envio = False
                        servidor_ativo = False
                        bucket_servidor = String.Empty

                        'Consulta o servidor antes do envio
                        If Not Logger.ReportStatus(dados.KeySegment, inicio_mensagem & StringResolver.Lookup(1702745226) & NORRARA.Arquivos.RetornaTamanhoArquivoMB(classe_licenciamento.GetIniInfo().FilePath, 0, 0) & StringResolver.Lookup(1702745346),
                                                   False, permite_envio, servidor_ativo, mensagem_erro, bucket_servidor) Then

                            ' A failed server query is only logged here; the flow continues to the
                            ' flag check, which then writes and sends the refusal message.
                            Logger.AddErrorLine(inicio_mensagem & StringResolver.Lookup(1702745256) & mensagem_erro, relatorio_verificacao, String.Empty)

                        End If

                        ' Both flags start False and the upload needs both True, so a server query
                        ' that fails or does not set them skips the upload and reports the refusal
                        ' below.
                        If permite_envio = True AndAlso servidor_ativo = True Then

                            'Verifica se o bucket informado pelo servidor confere
                            If bucket_servidor.Equals(dados.BucketName, StringComparison.InvariantCultureIgnoreCase) Then

                                'Realiza o upload do arquivo de backup para o google cloud storage
                                timer_envio = New NORRARA.Timer

                                Logger.AddInfoLine(inicio_mensagem & StringResolver.Lookup(1702745226) & NORRARA.Arquivos.RetornaTamanhoArquivoMB(classe_licenciamento.GetIniInfo().FilePath, 0, 0) & StringResolver.Lookup(1702745346), relatorio_verificacao, String.Empty)

                                ' Clear the text left by the server query so an upload failure
                                ' shows only the upload error.
                                mensagem_erro = String.Empty

                                If classe_auxiliar.UploadFile(dados, classe_licenciamento.GetIniInfo().FilePath, String.Empty, mensagem_erro) Then

                                    Logger.AddInfoLine(inicio_mensagem & StringResolver.Lookup(1702745307) & timer_envio.ElapsedTimeText(True) & StringResolver.Lookup(1702745334), relatorio_verificacao, String.Empty)

                                    ' This is the only place the failure flag is cleared, so every
                                    ' other path makes the method return False, including a job
                                    ' that needs no upload.
                                    falha_envio = False

                                Else

                                    Logger.AddErrorLine(inicio_mensagem & StringResolver.Lookup(1702745869) & timer_envio.ElapsedTimeText(True) & StringResolver.Lookup(1702745890) & mensagem_erro, relatorio_verificacao, String.Empty)

                                End If

                                'Salva o envio da auditoria
                                If falha_envio Then

                                    ' The failure is written to the report and also sent to the
                                    ' server for auditing.
                                    mensagem_falha = inicio_mensagem & StringResolver.Lookup(1702745912)
                                    Logger.AddErrorLine(mensagem_falha, relatorio_verificacao, String.Empty)
                                    Logger.ReportStatus(dados.KeySegment, mensagem_falha, True, False, False, String.Empty, String.Empty)

                                Else

                                    ' The success is written to the report and also sent to the
                                    ' server for auditing.
                                    mensagem_sucesso = inicio_mensagem & StringResolver.Lookup(1702745956)
                                    Logger.AddInfoLine(mensagem_sucesso, relatorio_verificacao, String.Empty)
                                    Logger.ReportStatus(dados.KeySegment, mensagem_sucesso, False, False, False, String.Empty, String.Empty)

                                End If

                            Else

                                ' The bucket names did not match, ignoring case, so nothing is
                                ' uploaded and the mismatch goes to both the report and the
                                ' server.
                                mensagem_bucket = inicio_mensagem & StringResolver.Lookup(1702745993) & bucket_servidor & StringResolver.Lookup(1702745628) & dados.BucketName & StringResolver.Lookup(1702745646)
                                Logger.AddErrorLine(mensagem_bucket, relatorio_verificacao, String.Empty)
                                Logger.ReportStatus(dados.KeySegment, mensagem_bucket, True, False, False, String.Empty, String.Empty)

                            End If

                        Else

                            ' Include the value of each flag so the message shows which server
                            ' condition blocked the upload.
                            mensagem_servidor = inicio_mensagem & StringResolver.Lookup(1702745653) & If(permite_envio, StringResolver.Lookup(1702745725), StringResolver.Lookup(1702745719)) & StringResolver.Lookup(1702745739) & If(servidor_ativo, StringResolver.Lookup(1702745725), StringResolver.Lookup(1702745719)) & StringResolver.Lookup(1702745646)
                            Logger.AddErrorLine(mensagem_servidor, relatorio_verificacao, String.Empty)
                            Logger.ReportStatus(dados.KeySegment, mensagem_servidor, True, False, False, String.Empty, String.Empty)

                        End If

                    Else

                        ' No upload is needed; this is logged as an error and the method returns
                        ' False.
                        Logger.AddErrorLine(inicio_mensagem & StringResolver.Lookup(1702745752), relatorio_verificacao, String.Empty)

                    End If

                End If

                'Finaliza as variaveis
                classe_auxiliar = Nothing

            End If

            'Finaliza as variaveis
            classe_licenciamento = Nothing

            'Seta a variavel de retorno
            retorno = Not falha_envio

        Else

            'Seta a variavel de retorno
            retorno = False

        End If

        'Retorna o valor
        Return retorno

    End Function

#End Region

End Class
