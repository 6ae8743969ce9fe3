' Uploads a local file, a string or a byte array through one shared WebClient, using FTP_Usuario
' and FTP_Senha as credentials, and raises its own start, progress and completion events. The file
' upload runs asynchronously while UploadArquivo pumps messages with DoEvents until a completion
' handler clears the uploading flag. After sending, each method checks through ArquivoExiste that
' the remote URL, or the separate test URL, answers; the file upload also compares remote and
' local sizes. The outcome is kept in _uploadfailed and read back through UltimoUploadFalhou. The
' WebClient, the flag and the byte counters belong to the instance, so it runs one upload at a
' time.
Imports System.Net
Imports NORRARA.Arquivos
Imports NORRARA.Visual.Forms



Namespace Rede
    <System.Security.SecuritySafeCritical()>
    Public NotInheritable Class Uploads
        Public Event UploadProgress(ByVal BytesSended As Long, ByVal TotalBytes As Long)
        Public Event UploadStart(ByVal TotalBytes As Long)
        Public Event UploadCompleted(ByVal TotalBytes As Long, ByVal Failed As Boolean)

        ''' <summary>
        ''' WithEvents wires the WebClient completion and progress events to the handlers at the end
        ''' of the class.
        ''' </summary>
        Private WithEvents upWc As New WebClient
        ''' <summary>
        ''' Updated by the progress handler and zeroed by ResetUpload after each completion.
        ''' </summary>
        Private TotalByte As Long = 0
        Private SendedBytes As Long = 0
        ''' <summary>
        ''' Set before the asynchronous file upload, and cleared only by ResetUpload, which the
        ''' completion handlers call; UploadArquivo waits on it.
        ''' </summary>
        Private uploading As Boolean = False
        ''' <summary>
        ''' Each upload sets this to True at its start and clears it only after the remote check
        ''' succeeds, so an exception leaves it True.
        ''' </summary>
        Private _uploadfailed As Boolean = False
        Public ReadOnly Property UltimoUploadFalhou As Boolean
            Get
                Return _uploadfailed
            End Get
        End Property

        ''' <summary>
        ''' Applied as the WebClient credentials for every upload and for the remote size query in
        ''' UploadArquivo.
        ''' </summary>
        Public FTP_Usuario As String = String.Empty
        Public FTP_Senha As String = String.Empty

        Public Function ArquivoExiste(ByVal ArquivoRemotoUrl As String) As Boolean
            ' An upload counts as present only when HttpTCP.WebSiteIsAvailable answers True for
            ' the URL.
            Return HttpTCP.WebSiteIsAvailable(ArquivoRemotoUrl)
        End Function
        Public Function ArquivoExiste(ByVal ArquivoRemotoUrl As Uri) As Boolean
            Return HttpTCP.WebSiteIsAvailable(ArquivoRemotoUrl)
        End Function
        Public Function UploadArquivo(ByVal ArquivoRemotoUrl As String, ByVal ArquivoLocal As String, Optional ByVal ExibirErros As Boolean = True,
                                      Optional ByRef ErrosRetorno As String = "", Optional ByVal ArquivoRemotoUrlTesteHttp As String = "") As Boolean
            Try
                ' A failure is assumed until the remote check proves otherwise.
                _uploadfailed = True
                If Not Arquivos.ArquivoExiste(ArquivoLocal, False) Then
                    ErrosRetorno = "Arquivo local não encontrado"
                    If ExibirErros Then
                        Geral.ExibeErros(ErrosRetorno)
                    End If
                    _uploadfailed = True
                    ' Returning Nothing from a Boolean function yields False.
                    Return Nothing
                End If
                ' The local length goes out before sending, so listeners learn the total even if
                ' no progress event arrives.
                RaiseEvent UploadStart(FileLen(ArquivoLocal))
                uploading = True
                upWc.UseDefaultCredentials = False
                upWc.Credentials = New NetworkCredential(FTP_Usuario, FTP_Senha)
                ' UploadFileAsync returns at once; the upload ends when upWc_UploadFileCompleted
                ' calls ResetUpload.
                upWc.UploadFileAsync(New Uri(VerificaURL(ArquivoRemotoUrl)), ArquivoLocal)
                ' DoEvents keeps the UI message loop running, which lets the completion event be
                ' handled while this method waits.
                While uploading
                    DoEvents()
                End While
                ' When no separate test URL is given, the upload URL is checked instead.
                If ArquivoRemotoUrlTesteHttp = String.Empty Then
                    ArquivoRemotoUrlTesteHttp = ArquivoRemotoUrl
                End If
                _uploadfailed = Not ArquivoExiste(VerificaURL(ArquivoRemotoUrlTesteHttp))
                ' ErrosRetorno is passed along, and if it is not empty when a size mismatch is
                ' found, its text is appended to that message.
                Dim TamanhoProgramado As Long = Downloads.GetRemoteFileSize(VerificaURL(ArquivoRemotoUrlTesteHttp), DirectCast(upWc.Credentials, NetworkCredential), ErrosRetorno)
                Dim TamanhoSubido As Long = FileLen(ArquivoLocal)
                If _uploadfailed Then
                    ErrosRetorno = "O arquivo não foi enviado com sucesso."
                    If ExibirErros Then
                        Geral.ExibeErros(ErrosRetorno)
                    End If
                ElseIf TamanhoSubido <> TamanhoProgramado Then
                    ErrosRetorno = "O arquivo " & ArquivoLocal & " foi enviado mas não com o tamanho correto. Esperado lenght: " & CStr(TamanhoSubido) & " bytes, recebido lenght: " & CStr(TamanhoProgramado) & " bytes." & If(ErrosRetorno = String.Empty, String.Empty, vbCrLf & vbCrLf & "Mensagem do erro: " & ErrosRetorno)
                    If ExibirErros Then
                        Geral.ExibeErros(ErrosRetorno)
                    End If
                End If
                Return Not _uploadfailed
            Catch ex As Exception
                ErrosRetorno = ex.Message
                If ExibirErros Then
                    Geral.ExibeErros(ex, String.Empty)
                End If
                _uploadfailed = True
                Return Nothing
            End Try
        End Function
        Public Function UploadTexto(ByVal ArquivoRemotoUrl As String, ByVal Texto As String, Optional ByVal ExibirErros As Boolean = True,
                                    Optional ByRef ErrosRetorno As String = "", Optional ByVal ArquivoRemotoUrlTesteHttp As String = "", Optional ByVal TestarArquivoEnviado As Boolean = True) As Boolean
            Try
                _uploadfailed = True
                RaiseEvent UploadStart(Len(Texto))
                upWc.UseDefaultCredentials = False
                upWc.Credentials = New NetworkCredential(FTP_Usuario, FTP_Senha)
                ' UploadString blocks until the server replies, so no wait loop is needed here.
                upWc.UploadString(VerificaURL(ArquivoRemotoUrl), Texto)
                If ArquivoRemotoUrlTesteHttp = String.Empty Then
                    ArquivoRemotoUrlTesteHttp = ArquivoRemotoUrl
                End If
                ' With TestarArquivoEnviado False, any upload that raises no exception counts as a
                ' success.
                If TestarArquivoEnviado Then
                    _uploadfailed = Not ArquivoExiste(VerificaURL(ArquivoRemotoUrlTesteHttp))
                Else
                    _uploadfailed = False
                End If
                If _uploadfailed Then
                    ErrosRetorno = "O arquivo linux pode não ter sido enviado com sucesso."
                    If ExibirErros Then
                        Geral.ExibeErros(ErrosRetorno)
                    End If
                End If
                Return Not _uploadfailed
            Catch ex As Exception
                ErrosRetorno = ex.Message
                If ExibirErros Then
                    Geral.ExibeErros(ex, String.Empty)
                End If
                _uploadfailed = True
                Return Nothing
            End Try
        End Function
        Public Shared Function VerificaURL(ByVal sEnderecoURL As String, Optional ByRef sMensagemErro As String = "") As String
            Try
                If Not sEnderecoURL.StartsWith("http://") AndAlso Not sEnderecoURL.StartsWith("https://") AndAlso Not sEnderecoURL.StartsWith("ftp://", StringComparison.InvariantCultureIgnoreCase) Then
                    If sEnderecoURL.StartsWith("www.", StringComparison.InvariantCultureIgnoreCase) OrElse sEnderecoURL.ToLower.Contains("www.") Then
                        If Not sEnderecoURL.StartsWith("http://", StringComparison.InvariantCultureIgnoreCase) Then
                            sEnderecoURL = "http://" & sEnderecoURL
                        End If
                    Else
                        If Not sEnderecoURL.StartsWith("https://", StringComparison.InvariantCultureIgnoreCase) Then
                            sEnderecoURL = "https://" & sEnderecoURL
                        End If
                    End If
                End If

                Dim MyUri As Uri = New Uri(sEnderecoURL)
                ' The result is the canonical string form that Uri builds from the address.
                Return MyUri.ToString()
            Catch ex As Exception
                sMensagemErro = ex.Message
                ' If Uri rejects the address, the exception message goes into sMensagemErro and
                ' the string, with any added scheme, is returned as is.
                Return sEnderecoURL
            End Try
        End Function
        Public Function UploadBinario(ByVal ArquivoRemotoUrl As String, ByVal DadosEnviar As Byte(), Optional ByVal ExibirErros As Boolean = True,
                                      Optional ByRef ErrosRetorno As String = "", Optional ByVal ArquivoRemotoUrlTesteHttp As String = "") As Boolean
            Try
                _uploadfailed = True
                RaiseEvent UploadStart(DadosEnviar.Length)
                upWc.UseDefaultCredentials = False
                upWc.Credentials = New NetworkCredential(FTP_Usuario, FTP_Senha)
                ' UploadData is synchronous; the wait loop is used only by UploadArquivo.
                upWc.UploadData(VerificaURL(ArquivoRemotoUrl), DadosEnviar)
                If ArquivoRemotoUrlTesteHttp = String.Empty Then
                    ArquivoRemotoUrlTesteHttp = ArquivoRemotoUrl
                End If
                _uploadfailed = Not ArquivoExiste(VerificaURL(ArquivoRemotoUrlTesteHttp))
                If _uploadfailed Then
                    ErrosRetorno = "Os dados não foram enviados com sucesso."
                    If ExibirErros Then
                        Geral.ExibeErros(ErrosRetorno)
                    End If
                End If
                Return Not _uploadfailed
            Catch ex As Exception
                ErrosRetorno = ex.Message
                If ExibirErros Then
                    Geral.ExibeErros(ex, String.Empty)
                End If
                _uploadfailed = True
                Return Nothing
            End Try
        End Function

        Private Sub upWc_UploadDataCompleted(ByVal sender As Object, ByVal e As UploadDataCompletedEventArgs) Handles upWc.UploadDataCompleted
            ' Reports the last byte count from the progress handler and the current _uploadfailed
            ' flag, then clears the counters and the uploading flag.
            RaiseEvent UploadCompleted(SendedBytes, _uploadfailed)
            ResetUpload()
        End Sub
        Private Sub upWc_UploadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles upWc.UploadFileCompleted
            ' For the file upload, failure here comes from the event arguments, because
            ' _uploadfailed is still True until UploadArquivo runs its remote check.
            RaiseEvent UploadCompleted(SendedBytes, e.Error IsNot Nothing OrElse e.Cancelled)
            ResetUpload()
        End Sub
        Private Sub upWc_UploadStringCompleted(ByVal sender As Object, ByVal e As UploadStringCompletedEventArgs) Handles upWc.UploadStringCompleted
            RaiseEvent UploadCompleted(SendedBytes, _uploadfailed)
            ResetUpload()
        End Sub
        ''' <summary>
        ''' Clearing uploading is what ends the wait loop in UploadArquivo.
        ''' </summary>
        Private Sub ResetUpload()
            TotalByte = 0
            SendedBytes = 0
            uploading = False
        End Sub
        Private Sub upWc_UploadProgressChanged(ByVal sender As Object, ByVal e As UploadProgressChangedEventArgs) Handles upWc.UploadProgressChanged
            ' WebClient reports cumulative bytes sent, so each event replaces the stored totals
            ' instead of adding to them.
            SendedBytes = e.BytesSent
            TotalByte = e.TotalBytesToSend
            RaiseEvent UploadProgress(SendedBytes, TotalByte)
        End Sub

        Private Sub upWc_UploadValuesCompleted(ByVal sender As Object, ByVal e As UploadValuesCompletedEventArgs) Handles upWc.UploadValuesCompleted
        End Sub

    End Class
End Namespace
