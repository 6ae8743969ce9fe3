' Uploads one configured file to a Google Cloud Storage bucket and keeps a local folder of marker
' files so that objects already sent are skipped on later runs. RunSync is the entry point: once
' the profile and preferences pass, it creates a CloudUploader, checks the connection data and the
' file stamp, asks the server for permission and a bucket name, and only then calls UploadFile.
' UploadFile builds the credential and a StorageClient. It then either sends the file whole or,
' when ConnectionParser judges it large, sends a leading CSV object, each part, and a closing CSV
' object, in that order. Every object goes through UploadArquivoGoogle, which checks and writes
' the markers and retries failed uploads. Storage progress becomes the AlterarStatusProgresso
' event, using the _tamanho, _parte and _total fields that UploadFile sets before uploading.
Imports System.IO
Imports System.Text
Imports Google.Apis.Auth.OAuth2
Imports Google.Cloud.Storage.V1

''' <summary>
''' Informações do destino de armazenamento na nuvem
''' </summary>
Partial Public Structure StorageTarget

    ''' <summary>
    ''' Identificação numérica
    ''' </summary>
    Public Number As Integer

    ''' <summary>
    ''' Descrição
    ''' </summary>
    Public Label As String

    ''' <summary>
    ''' Indica se está habilitado
    ''' </summary>
    Public Enabled As Boolean

    ''' <summary>
    ''' Conta utilizada
    ''' </summary>
    Public Account As ActivationChoice

    ''' <summary>
    ''' Pasta utilizada
    ''' </summary>
    Public Folder As String

    ''' <summary>
    ''' Chave .json do serviço
    ''' </summary>
    Public JsonCredentials As String

    ''' <summary>
    ''' Indica se foi configurado
    ''' </summary>
    Public IsSet As Boolean

    ''' <summary>
    ''' Indica se existe chave informada
    ''' </summary>
    ''' <returns></returns>
    Public Function HasCredentials() As Boolean
        ' True only when the JSON key text is not Nothing and holds at least one non-whitespace
        ' character.
        Return Not String.IsNullOrWhiteSpace(JsonCredentials)
    End Function

End Structure

''' <summary>
''' Responsável por ajustar o Google Bucket
''' </summary>
Public NotInheritable Class CloudUploader

#Region "Variaveis Privadas"

    ''' <summary>
    ''' indica que está em modo de desenvolvimento
    ''' </summary>
    Private EmModoDesenvolvimento As Boolean = False

    ''' <summary>
    ''' Nome da classe
    ''' </summary>
    Private _nomeClasse As String = "GoogleBucket"
    ''' <summary>
    ''' Divisor for the progress percentage in ProgressChanged; UploadFile sets it before any upload
    ''' starts, and a value of 0 is replaced by 1 there.
    ''' </summary>
    Private _tamanho As Long = 0

    ''' <summary>
    ''' Alterar status de progresso
    ''' </summary>
    Public Event AlterarStatusProgresso As ProgressCallback

    ''' <summary>
    ''' Part counter and part total passed with every progress event; UploadFile rewrites both
    ''' before each object it sends, so the event reports which part is in flight.
    ''' </summary>
    Private _parte As Integer
    Private _total As Integer
#End Region

#Region "Função Privada"

    ''' <summary>
    ''' Retorna o nome da classe
    ''' </summary>
    ''' <returns></returns>
    Public Function GetLogPrefix() As String
        ' Returns the text that starts every log line this instance writes.
        Return _nomeClasse
    End Function

    ''' <summary>
    ''' Ajusta o nome usado no log
    ''' </summary>
    ''' <param name="prefixo"></param>
    Public Sub SetLogPrefix(ByVal prefixo As String)
        ' RunSync sets this to the profile number, so log lines from different profiles can be
        ' told apart.
        _nomeClasse = prefixo
    End Sub

    ''' <summary>
    ''' Retorna a pasta de trabalho do GoogleBucket
    ''' </summary>
    ''' <returns></returns>
    Public Function EnsureLogFolder() As String

        'Pasta geral
        Dim arquivo As String = SyncEntry.GetCommonDataPath() & "\GoogleBucket"

        'Confirma se não existe
        If Not NORRARA.Arquivos.DirExiste(arquivo, True) Then
            ' Created on first use, so marker files can always be written under the common data
            ' path.
            NORRARA.Arquivos.CriarPasta(arquivo)
        End If

        'Retorna a pasta
        Return arquivo

    End Function

    ''' <summary>
    ''' Verifica se o arquivo já consta como sendo upado 
    ''' </summary>
    ''' <param name="arquivo"></param>
    ''' <returns></returns>
    Public Function FileExists(ByVal arquivo As String) As Boolean

        Try
            ' The marker path is the folder path with the cloud object name appended directly to
            ' it, so the same name always maps to the same marker file.
            Return NORRARA.Arquivos.ArquivoExiste(EnsureLogFolder() & arquivo)
        Catch
            ' Any failure while checking counts as "not uploaded", so the upload is attempted
            ' rather than skipped.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Verifica que o arquivo já foi feito upload
    ''' </summary>
    ''' <param name="arquivo"></param>
    Public Sub WriteIfMissing(ByVal arquivo As String, ByVal ignorar As Boolean)

        ' Writes the marker only if it is absent, so repeated successes never rewrite it; any I/O
        ' error is swallowed and the upload result stands.
        Try
            If Not NORRARA.Arquivos.ArquivoExiste(EnsureLogFolder() & arquivo) Then
                NORRARA.Arquivos.GravarArquivoTexto(EnsureLogFolder() & arquivo, "Já foi carregado o arquivo")
            End If
        Catch
            'Ignora o erro caso já tenha sido feito upload
        End Try

    End Sub

    ''' <summary>
    ''' Cria uma conexão com o Google Bucket
    ''' </summary>
    ''' <param name="chaveServidor"></param>
    ''' <returns></returns>
    Private Function CriarConexao(ByVal chaveServidor As String, ByRef retornoErro As String) As GoogleCredential

        ' Parses the service account JSON key; on a parse error the message goes to both
        ' retornoErro and the error log, and Nothing is returned for UploadFile to test.
        Dim credential As GoogleCredential

        Try

            credential = GoogleCredential.FromJson(chaveServidor)

        Catch ex As Exception
            retornoErro = ex.Message
            Logger.GravaLogErro(_nomeClasse & " - CriarConexao", Nothing, retornoErro)
            Return Nothing
        End Try

        Return credential

    End Function

    ''' <summary>
    ''' Envia arquivo para o GoogleBucket
    ''' </summary>
    ''' <param name="conexao"></param>
    ''' <param name="arquivoCloud"></param>
    ''' <param name="nomeArquivoFisico"></param>
    ''' <param name="retornoErro"></param>
    ''' <returns></returns>
    Public Function UploadFile(ByVal conexao As ConnectionParser.ConnectionInfo, ByVal nomeArquivoFisico As String, ByVal arquivoCloud As String, ByRef retornoErro As String) As Boolean

        ' Any exception not handled further down, including the rethrow after the fifth failed
        ' part attempt, ends in the Catch at the bottom with its message in retornoErro.
        Try

            'Ajusta o nome, caso esteja em branco
            If String.IsNullOrWhiteSpace(arquivoCloud) Then
                ' With no cloud name given, the object is named after the local file, e.g.
                ' "C:\dados\base.bak" becomes "base.bak"; RunSync always passes an empty name, so
                ' this path is the normal one.
                arquivoCloud = Path.GetFileName(nomeArquivoFisico)
            End If

            'Tenta abrir o servidor do Google Bucket
            If EmModoDesenvolvimento Then
                Logger.GravaLogProcessamento("" & _nomeClasse & "CriarConexao", Nothing, String.Empty)
            End If

            Dim credencial As GoogleCredential = CriarConexao(conexao.ConteudoChave, retornoErro)

            'Dependendo do processo traz uma tela de erro
            If EmModoDesenvolvimento Then
                Logger.GravaLogProcessamento("" & _nomeClasse & "CriarConexaoPastaGoogleBucket", Nothing, String.Empty)
            End If

            ' retornoErro already holds the parse message set by CriarConexao, so the caller still
            ' gets the reason.
            If credencial Is Nothing Then

                If EmModoDesenvolvimento Then
                    Logger.GravaLogProcessamento("" & _nomeClasse & "Erro ao abrir conexão com o Google Bucket", Nothing, String.Empty)
                End If

                Return False

            End If

            ' A blank storage address setting leaves BaseUri as Nothing, so the builder keeps the
            ' library's default endpoint; a filled one redirects every request to that address.
            Dim storage As StorageClient = New StorageClientBuilder With {.Credential = credencial, .BaseUri = If(String.IsNullOrWhiteSpace(My.Settings.EnderecoArmazenamentoNuvem), Nothing, My.Settings.EnderecoArmazenamentoNuvem)}.Build()

            'Tenta abrir o servidor do Google Bucket
            If EmModoDesenvolvimento Then
                Logger.GravaLogProcessamento("" & _nomeClasse & "CriarConexaoPastaGoogleBucket", Nothing, String.Empty)
            End If

            Dim arquivo As New ConnectionParser(nomeArquivoFisico)

            'Tenta abrir o servidor do Google Bucket
            If EmModoDesenvolvimento Then
                Logger.GravaLogProcessamento("" & _nomeClasse & "SeparaPartes", Nothing, String.Empty)
            End If

            ' Stored in _tamanho as the denominator for every progress percentage of this run.
            _tamanho = arquivo.RetornaMilleseconds()

            Dim progresso As New Progress(Of Google.Apis.Upload.IUploadProgress)

            If EmModoDesenvolvimento Then
                Logger.GravaLogProcessamento("" & _nomeClasse & "Criando o progresso de subida do arquivo", Nothing, String.Empty)
            End If

            ' One Progress object serves every upload of this call; the handler is detached again
            ' on every exit path that reaches cleanup.
            AddHandler progresso.ProgressChanged, AddressOf ProgressChanged

            ' Large files are split and sent as several objects; others go as a single object.
            If arquivo.EhGrande() Then

                If EmModoDesenvolvimento Then
                    Logger.GravaLogProcessamento("" & _nomeClasse & "Subida de arquivos em partes", Nothing, String.Empty)
                End If

                Dim partes() As ConnectionParser.UploadChunk = arquivo.DividirArquivo(arquivoCloud)

                If EmModoDesenvolvimento Then
                    Logger.GravaLogProcessamento("" & _nomeClasse & "Subida de arquivos em partes", Nothing, String.Empty)
                End If

                ' _parte is 0 and _total is the part count while the leading CSV goes up; that
                ' upload passes no progress object, so it raises no events.
                _parte = 0
                _total = partes.Length

                ' The returned text is turned into bytes and sent as "<name>ArquivoMontar.csv"
                ' before any part, so it is in the bucket before the parts.
                Dim retornoErroMontarParte As String = arquivo.MontarArquivoParte(arquivoCloud, partes, False)

                Dim parteMontar As New MemoryStream(NORRARA.Conversoes.ConverteStringParaBytes(retornoErroMontarParte))

                If EmModoDesenvolvimento Then
                    Logger.GravaLogProcessamento("" & _nomeClasse & "", Nothing, String.Empty)
                End If

                'Faz upload do arquivo, caso ocorra falha, ele faz upload do cabeçalho
                If UploadArquivoGoogle(storage, conexao.DadosBucket, arquivoCloud & "ArquivoMontar.csv", parteMontar, Nothing, retornoErro) Then

                    parteMontar.Flush()
                    parteMontar.Dispose()
                    parteMontar = Nothing

                    If EmModoDesenvolvimento Then
                        Logger.GravaLogProcessamento("" & _nomeClasse & "", Nothing, String.Empty)
                    End If

                Else

                    parteMontar.Flush()
                    parteMontar.Dispose()
                    parteMontar = Nothing
                    RemoveHandler progresso.ProgressChanged, AddressOf ProgressChanged
                    progresso = Nothing
                    arquivo.ApagaArquivosTemporarios()
                    arquivo = Nothing
                    storage.Dispose()
                    storage = Nothing

                    If EmModoDesenvolvimento Then
                        Logger.GravaLogProcessamento("" & _nomeClasse & "Erro no Upload da pasta", Nothing, String.Empty)
                    End If

                    Return False

                End If

                ' From here _parte runs ahead of the part index by one: with three parts the
                ' objects are "<name>_Parte0" to "<name>_Parte2" while the events report parts 1
                ' to 3 of 3.
                _parte += 1

                For Each p As ConnectionParser.UploadChunk In partes

                    Dim ArquivoEnviado As String = arquivoCloud & "_Parte" & _parte - 1
                    Dim enviou As Boolean = False
                    Dim tentativa As Integer = 1

                    ' An exception thrown while building the part stream or uploading repeats the
                    ' same part, up to five attempts; the fifth exception ends the whole method
                    ' through the outer Catch, with its message in retornoErro. A False result from
                    ' UploadArquivoGoogle, which has already made up to five attempts, ends the
                    ' whole method too.
                    Do

                        Try

                            'Enviando informa
                            If EmModoDesenvolvimento Then
                                Logger.GravaLogProcessamento("" & _nomeClasse & "Enviando Parte " & _parte & "", Nothing, String.Empty)
                            End If

                            'Faz upload do arquivo, caso ocorra falha, ele faz upload do cabeçalho
                            If UploadArquivoGoogle(storage, conexao.DadosBucket, ArquivoEnviado, arquivo.CriaLeitorMemoria(p), progresso, retornoErro) Then

                                If EmModoDesenvolvimento Then
                                    Logger.GravaLogProcessamento("" & _nomeClasse & "Upload da parte " & _parte & "", Nothing, String.Empty)
                                End If

                            Else

                                If EmModoDesenvolvimento Then
                                    Logger.GravaLogProcessamento("" & _nomeClasse & "Erro no upload da parte " & _parte & "", Nothing, String.Empty)
                                End If

                                RemoveHandler progresso.ProgressChanged, AddressOf ProgressChanged
                                progresso = Nothing
                                arquivo.ApagaArquivosTemporarios()
                                arquivo = Nothing
                                ' This exit does not dispose the StorageClient, unlike the other
                                ' failure paths.
                                Return False
                            End If

                            enviou = True

                        Catch ex As Exception
                            If EmModoDesenvolvimento Then
                                Logger.GravaLogProcessamento("" & _nomeClasse & "Erro " & _parte & "", Nothing, ex.Message)
                            End If
                            enviou = False
                            tentativa += 1
                            ' After the fifth exception the same exception is rethrown to the
                            ' method's outer Catch, which returns False with its message.
                            If tentativa > 5 Then Throw
                        End Try

                    Loop Until enviou

                    _parte += 1

                Next

                ' Called with True after every part is in, and its text is uploaded as
                ' "<name>Final.csv", so that object only appears once all parts have been sent.
                Dim retornoMontarFinal As String = arquivo.MontarArquivoParte(arquivoCloud, partes, True)

                Dim parteFinal As New MemoryStream(NORRARA.Conversoes.ConverteStringParaBytes(retornoMontarFinal))

                If EmModoDesenvolvimento Then
                    Logger.GravaLogProcessamento("" & _nomeClasse & "", Nothing, String.Empty)
                End If

                'Faz upload do arquivo, caso ocorra falha, ele faz upload do cabeçalho
                If UploadArquivoGoogle(storage, conexao.DadosBucket, arquivoCloud & "Final.csv", parteFinal, Nothing, retornoErro) Then

                    parteFinal.Flush()
                    parteFinal.Dispose()
                    parteFinal = Nothing

                    'Enviando informa
                    If EmModoDesenvolvimento Then
                        Logger.GravaLogProcessamento("" & _nomeClasse & "Subido com sucesso o arquivo ", Nothing, String.Empty)
                    End If

                Else

                    ' Same teardown as the other failures, ending with the temporary files removed
                    ' before returning False.
                    storage.Dispose()
                    storage = Nothing
                    parteFinal.Flush()
                    parteFinal.Dispose()
                    parteFinal = Nothing
                    RemoveHandler progresso.ProgressChanged, AddressOf ProgressChanged
                    progresso = Nothing
                    arquivo.ApagaArquivosTemporarios()
                    arquivo = Nothing

                    If EmModoDesenvolvimento Then
                        Logger.GravaLogProcessamento("" & _nomeClasse & "Erro no upload da pasta os arquivos separados", Nothing, String.Empty)
                    End If

                    Return False
                End If

            Else
                ' A single object is reported as part 1 of 1 in every progress event.
                _parte = 1
                _total = 1

                If EmModoDesenvolvimento Then
                    Logger.GravaLogProcessamento("" & _nomeClasse & "Apenas deu upload no arquivo sem partes", Nothing, String.Empty)
                End If

                ' The parameterless CriaLeitorMemoria supplies the whole file as one stream.
                If UploadArquivoGoogle(storage, conexao.DadosBucket, arquivoCloud, arquivo.CriaLeitorMemoria(), progresso, retornoErro) Then

                    If EmModoDesenvolvimento Then
                        Logger.GravaLogProcessamento("" & _nomeClasse & "Upload do aquivo sem partes feito com sucesso", Nothing, String.Empty)
                    End If

                Else

                    storage.Dispose()
                    storage = Nothing
                    RemoveHandler progresso.ProgressChanged, AddressOf ProgressChanged
                    progresso = Nothing
                    arquivo.ApagaArquivosTemporarios()
                    arquivo = Nothing

                    If EmModoDesenvolvimento Then
                        Logger.GravaLogProcessamento("" & _nomeClasse & "Erro ao realizar o upload de um arquivo sem partes", Nothing, String.Empty)
                    End If

                    Return False

                End If

            End If

            ' Success teardown: disposes the client, detaches the progress handler and deletes the
            ' temporary files ConnectionParser produced.
            storage.Dispose()
            storage = Nothing
            RemoveHandler progresso.ProgressChanged, AddressOf ProgressChanged
            progresso = Nothing
            arquivo.ApagaArquivosTemporarios()
            arquivo = Nothing

            If EmModoDesenvolvimento Then
                Logger.GravaLogProcessamento("" & _nomeClasse & "Finalizado com Sucesso", Nothing, String.Empty)
            End If

            Return True

        Catch ex As Exception
            ' Only the message survives; the stream, client and temporary files are not cleaned up
            ' on this path.
            retornoErro = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Faz o upload do arquivo para a nuvem
    ''' </summary>
    ''' <param name="arquivo"></param>
    ''' <param name="caminhoArquivoCloud"></param>
    ''' <returns></returns>
    Private Function UploadArquivoGoogle(ByVal storage As StorageClient, ByVal bucket As String, ByVal caminhoArquivoCloud As String,
                                         ByVal arquivo As Stream, ByVal progresso As Progress(Of Google.Apis.Upload.IUploadProgress), ByRef retornoErro As String) As Boolean

        'Se já foi feito upload, não envia novamente
        If FileExists(caminhoArquivoCloud) Then

            ' Already marked as sent: returns True without contacting the bucket; the log reads
            ' arquivo.Length, so the stream must report its length.
            Logger.GravaLogProcessamento(_nomeClasse & ":Arquivo já existe.:" & bucket & "-" & caminhoArquivoCloud & "-Tamanho:" & arquivo.Length & ":...", Nothing, String.Empty)
            Return True

        Else

            ' Cleared so that a successful upload leaves no earlier message behind.
            retornoErro = String.Empty

            Dim i As Integer = 1

            ' Up to five attempts; each failed attempt other than Forbidden logs its attempt
            ' number, waits through NORRARA.Visual.Forms.Sleep(60), then tries again.
            While i <= 5

                Try

                    Logger.GravaLogProcessamento(_nomeClasse & ":Upload.:" & bucket & "-" & caminhoArquivoCloud & "-Tamanho:" & arquivo.Length & ":...", Nothing, String.Empty)

                    If arquivo.CanSeek Then
                        ' Rewinding lets a retry resend from the first byte after a failed attempt
                        ' has read part of the stream.
                        arquivo.Position = 0
                    End If

                    ' No content type and no upload options are passed; progress goes to the
                    ' shared Progress object, or nowhere when it is Nothing.
                    storage.UploadObject(bucket, caminhoArquivoCloud, Nothing, arquivo, Nothing, progresso)

                    Logger.GravaLogProcessamento(_nomeClasse & ":Finalizado.:" & bucket & "-" & caminhoArquivoCloud & "-Tamanho:" & arquivo.Length & ":...", Nothing, String.Empty)

                    ' The marker is written only after UploadObject returns, so later calls skip
                    ' this object.
                    WriteIfMissing(caminhoArquivoCloud, True)

                    Return True

                Catch ex As Google.GoogleApiException
                    ' Cloud Storage needs delete permission to replace an existing object, so a
                    ' Forbidden error naming storage.objects.delete is taken as "already there"
                    ' and counts as success. Any other Forbidden returns False at once without
                    ' retrying, though the marker is written in both cases.
                    If ex.HttpStatusCode = System.Net.HttpStatusCode.Forbidden Then
                        WriteIfMissing(caminhoArquivoCloud, True)
                        Logger.GravaLogProcessamento(_nomeClasse & ":Arquivo já existe.:" & bucket & "-" & caminhoArquivoCloud & "-Tamanho:" & arquivo.Length & ":...", Nothing, String.Empty)
                        Return ex.Message.ToLower().Contains("not have storage.objects.delete access")
                    End If

                    retornoErro = ex.Message
                    Logger.GravaLogErro(_nomeClasse & ":Upload.:" & bucket & "-" & caminhoArquivoCloud & "-Tamanho:" & arquivo.Length & ".:Erro." & i & ":.", Nothing, retornoErro)

                    ' Same wait as the generic branch, keeping the attempt count shared across
                    ' both kinds of error.
                    NORRARA.Visual.Forms.Sleep(60)
                    i += 1
                Catch ex As Exception
                    retornoErro = ex.Message
                    Logger.GravaLogErro(_nomeClasse & ":Upload.:" & bucket & "-" & caminhoArquivoCloud & "-Tamanho:" & arquivo.Length & ".:Erro." & i & ":.", Nothing, retornoErro)
                    NORRARA.Visual.Forms.Sleep(60)
                    i += 1
                End Try

            End While

            ' Five failures: retornoErro keeps the last attempt's message.
            Return False

        End If

    End Function

    ''' <summary>
    ''' Alterando status da barra de progresso de upload
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ProgressChanged(sender As Object, e As Google.Apis.Upload.IUploadProgress)
        ' Only Uploading reports are forwarded; the percentage is BytesSent*100/_tamanho, e.g.
        ' 5,000,000 sent of 20,000,000 gives 25, and CInt rounds the result.
        If e.Status = Google.Apis.Upload.UploadStatus.Uploading Then
            RaiseEvent AlterarStatusProgresso(CInt((e.BytesSent * 100) / If(_tamanho = 0, 1, _tamanho)), _parte, _total)
        End If
    End Sub

#End Region

#Region "Função Publica"

    ''' <summary>
    ''' Executa o envio do arquivo configurado para o Google Bucket
    ''' </summary>
    ''' <param name="configuracao"></param>
    ''' <param name="log"></param>
    ''' <param name="retornoErro"></param>
    ''' <returns></returns>
    Public Shared Function RunSync(ByVal configuracao As ConfigManager, ByRef log As StringBuilder, ByRef retornoErro As String) As Boolean

        ' Cleared first so a configuration that fails a gate returns an empty message.
        retornoErro = String.Empty

        Dim prefixo As String
        Dim conexao As ConnectionParser.ConnectionInfo
        Dim ocorreuErro As Boolean
        Dim uploader As CloudUploader

        If configuracao IsNot Nothing Then

            ' The profile number becomes the log prefix for this run and for the uploader.
            prefixo = "" & configuracao.GetProfile().Number & ""
            ' Starts as True and only a successful UploadFile clears it, so every other path
            ' through the method returns False.
            ocorreuErro = True

            Dim autorizado As Boolean
            Dim habilitado As Boolean
            Dim bucketServidor As String
            Dim cronometro As NORRARA.Timer
            Dim preferencias As OptionalValue = configuracao.GetPreferences()

            ' Each of the first three gates only logs and skips the upload; the uploader is never
            ' created for them.
            If Not configuracao.GetProfile().Enabled Then
                Logger.GravaLogErro(prefixo & "", log, String.Empty)
            ElseIf Not configuracao.IsOtherFlagSet() Then
                Logger.GravaLogErro(prefixo & "", log, String.Empty)
            ElseIf Not preferencias.IsActive() Then
                Logger.GravaLogErro(prefixo & "", log, String.Empty)
            Else

                ' A new uploader per run, so the progress fields start fresh each time.
                uploader = New CloudUploader()
                uploader.SetLogPrefix(prefixo)

                'Lê os dados da conexão
                conexao = ConnectionParser.Interpretar(preferencias.Value)

                ' All three connection values (server address, bucket and key) are required; a
                ' blank one logs and skips.
                If String.IsNullOrWhiteSpace(conexao.Endereco) OrElse String.IsNullOrWhiteSpace(conexao.DadosBucket) OrElse String.IsNullOrWhiteSpace(conexao.ConteudoChave) Then
                    Logger.GravaLogErro(prefixo & "", log, String.Empty)
                Else

                    ' Without the file stamp's file there is nothing to send, so the run only
                    ' logs.
                    If configuracao.GetFileStamp().Existe() Then

                        ' These start as "refused" and empty, so a failed server call that sets
                        ' nothing leads to the rejection branch below.
                        autorizado = False
                        habilitado = False
                        bucketServidor = String.Empty

                        'Informa o servidor sobre o envio
                        If Not ConnectionParser.NotificarServidor(conexao.Endereco, prefixo & "" & NORRARA.Arquivos.RetornaTamanhoArquivoMB(configuracao.GetFileStamp().CaminhoArquivo) & "", False, autorizado, habilitado, retornoErro, bucketServidor) Then
                            Logger.GravaLogErro(prefixo & "" & retornoErro, log, String.Empty)
                        End If

                        If autorizado AndAlso habilitado Then

                            ' The bucket the server returned must match the configured one,
                            ' ignoring case under the invariant culture; a mismatch is reported
                            ' back as an error.
                            If bucketServidor.Equals(conexao.DadosBucket, StringComparison.InvariantCultureIgnoreCase) Then

                                cronometro = New NORRARA.Timer()

                                Logger.GravaLogProcessamento(prefixo & "" & NORRARA.Arquivos.RetornaTamanhoArquivoMB(configuracao.GetFileStamp().CaminhoArquivo) & "", log, String.Empty)

                                retornoErro = String.Empty

                                ' Passing an empty cloud name makes UploadFile name the object
                                ' after the local file.
                                If uploader.UploadFile(conexao, configuracao.GetFileStamp().CaminhoArquivo, String.Empty, retornoErro) Then
                                    Logger.GravaLogProcessamento(prefixo & "" & cronometro.ElapsedTimeText(True) & "", log, String.Empty)
                                    ocorreuErro = False
                                Else
                                    Logger.GravaLogErro(prefixo & "" & cronometro.ElapsedTimeText(True) & "" & retornoErro, log, String.Empty)
                                End If

                                'Devolve o resultado ao servidor
                                If ocorreuErro Then
                                    Dim mensagemErro As String = prefixo & ""
                                    Logger.GravaLogErro(mensagemErro, log, String.Empty)
                                    ConnectionParser.NotificarServidor(conexao.Endereco, mensagemErro, True, False, False, String.Empty, String.Empty)
                                Else
                                    Dim mensagemSucesso As String = prefixo & ""
                                    Logger.GravaLogProcessamento(mensagemSucesso, log, String.Empty)
                                    ConnectionParser.NotificarServidor(conexao.Endereco, mensagemSucesso, False, False, False, String.Empty, String.Empty)
                                End If

                            Else

                                Dim mensagemBucket As String = prefixo & "" & bucketServidor & "" & conexao.DadosBucket & ""
                                Logger.GravaLogErro(mensagemBucket, log, String.Empty)
                                ConnectionParser.NotificarServidor(conexao.Endereco, mensagemBucket, True, False, False, String.Empty, String.Empty)

                            End If

                        Else

                            ' Permission was refused or disabled; the refusal is logged and
                            ' reported back as an error.
                            Dim mensagemLiberacao As String = prefixo & "" & If(autorizado, "", "") & "" & If(habilitado, "", "") & ""
                            Logger.GravaLogErro(mensagemLiberacao, log, String.Empty)
                            ConnectionParser.NotificarServidor(conexao.Endereco, mensagemLiberacao, True, False, False, String.Empty, String.Empty)

                        End If

                    Else
                        Logger.GravaLogErro(prefixo & "", log, String.Empty)
                    End If

                End If

                uploader = Nothing

            End If

            configuracao = Nothing

            Return Not ocorreuErro

        End If

        ' A Nothing configuration returns False with retornoErro empty.
        Return False

    End Function

#End Region

    ''' <summary>
    ''' Delegate do alterar arquivo
    ''' </summary>
    Public Delegate Sub ProgressCallback(ByVal progresso As Integer, ByVal parte As Integer, ByVal total As Integer)

End Class
