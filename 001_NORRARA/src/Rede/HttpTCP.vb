' Static helpers for network access over HTTP, ICMP and WMI. The download and upload methods each
' build a WebRequest, set the default proxy's credentials, a timeout and optional headers, read
' the whole response into a string or byte array, and report failures through a ByRef error text
' instead of throwing. VerificarSSL, MaxConnections and the TLS option of the certificate overload
' change ServicePointManager settings. Those settings are shared by every request in the process,
' so one call's setting also affects later calls made by any code. PegaIP, Ping,
' WebSiteIsAvailable and InternetConectada probe connectivity, while EnderecoMAC and IdProcessador
' read hardware identifiers through WMI.
Imports System.Security.Cryptography.X509Certificates
Imports System.Net
Imports System.Net.Security
Imports System.Text.RegularExpressions
Imports System.Text
Imports System.IO

Namespace Rede
''' <summary>Rotinas de Acesso WEB/HTTP/TCP.</summary>
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class HttpTCP
    ''' <summary> 
    ''' Define se as chamadas por UploadString e DownloadString usam a validação padrão dos certificados SSL ou uma rotina própria que aceita apenas certificados sem erros de política. 
    ''' Se definido como True, chamadas por SSL revocado ou Self-Signed vão falhar.
    ''' </summary>
    Public Shared Property VerificarSSL() As Boolean
        Get
            ' The getter is True only when no callback is installed, so it reports whatever state
            ' the setter or any other code left in ServicePointManager.
            Return ServicePointManager.ServerCertificateValidationCallback Is Nothing
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ServicePointManager.ServerCertificateValidationCallback = Nothing
            Else
                ' The callback returns True only when errors equals SslPolicyErrors.None. Because
                ' it is stored in a shared static, it stays in force for every later HTTPS request
                ' in the process until VerificarSSL is set True again.
                ServicePointManager.ServerCertificateValidationCallback = Function(sender As Object, certificate As X509Certificate, chain As X509Chain, errors As SslPolicyErrors) errors = SslPolicyErrors.None
            End If
        End Set
    End Property
    ''' <summary>Retorna o IP da máquina.</summary>
    ''' <param name="ExternoPublicoDaInternet">Se for definido True, obtem o IP EXTERNO (Público) da máquina, usando serviços WEB.</param>
    Public Shared Function PegaIP(Optional ByVal ExternoPublicoDaInternet As Boolean = False) As String
        Try
            If ExternoPublicoDaInternet Then
                Dim resp As New WebClient With {.Credentials = CredentialCache.DefaultCredentials}
                resp.Proxy.Credentials = CredentialCache.DefaultCredentials
                ' The response is an HTML page from a public IP-echo service; the credentials
                ' above let the request pass through an authenticating default proxy.
                Dim strIP As String = resp.DownloadString("http://checkip.dyndns.org")
                ' The first run of four dot-separated digit groups in the page is taken as the
                ' address. If nothing matches, indexing (0) throws and the Catch returns an empty
                ' string.
                strIP = New Regex("[0-9]+(?:\.[0-9]+){3}").Matches(strIP)(0).ToString
                Return strIP
            Else
                Dim hec As IPAddress() = Dns.GetHostEntry(Dns.GetHostName()).AddressList
                If hec.Count < 1 Then
                    Return String.Empty
                End If
                Dim ip As IPAddress

                For Each ip In hec
                    ' The first address whose text begins with a decimal digit and is not the
                    ' loopback text is returned. Note that And evaluates both sides.
                    If IsNumeric(Left(ip.ToString, 1)) And ip.ToString <> "127.0.0.1" Then
                        Return ip.ToString
                    End If
                Next

                ' When no address qualifies, the method falls back to the first entry, whatever
                ' its kind.
                Return hec.First.ToString
            End If
        Catch
            ' Any failure, including a DNS lookup error, a network error or a missing regex match,
            ' yields an empty string, so callers cannot tell failure from no address.
            Return String.Empty
        End Try
    End Function
    ''' <summary>Retorna TRUE se um IP responder em um Ping.</summary>
    ''' <exception cref="ArgumentNullException"></exception>
    Public Shared Function Ping(ByVal sIPAddress As String) As Boolean
        Dim pi As New System.Net.NetworkInformation.Ping
        Try
            ' Send uses the Ping class's default timeout. Exceptions such as ArgumentNullException
            ' for a null address escape because there is no Catch, but Finally still disposes the
            ' Ping.
            Dim prr As System.Net.NetworkInformation.PingReply = pi.Send(sIPAddress)
            Ping = prr.Status = System.Net.NetworkInformation.IPStatus.Success
        Finally
            pi.Dispose()
        End Try
    End Function
    ''' <summary>Retorna TRUE se um Web site está respondendo.</summary>
    ''' <exception cref="ArgumentNullException"></exception>
    Public Shared Function WebSiteIsAvailable(ByVal LinkText As System.Uri) As Boolean
        ' This overload delegates to the string overload, which builds a new Uri from the text.
        Return WebSiteIsAvailable(LinkText.ToString)
    End Function
    ''' <summary>Retorna TRUE se um Web site está respondendo.</summary>
    ''' <exception cref="ArgumentNullException"></exception>
    Public Shared Function WebSiteIsAvailable(ByVal LinkText As String) As Boolean
        ' The Uri is built outside the Try, so a null or malformed address throws to the caller
        ' instead of returning False.
        Dim LinkTextURI As New Uri(LinkText)
        Dim onLine As Boolean

        Try
            Dim objWebRequest As System.Net.WebRequest = System.Net.WebRequest.Create(LinkTextURI)
            ' Credentials are set on the process-wide default proxy as well as on this request's
            ' proxy, so later requests through that proxy also carry the current user's
            ' credentials.
            System.Net.WebRequest.DefaultWebProxy.Credentials = CredentialCache.DefaultCredentials
            objWebRequest.Proxy.Credentials = CredentialCache.DefaultCredentials
            ' Any response obtained counts as online. An HTTP error status such as 404 or 500
            ' raises WebException and counts as offline. The response is closed at once to free
            ' its connection.
            objWebRequest.GetResponse.Close()
            onLine = True
        Catch wex As WebException
            ' An error response still holds a connection, so it is closed before False is
            ' returned.
            If wex.Response IsNot Nothing Then wex.Response.Close()
            onLine = False
        Catch
            onLine = False
        End Try
        LinkTextURI = Nothing
        Return onLine
    End Function
    ''' <summary>Retorna TRUE se existir interface de rede e se estiver conectada.</summary>
    Public Shared Function InternetConectada() As Boolean
        ' This reports only that some interface other than loopback or tunnel is up; it does not
        ' test whether any host is reachable.
        Return Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function
    ''' <summary>Baixa uma string UTF-8 de uma Url. (Já descompactada! Não usa ZIPs).</summary>
    ''' <param name="UrlArquivoRemoto">URL WEB para download. Ex.: https://www.nfse.gov.br/arquivo.xml</param>
    ''' <param name="ErrosRetorno">Se ocorreu um erro, será retornada a mensagem de erro.</param>
    ''' <param name="TimeOutMilisegundos">Define Timeout do envio (ReadWrite)</param>
    ''' <param name="UsarEncodeUtf8">Se definido como FALSE, usa padrão ANSI.</param>
    ''' <param name="ContentType">Se for definido, substitui o ContentType da requisição.</param>
    Public Shared Function DownloadString(ByVal UrlArquivoRemoto As String, Optional ByRef ErrosRetorno As String = "",
                                          Optional TimeOutMilisegundos As Integer = -1, Optional ByVal UsarEncodeUtf8 As Boolean = False, Optional ByVal ContentType As String = "",
                                          Optional Headers As Dictionary(Of String, String) = Nothing) As String

        ' The response is declared outside the Try so that Finally can close it on every path.
        Dim objResponse1 As WebResponse = Nothing
        Try
            Dim webRequest1 As WebRequest
            Dim responseStream1 As Stream
            Dim objReader1 As StreamReader
            Dim strRetorno As String
            System.Net.WebRequest.DefaultWebProxy.Credentials = CredentialCache.DefaultCredentials
            webRequest1 = WebRequest.Create(UrlArquivoRemoto)
            ' Proxy is cleared, so the request connects directly and the default proxy credentials
            ' set just above do not apply to it.
            webRequest1.Proxy = Nothing

            If TimeOutMilisegundos = -1 Then
                ' A value of -1 selects 720000 ms (12 minutes); any other value, including 0, is
                ' used as given. Values below -1 make the Timeout setter throw, and the Catch
                ' turns that into an error message.
                webRequest1.Timeout = 720000
            Else
                webRequest1.Timeout = TimeOutMilisegundos
            End If

            If ContentType <> String.Empty Then
                webRequest1.ContentType = ContentType
            End If

            If Not Headers Is Nothing Then
                For Each kvp As KeyValuePair(Of String, String) In Headers
                    ' Headers.Add throws for restricted headers such as Accept or Content-Length,
                    ' which aborts the whole download and puts the message in ErrosRetorno.
                    webRequest1.Headers.Add(kvp.Key, kvp.Value)
                Next
            End If

            objResponse1 = webRequest1.GetResponse()
            responseStream1 = objResponse1.GetResponseStream()
            objReader1 = Nothing

            If UsarEncodeUtf8 Then
                objReader1 = New StreamReader(responseStream1, Encoding.UTF8)
            Else
                ' Without UTF-8 the body is decoded as ISO-8859-15 whatever charset the server
                ' declares. For example, the UTF-8 bytes C3 A9 become two characters instead of
                ' 'é'.
                objReader1 = New StreamReader(responseStream1, Encoding.GetEncoding("ISO-8859-15"))
            End If

            strRetorno = objReader1.ReadToEnd()
            responseStream1.Close()
            responseStream1 = Nothing
            objReader1.Close()
            objReader1 = Nothing
            objResponse1.Close()
            Return strRetorno
        Catch ex As Exception
            ' For an HTTP error status the error response is closed to free the connection; only
            ' the exception message is kept, not the body.
            If TypeOf ex Is WebException AndAlso CType(ex, WebException).Response IsNot Nothing Then CType(ex, WebException).Response.Close()
            ErrosRetorno = ex.Message
            ' An empty string also results from a successful empty body, so callers tell failure
            ' apart by ErrosRetorno being filled.
            Return String.Empty
        Finally
            If objResponse1 IsNot Nothing Then objResponse1.Close()
        End Try
    End Function
    ''' <summary>
    ''' The request setup matches DownloadString, but the raw body bytes are returned without
    ''' decoding, or Nothing on failure with the message in ErrosRetorno.
    ''' </summary>
    Public Shared Function DownloadBytes(ByVal UrlArquivoRemoto As String, Optional ByRef ErrosRetorno As String = "",
                                         Optional TimeOutMilisegundos As Integer = -1, Optional ByVal ContentType As String = "",
                                          Optional Headers As Dictionary(Of String, String) = Nothing) As Byte()

        Dim objResponse1 As WebResponse = Nothing
        Try
            Dim webRequest1 As WebRequest
            Dim responseStream1 As MemoryStream
            Dim bytes As Byte()
            System.Net.WebRequest.DefaultWebProxy.Credentials = CredentialCache.DefaultCredentials
            webRequest1 = WebRequest.Create(UrlArquivoRemoto)
            webRequest1.Proxy = Nothing

            If TimeOutMilisegundos = -1 Then
                webRequest1.Timeout = 720000
            Else
                webRequest1.Timeout = TimeOutMilisegundos
            End If

            If ContentType <> String.Empty Then
                webRequest1.ContentType = ContentType
            End If

            If Not Headers Is Nothing Then
                For Each kvp As KeyValuePair(Of String, String) In Headers
                    webRequest1.Headers.Add(kvp.Key, kvp.Value)
                Next
            End If

            objResponse1 = webRequest1.GetResponse()
            responseStream1 = New MemoryStream
            ' The whole body is buffered in memory, and ToArray then copies it, so peak memory is
            ' about twice the body size.
            objResponse1.GetResponseStream.CopyTo(responseStream1)
            bytes = responseStream1.ToArray
            responseStream1.Close()
            responseStream1 = Nothing
            objResponse1.Close()
            Return bytes
        Catch ex As Exception
            If TypeOf ex Is WebException AndAlso CType(ex, WebException).Response IsNot Nothing Then CType(ex, WebException).Response.Close()
            ErrosRetorno = ex.Message
            Return Nothing
        Finally
            If objResponse1 IsNot Nothing Then objResponse1.Close()
        End Try
    End Function
    ''' <summary>
    ''' Envia uma string com método POST para a Url com ContentType 'application/x-www-form-urlencoded' e 'charset=utf-8'.
    ''' </summary>
    ''' <param name="UrlArquivoRemoto">Url com o arquivo ou serviço web para chamar.</param>
    ''' <param name="ErrosRetorno">Se erro, preenche com a descrição.</param>
    ''' <param name="TimeOutMilisegundos">Tempo limite de envio, em milisegundos. (ReadWrite)</param>
    ''' <param name="UsarEncodeUtf8">Se definido False, usa ANSI ao invés de UTF-8.</param>
    Public Shared Function UploadString(ByVal UrlArquivoRemoto As String, Optional ByRef ErrosRetorno As String = "", Optional TimeOutMilisegundos As Integer = -1,
                                        Optional ByVal UsarEncodeUtf8 As Boolean = False, Optional ByVal ContentType As String = "application/x-www-form-urlencoded",
                                        Optional ByVal Dados As String = "", Optional Headers As Dictionary(Of String, String) = Nothing) As String

        Dim webResponse1 As WebResponse = Nothing
        Try
            System.Net.WebRequest.DefaultWebProxy.Credentials = CredentialCache.DefaultCredentials
            Dim wb As WebRequest = WebRequest.Create(UrlArquivoRemoto)
            wb.Proxy = Nothing
            ' The method is always POST. Its default timeout below, 1440000 ms (24 minutes), is
            ' double that of the downloads.
            wb.Method = "POST"

            If TimeOutMilisegundos = -1 Then
                wb.Timeout = 1440000
            Else
                wb.Timeout = TimeOutMilisegundos
            End If

            ' Unlike the downloads, ContentType is always assigned, and it defaults to form
            ' encoding.
            wb.ContentType = ContentType

            If Not Headers Is Nothing Then
                For Each kvp As KeyValuePair(Of String, String) In Headers
                    ' A blank key means the value holds a whole 'Name: value' line for
                    ' Headers.Add(String), and a blank value adds the key as such a line. Accept
                    ' is set through the property because Headers.Add rejects it as restricted;
                    ' that cast needs an HTTP(S) URL.
                    If String.IsNullOrWhiteSpace(kvp.Key) Then
                        wb.Headers.Add(kvp.Value)
                    ElseIf String.IsNullOrWhiteSpace(kvp.Value) Then
                        wb.Headers.Add(kvp.Key)
                    ElseIf kvp.Key.ToLower = "accept" Then
                        CType(wb, HttpWebRequest).Accept = kvp.Value
                    Else
                        wb.Headers.Add(kvp.Key, kvp.Value)
                    End If
                Next
            End If

            ' An empty Dados skips writing, so the POST goes out with no body.
            If Dados.Length > 0 Then
                ' The body is always UTF-8 whatever UsarEncodeUtf8 says; that flag only selects
                ' how the response is decoded. ContentLength is the byte count, so 'ação' gives 6,
                ' not 4.
                Dim byteData As Byte() = Encoding.UTF8.GetBytes(Dados)
                wb.ContentLength = byteData.Length
                Dim pr As Stream = wb.GetRequestStream
                pr.Write(byteData, 0, byteData.Length)
                pr.Close()
            End If

            ' The request stream must be closed before GetResponse, which completes the send and
            ' waits for the reply.
            webResponse1 = wb.GetResponse()
            Dim responseStream1 As Stream = webResponse1.GetResponseStream()
            Dim objReader1 As StreamReader = Nothing

            If UsarEncodeUtf8 Then
                objReader1 = New StreamReader(responseStream1, Encoding.UTF8)
            Else
                objReader1 = New StreamReader(responseStream1, Encoding.GetEncoding("ISO-8859-15"))
            End If

            Dim strRetorno As String = objReader1.ReadToEnd()
            responseStream1.Close() : responseStream1 = Nothing
            objReader1.Close() : objReader1 = Nothing
            webResponse1.Close()
            Return strRetorno
        Catch ex As Exception
            If TypeOf ex Is WebException AndAlso CType(ex, WebException).Response IsNot Nothing Then CType(ex, WebException).Response.Close()
            ErrosRetorno = ex.Message
            Return String.Empty
        Finally
            If webResponse1 IsNot Nothing Then webResponse1.Close()
        End Try
    End Function
    ''' <summary>
    ''' Envia uma string para a Url usando ContentType do request.
    ''' Em caso de erro, ErrosRetorno terá o StatusCode e a descrição do erro caso haja.
    ''' </summary>
    ''' <param name="UrlArquivoRemoto">Url com o arquivo ou serviço web para chamar.</param>
    ''' <param name="ErrosRetorno">Se erro, preenche com a descrição.</param>
    ''' <param name="TimeOutSegundos">[ReadWrite] Tempo limite de envio, em segundos. Default 1440 segundos.</param>
    ''' <param name="UsarEncodeUtf8">Se definido False, usa ANSI ao invés de UTF-8.</param>
    ''' <param name="ContentType">Se for definido, substituirá o anterior.</param>
    ''' <param name="Dados">Se não for definido, não irá enviar Dados no body.</param>
    ''' <param name="Headers">Se definido, será usado para anexar Headers ao POST.</param>
    ''' <param name="NaoValidarCertificado">Se definido, define VerificarSSL como False (rotina própria de validação do certificado SSL).</param>
    ''' <param name="UsarTls">Se definido, força uso de TLS 1.2.</param>
    ''' <param name="UsarPOST">Se False, usa HttpGet para chamada sem dados.</param>
    Public Shared Function UploadString(ByRef Certificado As X509Certificate, ByVal UrlArquivoRemoto As String,
                                        Optional ByVal UsarEncodeUtf8 As Boolean = False, Optional ByVal ContentType As String = "application/json",
                                        Optional Headers As Dictionary(Of String, String) = Nothing, Optional UsarPOST As Boolean = True,
                                        Optional ByVal Dados As String = "", Optional NaoValidarCertificado As Boolean = True, Optional ByVal UsarTls As Boolean = True,
                                        Optional ByRef ErrosRetorno As String = "", Optional ByVal TimeOutSegundos As Integer = -1) As String
        Try
            ' Assigning SecurityProtocol replaces the process-wide protocol set with TLS 1.2
            ' alone, and NaoValidarCertificado installs the shared callback through VerificarSSL.
            ' Both settings default on and persist after the call for every later request.
            If UsarTls Then ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            If NaoValidarCertificado Then VerificarSSL = False
            System.Net.WebRequest.DefaultWebProxy.Credentials = CredentialCache.DefaultCredentials
            Dim wb As HttpWebRequest = CType(WebRequest.Create(UrlArquivoRemoto), HttpWebRequest)
            ' A client certificate is attached only when one is given, for servers that
            ' authenticate the client over TLS.
            If Certificado IsNot Nothing Then wb.ClientCertificates.Add(Certificado)
            wb.Proxy = Nothing
            ' When UsarPOST is False the request is a GET, and Dados is ignored below.
            wb.Method = If(UsarPOST, "POST", "GET")

            If TimeOutSegundos = -1 Then
                wb.Timeout = 1440000
            Else
                ' TimeOutSegundos is in seconds, so 30 becomes 30000 ms and -1 maps to 1440000 ms.
                ' A product beyond the Integer range overflows and lands in the generic Catch.
                wb.Timeout = TimeOutSegundos * 1000
            End If

            wb.ContentType = ContentType

            If Not Headers Is Nothing Then
                For Each kvp As KeyValuePair(Of String, String) In Headers
                    If String.IsNullOrWhiteSpace(kvp.Key) Then
                        ' Unlike the other overload, blank values and Accept get no special
                        ' handling, so a restricted header throws and the call returns empty with
                        ' the message.
                        wb.Headers.Add(kvp.Value)
                    Else
                        wb.Headers.Add(kvp.Key, kvp.Value)
                    End If
                Next
            End If

            If Dados.Length > 0 Then
                If UsarPOST Then
                    Dim byteData As Byte() = Encoding.UTF8.GetBytes(Dados)
                    wb.ContentLength = byteData.Length
                    Dim pr As Stream = wb.GetRequestStream
                    pr.Write(byteData, 0, byteData.Length)
                    pr.Close()
                End If
            End If

            Dim webResponse1 As WebResponse = wb.GetResponse()
            Dim responseStream1 As Stream = webResponse1.GetResponseStream()
            Dim objReader1 As StreamReader = Nothing

            If UsarEncodeUtf8 Then
                objReader1 = New StreamReader(responseStream1, Encoding.UTF8)
            Else
                objReader1 = New StreamReader(responseStream1, Encoding.GetEncoding("ISO-8859-15"))
            End If

            Dim strRetorno As String = objReader1.ReadToEnd()
            responseStream1.Close() : responseStream1 = Nothing
            objReader1.Close() : objReader1 = Nothing
            webResponse1.Close()
            Return strRetorno
        Catch wee As WebException
            ' For HTTP error statuses the server's reply is kept in ErrosRetorno as 'Erro: ' plus
            ' the status name, LF, ' Message: ' plus the body, LF, then ' End.'. For example, a
            ' 400 starts 'Erro: BadRequest'.
            Dim webErrorResponse As WebResponse = wee.Response
            If webErrorResponse Is Nothing Then
                ErrosRetorno = wee.Message
                Return String.Empty
            End If
            Using webErrorResponse
                ' The cast holds because the request was created as an HttpWebRequest.
                Dim httpResponse As HttpWebResponse = CType(webErrorResponse, HttpWebResponse)
                ErrosRetorno = "Erro: " & httpResponse.StatusCode.ToString & Chr(10)

                Using data As Stream = webErrorResponse.GetResponseStream()
                    ' The error body is read with StreamReader's default UTF-8 decoding,
                    ' regardless of UsarEncodeUtf8.
                    Using reader = New StreamReader(data)
                        ErrosRetorno &= " Message: " & reader.ReadToEnd() & Chr(10)
                    End Using
                End Using

                ErrosRetorno &= " End."
            End Using
            Return String.Empty
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' This property reads and writes the process-wide default limit of concurrent connections per
    ''' host, which applies to each ServicePoint created afterwards.
    ''' </summary>
    Public Shared Property MaxConnections() As Integer
        Get
            Return System.Net.ServicePointManager.DefaultConnectionLimit
        End Get
        Set(ByVal value As Integer)
            System.Net.ServicePointManager.DefaultConnectionLimit = value
        End Set
    End Property
    ''' <summary>
    ''' The method returns the MAC of the first adapter configuration with IPEnabled true, in WMI
    ''' enumeration order, or an empty string if none qualifies. The loop runs to the end even after
    ''' a match, and WMI errors reach the caller because there is no Try.
    ''' </summary>
    Public Shared Function EnderecoMAC() As String
        Dim macAddresses As String = String.Empty
        Dim mc As System.Management.ManagementClass
        mc = New System.Management.ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim moc As System.Management.ManagementObjectCollection = mc.GetInstances()

        For Each mo As System.Management.ManagementObject In moc

            If macAddresses = String.Empty And CType(mo.Properties("IPEnabled").Value, Boolean) Then
                macAddresses = mo.Properties("MacAddress").Value.ToString
            End If
        Next

        Return macAddresses
    End Function
    ''' <summary>
    ''' The ProcessorId of the first Win32_Processor instance is returned, so only one processor is
    ''' reported. A Null property value makes ToString throw, and WMI errors reach the caller.
    ''' </summary>
    Public Shared Function IdProcessador() As String
        Dim Resultado As String = String.Empty
        Dim mc As System.Management.ManagementClass
        mc = New System.Management.ManagementClass("Win32_Processor")
        Dim moc As System.Management.ManagementObjectCollection = mc.GetInstances()

        For Each mo As System.Management.ManagementObject In moc

            If Resultado = String.Empty Then
                Resultado = mo.Properties("Processorid").Value.ToString
            End If
        Next

        Return Resultado
    End Function
End Class
End Namespace
