' Wraps one WebClient for file, string and byte downloads. Each public download first asks
' HttpTCP.WebSiteIsAvailable, raises DownloadStart, then transfers. The client's progress and
' completion handlers pass counts and the failure flag on to this class's events. _Failed is
' shared by every call: it is set to True at the start, cleared only on success, and exposed
' through LastDownloadFailed. In async mode DownloadFile still blocks its caller by pumping
' DoEvents until the completion handler's Reset clears _DownloadInProgress. GetRemoteFileSize is
' shared and uses none of this state.
Option Strict On
Option Explicit On
Option Compare Binary
Option Infer Off

Namespace Rede

''' <summary>Componente que encapsula o download de arquivos da Internet, notificando início, progresso e término por eventos.</summary>
<Security.SecuritySafeCritical> Public NotInheritable Class Downloads

    ''' <summary>
    ''' Raised from the client's progress handler with the latest counts; TotalBytes is the client's
    ''' TotalBytesToReceive, which is -1 when the server reports no length.
    ''' </summary>
    Public Event DownloadProgress(ByVal BytesReceived As Long, ByVal TotalBytes As Long)
    Public Event DownloadStart()
    ''' <summary>
    ''' Raised by the completion handlers with the byte count from the last progress event, so it is
    ''' 0 if no progress event arrived.
    ''' </summary>
    Public Event DownloadCompleted(ByVal TotalBytes As Long, ByVal Failed As Boolean)

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind to this client; every method of the instance
    ''' reuses it.
    ''' </summary>
    Private WithEvents _Client As Net.WebClient = Nothing
    Private _TotalBytes As Long = 0
    Private _BytesReceived As Long = 0
    Private _Failed As Boolean = False
    ''' <summary>
    ''' Polled by the wait loop in DownloadFile; only the async branch sets it True, and Reset
    ''' clears it.
    ''' </summary>
    Private _DownloadInProgress As Boolean = False

    Public Sub New()
        _Client = New Net.WebClient
        ' Assigns default credentials to the process-wide default proxy, which affects every
        ' WebRequest in the process, and then to this client's proxy.
        Net.WebRequest.DefaultWebProxy.Credentials = Net.CredentialCache.DefaultCredentials
        _Client.Proxy.Credentials = Net.CredentialCache.DefaultCredentials
    End Sub

    ''' <summary>
    ''' Does not touch _Failed, so LastDownloadFailed still reports the outcome after a completion
    ''' handler has run.
    ''' </summary>
    Private Sub Reset()
        _TotalBytes = 0
        _BytesReceived = 0
        _DownloadInProgress = False
    End Sub

    Public ReadOnly Property LastDownloadFailed As Boolean
        Get
            Return Me._Failed
        End Get
    End Property

    Public Function FileAvailable(ByVal sRemoteFileURL As String) As Boolean
        Return HttpTCP.WebSiteIsAvailable(sRemoteFileURL)
    End Function

    ''' <summary>
    ''' Returns True only if no exception occurred, the transfer did not fail, and the local file
    ''' exists afterwards.
    ''' </summary>
    Public Function DownloadFile(ByVal sRemoteFileURL As String, ByVal sLocalFile As String, Optional ByVal bShowError As Boolean = True, Optional ByVal bUsesAsync As Boolean = True) As Boolean
        Try
            ' Pessimistic default: every early return below leaves LastDownloadFailed True.
            Me._Failed = True
            If Not Me.FileAvailable(sRemoteFileURL) Then Return False
            ' Any existing local file is deleted first; if deletion fails, nothing is downloaded.
            If Arquivos.ArquivoExiste(sLocalFile, False) Then
                If Not Arquivos.ApagarArquivo(sLocalFile, False, False, String.Empty) Then
                    Me._Failed = True
                    Return False
                End If
            End If
            RaiseEvent DownloadStart()
            ' On the async path, _Client_DownloadFileCompleted sets _Failed from the error or
            ' cancel state, then Reset ends the wait loop.
            If bUsesAsync Then
                Me._DownloadInProgress = True
                Me._Client.DownloadFileAsync(New Uri(sRemoteFileURL), sLocalFile)
            Else
                ' On the sync path the wait loop is skipped, and a transfer error goes straight to
                ' the Catch.
                Me._DownloadInProgress = False
                Me._Client.DownloadFile(sRemoteFileURL, sLocalFile)
                Me._Failed = False
            End If
            ' DoEvents keeps window messages flowing so the completion event can run while the
            ' method waits.
            While Me._DownloadInProgress
                NORRARA.Visual.Forms.DoEvents()
            End While
            ' Success also requires the local file to exist after the transfer.
            Me._Failed = Me._Failed OrElse Not Arquivos.ArquivoExiste(sLocalFile, False)
        Catch ex As Exception
            If bShowError Then Geral.ExibeErros(ex, String.Empty)
            Me._Failed = True
            Return False
        End Try
        Return Not Me._Failed
    End Function

    ''' <summary>
    ''' Decodes the response as UTF-8. The Content-Type header is set on the shared client only when
    ''' one is given.
    ''' </summary>
    Public Function DownloadString(ByVal sRemoteFileURL As String, Optional ByVal bShowError As Boolean = True, Optional ByVal ContentType As String = "") As String
        Try
            Me._Failed = True
            If Not Me.FileAvailable(sRemoteFileURL) Then Return String.Empty
            RaiseEvent DownloadStart()
            _Client.Encoding = Text.Encoding.UTF8
            If ContentType <> String.Empty Then _Client.Headers.Set(Net.HttpRequestHeader.ContentType, ContentType)
            Dim s As String = _Client.DownloadString(sRemoteFileURL)
            Me._Failed = False
            Return s
        Catch ex As Exception
            If bShowError Then Geral.ExibeErros(ex, String.Empty)
            Me._Failed = True
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing both when the URL is unavailable and on error; LastDownloadFailed is True in
    ''' both cases.
    ''' </summary>
    Public Function DownloadData(ByVal sRemoteFileURL As String, Optional ByVal bShowError As Boolean = True) As Byte()
        Try
            Me._Failed = True
            If Not Me.FileAvailable(sRemoteFileURL) Then Return Nothing
            RaiseEvent DownloadStart()
            Dim s As Byte() = _Client.DownloadData(sRemoteFileURL)
            Me._Failed = False
            Return s
        Catch ex As Exception
            If bShowError Then Geral.ExibeErros(ex, String.Empty)
            Me._Failed = True
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reports _Failed as it stands, without reading e, then clears the counters.
    ''' </summary>
    Private Sub _Client_DownloadDataCompleted(ByVal sender As Object, ByVal e As Net.DownloadDataCompletedEventArgs) Handles _Client.DownloadDataCompleted
        RaiseEvent DownloadCompleted(Me._BytesReceived, Me._Failed)
        Me.Reset()
    End Sub

    Private Sub _Client_DownloadFileCompleted(ByVal sender As Object, ByVal e As ComponentModel.AsyncCompletedEventArgs) Handles _Client.DownloadFileCompleted
        Me._Failed = e.Error IsNot Nothing OrElse e.Cancelled
        RaiseEvent DownloadCompleted(Me._BytesReceived, Me._Failed)
        Me.Reset()
    End Sub

    Private Sub _Client_DownloadStringCompleted(ByVal sender As Object, ByVal e As Net.DownloadStringCompletedEventArgs) Handles _Client.DownloadStringCompleted
        RaiseEvent DownloadCompleted(Me._BytesReceived, Me._Failed)
        Me.Reset()
    End Sub

    ''' <summary>
    ''' Stores the counts so a later DownloadCompleted can report BytesReceived.
    ''' </summary>
    Private Sub _Client_DownloadProgressChanged(ByVal sender As Object, ByVal e As Net.DownloadProgressChangedEventArgs) Handles _Client.DownloadProgressChanged
        Me._BytesReceived = e.BytesReceived
        Me._TotalBytes = e.TotalBytesToReceive
        RaiseEvent DownloadProgress(Me._BytesReceived, Me._TotalBytes)
    End Sub

    ''' <summary>
    ''' A prefix test picks FTP or HTTP. The method returns 0 on exception, with the message in
    ''' sMensagemErro, and returns the response's ContentLength otherwise.
    ''' </summary>
    Public Shared Function GetRemoteFileSize(ByVal sRemoteFile As String, Optional ByRef vCredentials As Net.NetworkCredential = Nothing, Optional ByRef sMensagemErro As String = "") As Long
        Dim IsFtp As Boolean = sRemoteFile.StartsWith(StringLookup.nw(-1217737721), StringComparison.InvariantCultureIgnoreCase)
        Dim Tamano As Long = 0
        Try
            If IsFtp Then
                Dim vFTP As Net.FtpWebRequest = CType(Net.WebRequest.Create(sRemoteFile), Net.FtpWebRequest)
                ' KeepAlive False closes the connection after this single response.
                vFTP.KeepAlive = False
                If vCredentials Is Nothing Then
                    vFTP.Credentials = Net.CredentialCache.DefaultCredentials
                Else
                    vFTP.Credentials = vCredentials
                End If
                Dim vResposta As Net.FtpWebResponse = CType(vFTP.GetResponse, Net.FtpWebResponse)
                Tamano = vResposta.ContentLength
                vResposta.Close()
                vFTP = Nothing
            Else
                Dim vHTTP As Net.HttpWebRequest = CType(Net.WebRequest.Create(sRemoteFile), Net.HttpWebRequest)
                vHTTP.KeepAlive = False
                vHTTP.ProtocolVersion = Net.HttpVersion.Version11
                If vCredentials Is Nothing Then
                    vHTTP.Credentials = Net.CredentialCache.DefaultCredentials
                Else
                    vHTTP.Credentials = vCredentials
                End If
                Dim vResposta As Net.HttpWebResponse = CType(vHTTP.GetResponse, Net.HttpWebResponse)
                Tamano = vResposta.ContentLength
                vResposta.Close()
                vHTTP = Nothing
            End If
        Catch ex As Exception
            sMensagemErro = ex.Message
        End Try
        Return Tamano
    End Function

End Class
End Namespace
