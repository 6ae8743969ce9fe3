Imports NORRARA.Seguranca
Imports Google.Apis.Auth.OAuth2
Imports System.IO

Public NotInheritable Class CloudStorageUploader

    ''' <summary>
    ''' From the handler's use: percent, current block index, block count.
    ''' </summary>
    Public Delegate Sub UploadProgressHandler(p As Integer, m As Integer, t As Integer)

    Public Structure StorageSettings
        Dim KeySegment As String
        Dim BucketName As String
        Dim CredentialJson As String
    End Structure

    ''' <summary>
    ''' This value prefixes every log line written by CopyFile.
    ''' </summary>
    Private m_Parceiro As String = StringResolver.Lookup(1702743206)
    Private m_Size As Int64 = 0
    Public Event Progresso As UploadProgressHandler
    Private _indBlocosUp As Integer
    Private _totBlocosUp As Integer

    ''' <summary>
    ''' Codigo do Parceiro.
    ''' </summary>
    Public Function GetLogPrefix() As String
        Return m_Parceiro
    End Function

    ''' <summary>
    ''' Codigo do Parceiro.
    ''' </summary>
    Public Sub SetLogPrefix(e As String)
        m_Parceiro = e
    End Sub

    ''' <summary>
    ''' Descriptografar String.
    ''' </summary>
    Private Function Descriptografar(e As String, pr As String, ic As String) As String
        Dim _crip As New CriptoWeb
        ' The password is the looked-up text, then pr, then ic. Changing this order gives a
        ' different password.
        _crip.SetPassword(StringResolver.Lookup(1702743224) & pr & ic, True)
        Return _crip.Decrypt(e, String.Empty)
    End Function

    ''' <summary>
    ''' Ler as configurações de acesso do Cloud Storage.
    ''' </summary>
    Public Function LoadSettings(e As String) As StorageSettings
        Dim _key As String = e

        Dim _crip As New CriptoWeb
        _crip.SetPassword(StringResolver.Lookup(1702743269), True)
        _key = _crip.Decrypt(_key, String.Empty)

        ' The settings sit inside one outer tag of the decrypted text, so the inner tags are read
        ' from that fragment only.
        _key = NORRARA.XHtml.LerTagXml(StringResolver.Lookup(1702743826), _key, StringComparison.CurrentCultureIgnoreCase)

        Dim _p05 As New StorageSettings
        With _p05
            .KeySegment = NORRARA.XHtml.LerTagXml(StringResolver.Lookup(1702743847), _key, StringComparison.CurrentCultureIgnoreCase)
            .BucketName = NORRARA.XHtml.LerTagXml(StringResolver.Lookup(1702743859), _key, StringComparison.CurrentCultureIgnoreCase)
            ' KeySegment and BucketName must already be set, because together they form part of
            ' the password for the credential text.
            .CredentialJson = Descriptografar(NORRARA.XHtml.LerTagXml(StringResolver.Lookup(1702743871), _key, StringComparison.CurrentCultureIgnoreCase), .KeySegment, .BucketName)
        End With

        Return _p05
    End Function

    ''' <summary>
    ''' Pasta no qual ficarão as configurações do backup no Cloud. 
    ''' </summary>
    Public Function GetLogFolder() As String
        ' The folder is created on every call if it is missing. Callers append nome straight onto
        ' this path.
        Dim _r As String = BackupSettings.GetCommonDataFolder() & StringResolver.Lookup(1702743882)
        If Not NORRARA.Arquivos.DirExiste(_r, True, String.Empty) Then
            NORRARA.Arquivos.CriarPasta(_r, String.Empty)
        End If
        Return _r
    End Function

    ''' <summary>
    ''' Verifica se existe um resumo em disco local.
    ''' </summary>
    Public Function LogFileExists(nome As String) As Boolean
        Try
            ' Any error counts as "not present", so the file gets uploaded rather than skipped.
            Return NORRARA.Arquivos.ArquivoExiste(GetLogFolder() & nome, False)
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Salvar um resumo em disco local.
    ''' </summary>
    Public Sub CreateLogFileIfMissing(nome As String, valor As Boolean)
        Try
            If Not NORRARA.Arquivos.ArquivoExiste(GetLogFolder() & nome, False) Then
                NORRARA.Arquivos.GravarArquivoTexto(GetLogFolder() & nome, StringResolver.Lookup(1702743897), False, False, Nothing, String.Empty)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Cria um objeto Credential usando as keys.
    ''' </summary>
    Private Function KeysParaCredencial(e As String) As GoogleCredential
        Return GoogleCredential.FromJson(e)
    End Function

    ''' <summary>
    ''' Copia um arquivo para um bucket do Cloud.
    ''' </summary>
    Public Function UploadFile(key As StorageSettings, origem As String, ByVal destino As String, ByRef er As String) As Boolean

        Try

            'Ajusta o nome do arquivo.
            If String.IsNullOrWhiteSpace(destino) Then
                ' An empty or blank destination falls back to the source file name.
                destino = Path.GetFileName(origem)
            End If

            'Criando as credenciais para enviar arquivos para o Cloud Storage
            Dim _sc As Google.Cloud.Storage.V1.StorageClient = New Google.Cloud.Storage.V1.StorageClientBuilder With {.Credential = KeysParaCredencial(key.CredentialJson), .BaseUri = If(String.IsNullOrWhiteSpace(SettingsProvider.GetSettings().EnderecoArmazenamentoNuvem), Nothing, SettingsProvider.GetSettings().EnderecoArmazenamentoNuvem)}.Build()

            'Cria o bloco de leitura do arquivo.
            Dim _bloco As New BlocosArquivo(origem)
            ' The size must be set before any upload, because the progress handler divides by it.
            m_Size = _bloco.Tamanho()

            'Objeto responsavel em tratar a ação de progresso.
            Dim _progresso As New Progress(Of Google.Apis.Upload.IUploadProgress)
            AddHandler _progresso.ProgressChanged, AddressOf httClient_UploadProgresso

            'Se existe mais de 1 bloco de dados no arquivo.
            If _bloco.Blocos() Then

                'Loop dos blocos de arquivos.
                Dim _bl() As BlocosArquivo.Bloco = _bloco.Gerar(destino)
                ' The index stays 0 while the summary goes up, so the summary is not counted as a
                ' block.
                _indBlocosUp = 0
                _totBlocosUp = _bl.Length

                'Cria o arquivo de declaração de blocos.
                Dim _outArq As Stream

                'Grava o arquivo na pasta do repositório no bucket do Cloud.
                Dim _conteudo As String = _bloco.Gerar(destino, _bl, False)
                _outArq = New MemoryStream(NORRARA.Conversoes.ConverteStringParaBytes(_conteudo, Nothing, Nothing))
                ' Passing Nothing for progress means the summary and catalog raise no Progresso
                ' events.
                If Not CopyFile(_sc, key.BucketName, destino & StringResolver.Lookup(1702743904), _outArq, Nothing, er) Then
                    _outArq.Flush()
                    _outArq.Dispose()
                    _outArq = Nothing
                    RemoveHandler _progresso.ProgressChanged, AddressOf httClient_UploadProgresso
                    _progresso = Nothing
                    _bloco.Fechar()
                    _bloco = Nothing
                    _sc.Dispose()
                    _sc = Nothing
                    Return False
                End If

                _outArq.Flush()
                _outArq.Dispose()
                _outArq = Nothing

                'Eu sei que tá repetitivo. Mas pra ficar mais claro deixei explicito a
                'execução do bloco.
                _indBlocosUp += 1

                'Loop na criação de cada bloco de arquivo.
                For Each _b In _bl
                    ' The counter was raised to 1 before the loop, so block names are numbered
                    ' from 0. Three blocks get suffixes 0, 1 and 2, while progress reports them as
                    ' 1 to 3 of 3.
                    Dim _nb As String = destino & StringResolver.Lookup(1702743917) & CStr(_indBlocosUp - 1)
                    Dim _blFinalizado As Boolean = False
                    Dim _indTentativa As Integer = 1
                    ' An exception here repeats the same block, up to five attempts; the fifth
                    ' exception ends the method through the outer Catch, with its message in er. A
                    ' False return from CopyFile also ends the method early.
                    Do
                        Try
                            If Not CopyFile(_sc, key.BucketName, _nb, _bloco.Ler(_b), _progresso, er) Then
                                RemoveHandler _progresso.ProgressChanged, AddressOf httClient_UploadProgresso
                                _progresso = Nothing
                                _bloco.Fechar()
                                _bloco = Nothing
                                Return False
                            Else
                                _blFinalizado = True
                            End If
                        Catch
                            _blFinalizado = False
                            _indTentativa += 1
                            If _indTentativa > 5 Then Throw
                        End Try
                    Loop Until _blFinalizado
                    _indBlocosUp += 1
                Next _b

                'Grava o arquivo de catalogo do arquivo na pasta do repositório no bucket do Cloud.
                _conteudo = _bloco.Gerar(destino, _bl, True)
                _outArq = New MemoryStream(NORRARA.Conversoes.ConverteStringParaBytes(_conteudo, Nothing, Nothing))
                If Not CopyFile(_sc, key.BucketName, destino & StringResolver.Lookup(1702743924), _outArq, Nothing, er) Then
                    _sc.Dispose()
                    _sc = Nothing
                    _outArq.Flush()
                    _outArq.Dispose()
                    _outArq = Nothing
                    RemoveHandler _progresso.ProgressChanged, AddressOf httClient_UploadProgresso
                    _progresso = Nothing
                    _bloco.Fechar()
                    _bloco = Nothing
                    Return False
                End If

                _outArq.Flush()
                _outArq.Dispose()
                _outArq = Nothing

            Else

                'Apenas um bloco no arquivo.
                _indBlocosUp = 1
                _totBlocosUp = 1
                ' A file that fits in one block goes up under its own name, with no summary or
                ' catalog.
                If Not CopyFile(_sc, key.BucketName, destino, _bloco.Ler(), _progresso, er) Then
                    _sc.Dispose()
                    _sc = Nothing
                    RemoveHandler _progresso.ProgressChanged, AddressOf httClient_UploadProgresso
                    _progresso = Nothing
                    _bloco.Fechar()
                    _bloco = Nothing
                    Return False
                End If

            End If

            _sc.Dispose()
            _sc = Nothing

            'Remove o handler (tarefa de retorno).
            RemoveHandler _progresso.ProgressChanged, AddressOf httClient_UploadProgresso
            _progresso = Nothing

            'Retira da Memória.
            _bloco.Fechar()
            _bloco = Nothing

            Return True

        Catch ex As Exception
            ' Errors outside CopyFile's own retries end the upload with the message in er.
            er = ex.Message
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Copia o arquivo para o bucket.
    ''' </summary>
    Private Function CopyFile(storage As Google.Cloud.Storage.V1.StorageClient, namebucket As String, ByVal destfile As String, fs As Stream, _progresso As Progress(Of Google.Apis.Upload.IUploadProgress), ByRef er As String) As Boolean

        'Variavel de controle de processamento.
        Dim OK As Boolean

        'Verificando se o arquivo já existe.
        If LogFileExists(destfile) Then
            ' A local marker means the name counts as sent. It returns True without touching the
            ' stream, which is what lets a rerun skip blocks already uploaded.
            Logger.GravarLog(m_Parceiro & StringResolver.Lookup(1702743937) & namebucket & StringResolver.Lookup(1702743971) & destfile & StringResolver.Lookup(1702743985) & CStr(fs.Length) & StringResolver.Lookup(1702741820), Nothing, String.Empty)
            Return True
        End If

        ' er is cleared only here, so a skipped upload leaves any earlier message in place.
        er = String.Empty
        Dim _indTentativa As Integer = 1
        ' At most five attempts, with a wait after each failure. After the fifth, OK is still
        ' False and er holds the last error message.
        Do

            Try

                'Mostrando a Operação
                Logger.GravarLog(m_Parceiro & StringResolver.Lookup(1702744021) & namebucket & StringResolver.Lookup(1702743971) & destfile & StringResolver.Lookup(1702744052) & CStr(fs.Length) & StringResolver.Lookup(1702741820), Nothing, String.Empty)

                'Transferência 
                storage.UploadObject(namebucket, destfile, Nothing, fs, Nothing, _progresso)

                'Registrando o Arquivo.
                Logger.GravarLog(m_Parceiro & StringResolver.Lookup(1702743554) & namebucket & StringResolver.Lookup(1702743971) & destfile & StringResolver.Lookup(1702744052) & CStr(fs.Length) & StringResolver.Lookup(1702741820), Nothing, String.Empty)

                'Salva o resumo do arquivo em disco.
                CreateLogFileIfMissing(destfile, True)

                'Sucesso.
                OK = True
                Exit Do

            Catch ex As Google.GoogleApiException

                'Os upload pelo Cloud 
                If ex.HttpStatusCode = Net.HttpStatusCode.Forbidden Then
                    'É um arquivo que não tem autorização de modificação. Não precisamos fazer upload. 
                    CreateLogFileIfMissing(destfile, True)

                    'Registrando a existência do arquivo. 
                    Logger.GravarLog(m_Parceiro & StringResolver.Lookup(1702743937) & namebucket & StringResolver.Lookup(1702743971) & destfile & StringResolver.Lookup(1702743593) & CStr(fs.Length) & StringResolver.Lookup(1702741820), Nothing, String.Empty)

                    ' Forbidden is never retried. The local marker is written either way, so later
                    ' calls skip this name, but the result is True only when the message contains
                    ' the looked-up text.
                    OK = ex.Message.ToLower.Contains(StringResolver.Lookup(1702743641))
                    Exit Do
                Else

                    er = ex.Message
                    Logger.GravarErro(m_Parceiro & StringResolver.Lookup(1702743684) & namebucket & StringResolver.Lookup(1702743971) & destfile & StringResolver.Lookup(1702744052) & CStr(fs.Length) & StringResolver.Lookup(1702743743) & CStr(_indTentativa) & StringResolver.Lookup(1702743766), Nothing, er)

                End If

                'Aguarda 1 minuto.
                NORRARA.Visual.WinForms.Base.WaitFor(60)
                _indTentativa += 1

            Catch ex As Exception

                er = ex.Message
                Logger.GravarErro(m_Parceiro & StringResolver.Lookup(1702743684) & namebucket & StringResolver.Lookup(1702743971) & destfile & StringResolver.Lookup(1702744052) & CStr(fs.Length) & StringResolver.Lookup(1702743743) & CStr(_indTentativa) & StringResolver.Lookup(1702743766), Nothing, er)

                'Aguarda 1 minuto.
                NORRARA.Visual.WinForms.Base.WaitFor(60)
                _indTentativa += 1

            End Try
            'Tenta 5 vezes.
        Loop Until _indTentativa > 5

        Return OK

    End Function

    Private Sub httClient_UploadProgresso(sender As Object, e As Google.Apis.Upload.IUploadProgress)
        If e.Status = Google.Apis.Upload.UploadStatus.Uploading Then
            ' Percent is bytes sent in the current upload over the whole file size, e.g. 50 MB
            ' sent of a 200 MB file gives 25. A zero size divides by 1 so an empty file cannot
            ' divide by zero.
            RaiseEvent Progresso(CInt(e.BytesSent * 100 / If(m_Size = 0, 1, m_Size)), _indBlocosUp, _totBlocosUp)
        End If
    End Sub

End Class
