' Stand-in for the Google Cloud Storage server (storage.googleapis.com) that the backup tools
' (002 and 005) upload to through the real Google.Cloud.Storage.V1 client. It is a small local
' HTTP server on this machine (loopback only) that takes what the client sends and stores each
' object as a file under <pasta>\<bucket>\<object>. The programs reach it through the setting
' EnderecoArmazenamentoNuvem (e.g. "http://127.0.0.1:PORT/storage/v1/"); blank means Google.
' What it serves:
'   POST /token                                    OAuth token for service-account keys whose
'                                                  token_uri points here
'   POST /upload/storage/v1/b/{bucket}/o?uploadType=resumable   opens an upload session
'   PUT  /upload/storage/v1/b/{bucket}/o?uploadType=resumable&upload_id=N   sends the bytes
'   POST /upload/storage/v1/b/{bucket}/o?uploadType=media&name=X            one-shot upload
'   GET  /storage/v1/b/{bucket}/o/{object}          object metadata
' Like an account that may create but not delete objects, it refuses to overwrite an object
' that already exists: 403 "... does not have storage.objects.delete access ...".

Imports System.Net
Imports System.IO
Imports System.Text

''' <summary>
''' Servidor local que substitui o armazenamento na nuvem (ver o comentário no topo).
''' </summary>
Public NotInheritable Class ServidorArmazenamentoNuvem
    Implements IDisposable

    Private ReadOnly _ouvinte As HttpListener
    Private ReadOnly _pasta As String
    Private ReadOnly _porta As Integer
    Private ReadOnly _sessoes As New Dictionary(Of String, Sessao)
    Private _proximaSessao As Integer
    Private _ativo As Boolean

    Private Class Sessao
        Public Bucket As String
        Public Nome As String
        Public Dados As New MemoryStream
    End Class

    ''' <summary>
    ''' Inicia o servidor em 127.0.0.1, numa porta livre (porta = 0) ou na porta dada, guardando
    ''' os objetos em pasta.
    ''' </summary>
    Public Sub New(ByVal pasta As String, Optional ByVal porta As Integer = 0)
        _pasta = pasta
        Directory.CreateDirectory(pasta)
        If porta <= 0 Then
            Dim tl As New Sockets.TcpListener(IPAddress.Loopback, 0)
            tl.Start()
            porta = CType(tl.LocalEndpoint, IPEndPoint).Port
            tl.Stop()
        End If
        _porta = porta
        _ouvinte = New HttpListener()
        _ouvinte.Prefixes.Add("http://127.0.0.1:" & porta & "/")
        _ouvinte.Start()
        _ativo = True
        Dim t As New Threading.Thread(AddressOf Atender) With {.IsBackground = True}
        t.Start()
    End Sub

    Public ReadOnly Property Porta As Integer
        Get
            Return _porta
        End Get
    End Property

    ''' <summary>
    ''' Valor para a configuração EnderecoArmazenamentoNuvem.
    ''' </summary>
    Public ReadOnly Property Endereco As String
        Get
            Return "http://127.0.0.1:" & _porta & "/storage/v1/"
        End Get
    End Property

    Public ReadOnly Property EnderecoToken As String
        Get
            Return "http://127.0.0.1:" & _porta & "/token"
        End Get
    End Property

    ''' <summary>
    ''' Caminho do arquivo em que o objeto é guardado.
    ''' </summary>
    Public Function ArquivoObjeto(ByVal bucket As String, ByVal nome As String) As String
        Return Path.Combine(Path.Combine(_pasta, bucket), Uri.EscapeDataString(nome))
    End Function

    Private Sub Atender()
        Do While _ativo
            Dim ctx As HttpListenerContext
            Try
                ctx = _ouvinte.GetContext()
            Catch
                Exit Do
            End Try
            Try
                Tratar(ctx)
            Catch ex As Exception
                Try
                    Responder(ctx, 500, Erro(500, ex.Message))
                Catch
                End Try
            End Try
        Loop
    End Sub

    Private Shared Function Erro(ByVal codigo As Integer, ByVal msg As String) As String
        Dim m As String = Json(msg)
        Return "{""error"":{""code"":" & codigo & ",""message"":" & m & ",""errors"":[{""message"":" & m & ",""domain"":""global"",""reason"":""forbidden""}]}}"
    End Function

    Private Shared Function Json(ByVal s As String) As String
        Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    Private Shared Sub Responder(ByVal ctx As HttpListenerContext, ByVal codigo As Integer, ByVal corpo As String, Optional ByVal extra As Dictionary(Of String, String) = Nothing)
        ctx.Response.StatusCode = codigo
        If extra IsNot Nothing Then
            For Each kv In extra
                ctx.Response.AddHeader(kv.Key, kv.Value)
            Next
        End If
        Dim b As Byte() = Encoding.UTF8.GetBytes(If(corpo, String.Empty))
        If b.Length > 0 Then ctx.Response.ContentType = "application/json; charset=UTF-8"
        ctx.Response.ContentLength64 = b.Length
        If b.Length > 0 Then ctx.Response.OutputStream.Write(b, 0, b.Length)
        ctx.Response.OutputStream.Close()
    End Sub

    Private Shared Function LerCorpo(ByVal ctx As HttpListenerContext) As Byte()
        Using ms As New MemoryStream
            If String.Equals(ctx.Request.Headers("Content-Encoding"), "gzip", StringComparison.OrdinalIgnoreCase) Then
                Using gz As New Compression.GZipStream(ctx.Request.InputStream, Compression.CompressionMode.Decompress)
                    gz.CopyTo(ms)
                End Using
            Else
                ctx.Request.InputStream.CopyTo(ms)
            End If
            Return ms.ToArray()
        End Using
    End Function

    Private Sub Tratar(ByVal ctx As HttpListenerContext)
        Dim req = ctx.Request
        Dim caminho As String = req.Url.AbsolutePath
        Dim q = Web.HttpUtility.ParseQueryString(req.Url.Query)
        Dim corpo As Byte() = LerCorpo(ctx)

        If caminho.EndsWith("/token", StringComparison.Ordinal) Then
            Responder(ctx, 200, "{""access_token"":""token-local"",""token_type"":""Bearer"",""expires_in"":3600}")
            Return
        End If

        Dim partes As String() = caminho.Trim("/"c).Split("/"c)
        ' upload/storage/v1/b/{bucket}/o   ou   storage/v1/b/{bucket}/o/{objeto}
        Dim ib As Integer = Array.IndexOf(partes, "b")
        If ib < 0 OrElse ib + 1 >= partes.Length Then
            Responder(ctx, 404, Erro(404, "Not Found"))
            Return
        End If
        Dim bucket As String = Uri.UnescapeDataString(partes(ib + 1))

        If partes(0) = "upload" Then
            Dim tipo As String = q("uploadType")
            Dim idSessao As String = q("upload_id")
            If Not String.IsNullOrEmpty(idSessao) Then
                ContinuarEnvio(ctx, idSessao, corpo)
            ElseIf tipo = "resumable" Then
                Dim nome As String = q("name")
                If String.IsNullOrEmpty(nome) AndAlso corpo.Length > 0 Then
                    Dim meta = Newtonsoft.Json.Linq.JObject.Parse(Encoding.UTF8.GetString(corpo))
                    nome = CStr(meta("name"))
                End If
                If File.Exists(ArquivoObjeto(bucket, nome)) Then
                    Recusar(ctx, bucket, nome)
                    Return
                End If
                Dim s As New Sessao With {.Bucket = bucket, .Nome = nome}
                Dim id As String
                SyncLock _sessoes
                    _proximaSessao += 1
                    id = _proximaSessao.ToString()
                    _sessoes(id) = s
                End SyncLock
                Dim loc As String = "http://127.0.0.1:" & _porta & "/upload/storage/v1/b/" & Uri.EscapeDataString(bucket) & "/o?uploadType=resumable&upload_id=" & id
                Responder(ctx, 200, String.Empty, New Dictionary(Of String, String) From {{"Location", loc}})
            Else
                Dim nome As String = q("name")
                If File.Exists(ArquivoObjeto(bucket, nome)) Then
                    Recusar(ctx, bucket, nome)
                    Return
                End If
                Responder(ctx, 200, Gravar(bucket, nome, corpo))
            End If
            Return
        End If

        Dim io As Integer = Array.IndexOf(partes, "o", ib)
        If req.HttpMethod = "GET" AndAlso io > 0 AndAlso io + 1 < partes.Length Then
            Dim nome As String = Uri.UnescapeDataString(String.Join("/", partes, io + 1, partes.Length - io - 1))
            Dim arq As String = ArquivoObjeto(bucket, nome)
            If File.Exists(arq) Then
                Responder(ctx, 200, Metadados(bucket, nome, File.ReadAllBytes(arq)))
            Else
                Responder(ctx, 404, Erro(404, "No such object: " & bucket & "/" & nome))
            End If
            Return
        End If

        Responder(ctx, 404, Erro(404, "Not Found"))
    End Sub

    Private Shared Sub Recusar(ByVal ctx As HttpListenerContext, ByVal bucket As String, ByVal nome As String)
        Responder(ctx, 403, Erro(403, "local-account does not have storage.objects.delete access to the Google Cloud Storage object. (" & bucket & "/" & nome & ")"))
    End Sub

    Private Sub ContinuarEnvio(ByVal ctx As HttpListenerContext, ByVal id As String, ByVal corpo As Byte())
        Dim s As Sessao = Nothing
        SyncLock _sessoes
            _sessoes.TryGetValue(id, s)
        End SyncLock
        If s Is Nothing Then
            Responder(ctx, 404, Erro(404, "No such upload session"))
            Return
        End If
        ' Content-Range: "bytes a-b/total", "bytes a-b/*" ou "bytes */total"
        Dim faixa As String = ctx.Request.Headers("Content-Range")
        Dim total As Long = -1
        Dim inicio As Long = s.Dados.Length
        If Not String.IsNullOrEmpty(faixa) Then
            Dim r As String = faixa.Replace("bytes", String.Empty).Trim()
            Dim p As String() = r.Split("/"c)
            If p.Length = 2 AndAlso p(1) <> "*" Then total = CLng(p(1))
            If p(0) <> "*" Then inicio = CLng(p(0).Split("-"c)(0))
        Else
            total = corpo.Length
            inicio = 0
        End If
        s.Dados.SetLength(inicio)
        s.Dados.Position = inicio
        s.Dados.Write(corpo, 0, corpo.Length)
        If total >= 0 AndAlso s.Dados.Length >= total Then
            SyncLock _sessoes
                _sessoes.Remove(id)
            End SyncLock
            Responder(ctx, 200, Gravar(s.Bucket, s.Nome, s.Dados.ToArray()))
        Else
            Dim extra As New Dictionary(Of String, String)
            If s.Dados.Length > 0 Then extra("Range") = "bytes=0-" & (s.Dados.Length - 1)
            Responder(ctx, 308, String.Empty, extra)
        End If
    End Sub

    Private Function Gravar(ByVal bucket As String, ByVal nome As String, ByVal dados As Byte()) As String
        Dim arq As String = ArquivoObjeto(bucket, nome)
        Directory.CreateDirectory(Path.GetDirectoryName(arq))
        File.WriteAllBytes(arq, dados)
        Return Metadados(bucket, nome, dados)
    End Function

    Private Shared Function Metadados(ByVal bucket As String, ByVal nome As String, ByVal dados As Byte()) As String
        Dim md5 As String
        Using h = Global.System.Security.Cryptography.MD5.Create()
            md5 = Convert.ToBase64String(h.ComputeHash(dados))
        End Using
        Dim c As UInteger = Crc32c(dados)
        Dim crc As String = Convert.ToBase64String(New Byte() {CByte(c >> 24), CByte((c >> 16) And &HFFUI), CByte((c >> 8) And &HFFUI), CByte(c And &HFFUI)})
        Return "{""kind"":""storage#object"",""id"":" & Json(bucket & "/" & nome & "/1") & ",""name"":" & Json(nome) & ",""bucket"":" & Json(bucket) &
               ",""generation"":""1"",""metageneration"":""1"",""size"":""" & dados.Length & """,""md5Hash"":" & Json(md5) & ",""crc32c"":" & Json(crc) & "}"
    End Function

    Private Shared Function Crc32c(ByVal dados As Byte()) As UInteger
        Dim crc As UInteger = &HFFFFFFFFUI
        For Each b As Byte In dados
            crc = crc Xor b
            For k As Integer = 0 To 7
                If (crc And 1UI) <> 0 Then
                    crc = (crc >> 1) Xor &H82F63B78UI
                Else
                    crc >>= 1
                End If
            Next
        Next
        Return crc Xor &HFFFFFFFFUI
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _ativo = False
        Try
            _ouvinte.Stop()
            _ouvinte.Close()
        Catch
        End Try
    End Sub

End Class
