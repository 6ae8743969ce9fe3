Imports System.IO
Imports Newtonsoft.Json.Linq

''' <summary>
''' Lê a chave de acesso guardada (texto JSON), fala com o servidor de liberação e divide arquivos
''' grandes em partes para o envio à nuvem.
''' Formato da chave: {"access_token": "...", "expires_in": "...", "endereco": "...",
''' "bucket": "...", "chave": { conteúdo do .json da conta de serviço }}.
''' </summary>
Public NotInheritable Class ConnectionParser

    ''' <summary>
    ''' Arquivos maiores que isto vão em partes deste tamanho.
    ''' </summary>
    Public Shared TamanhoParte As Long = 50L * 1024L * 1024L

    Public Structure ConnectionInfo
        Public AccessToken As String
        Public Expires_in As String
        Public IsEnabled As Boolean
        Public Json As String
        Public Endereco As String
        Public DadosBucket As String
        Public ConteudoChave As String
    End Structure

    Public Structure UploadChunk
        Public Indice As Integer
        Public Inicio As Long
        Public Tamanho As Long
        Public Nome As String
    End Structure

    Private ReadOnly _arquivo As String
    Private ReadOnly _tamanho As Long
    Private ReadOnly _abertos As New List(Of Stream)

#Region "Chave"

    Private Shared Function LerCampo(ByVal obj As JObject, ByVal nome As String) As String
        Dim tk As JToken = obj(nome)
        If tk Is Nothing OrElse tk.Type = JTokenType.Null Then Return String.Empty
        If tk.Type = JTokenType.Object OrElse tk.Type = JTokenType.Array Then Return tk.ToString(Newtonsoft.Json.Formatting.None)
        Return CStr(tk)
    End Function

    Public Shared Function Parse(ByVal texto As String) As ConnectionInfo
        Dim info As New ConnectionInfo With {.AccessToken = String.Empty, .Expires_in = String.Empty, .Json = String.Empty,
                                             .Endereco = String.Empty, .DadosBucket = String.Empty, .ConteudoChave = String.Empty}
        If String.IsNullOrWhiteSpace(texto) Then Return info
        Try
            Dim obj As JObject = JObject.Parse(texto.Trim())
            info.Json = texto.Trim()
            info.AccessToken = LerCampo(obj, "access_token")
            info.Expires_in = LerCampo(obj, "expires_in")
            info.Endereco = LerCampo(obj, "endereco")
            info.DadosBucket = LerCampo(obj, "bucket")
            info.ConteudoChave = LerCampo(obj, "chave")
            info.IsEnabled = info.AccessToken.Length > 0 OrElse info.ConteudoChave.Length > 0
        Catch
            info.IsEnabled = False
        End Try
        Return info
    End Function

    Public Shared Function Interpretar(ByVal texto As String) As ConnectionInfo
        Return Parse(texto)
    End Function

#End Region

#Region "Servidores remotos"

    ''' <summary>
    ''' Verifica o token na API remota.
    ''' </summary>
    Public Shared Function TestConnection(ByVal token As String, ByVal titulo As String, ByVal mostrarErros As Boolean,
                                          ByRef possuiRefresh As Boolean, ByRef tokenValido As Boolean,
                                          ByRef info As String, ByRef novoToken As String) As Boolean
        If String.IsNullOrWhiteSpace(token) Then
            info = "Token não informado."
            Return False
        End If
        Return ServicoPermissao.ValidarToken(token, possuiRefresh, tokenValido, info, novoToken)
    End Function

    ''' <summary>
    ''' Pede ao servidor de liberação autorização para o envio (ou avisa o resultado).
    ''' </summary>
    Public Shared Function NotificarServidor(ByVal endereco As String, ByVal mensagem As String, ByVal comErro As Boolean,
                                             ByRef autorizado As Boolean, ByRef habilitado As Boolean,
                                             ByRef erro As String, ByRef bucket As String) As Boolean
        Return ServicoPermissao.Consultar(endereco, mensagem, comErro, autorizado, habilitado, erro, bucket)
    End Function

#End Region

#Region "Partes do arquivo"

    Public Sub New(ByVal arquivo As String)
        _arquivo = arquivo
        _tamanho = New FileInfo(arquivo).Length
    End Sub

    ''' <summary>
    ''' Tamanho do arquivo em bytes.
    ''' </summary>
    Public Function RetornaMilleseconds() As Long
        Return _tamanho
    End Function

    Public Function EhGrande() As Boolean
        Return _tamanho > TamanhoParte
    End Function

    Public Function DividirArquivo(ByVal nome As String) As UploadChunk()
        Dim lst As New List(Of UploadChunk)
        Dim inicio As Long = 0
        Dim i As Integer = 0
        Do While inicio < _tamanho
            lst.Add(New UploadChunk With {.Indice = i, .Inicio = inicio, .Tamanho = Math.Min(TamanhoParte, _tamanho - inicio), .Nome = nome & "_Parte" & i})
            inicio += TamanhoParte
            i += 1
        Loop
        Return lst.ToArray()
    End Function

    ''' <summary>
    ''' Descrição em CSV das partes (nome;início;tamanho), para remontar o arquivo. A final
    ''' acrescenta a linha de conclusão.
    ''' </summary>
    Public Function MontarArquivoParte(ByVal nome As String, ByVal partes As UploadChunk(), ByVal final As Boolean) As String
        Dim sb As New Text.StringBuilder
        sb.AppendLine("arquivo;partes;tamanho")
        sb.AppendLine(nome & ";" & partes.Length & ";" & _tamanho)
        sb.AppendLine("parte;inicio;tamanho")
        For Each p As UploadChunk In partes
            sb.AppendLine(p.Nome & ";" & p.Inicio & ";" & p.Tamanho)
        Next
        If final Then sb.AppendLine("final;" & Now.ToString("yyyy-MM-dd HH:mm:ss"))
        Return sb.ToString()
    End Function

    Public Function CriaLeitorMemoria() As Stream
        Dim ms As New MemoryStream(File.ReadAllBytes(_arquivo))
        _abertos.Add(ms)
        Return ms
    End Function

    Public Function CriaLeitorMemoria(ByVal parte As UploadChunk) As Stream
        Dim buf(CInt(parte.Tamanho) - 1) As Byte
        Using fs As New FileStream(_arquivo, FileMode.Open, FileAccess.Read, FileShare.Read)
            fs.Position = parte.Inicio
            Dim lidos As Integer = 0
            Do While lidos < buf.Length
                Dim n As Integer = fs.Read(buf, lidos, buf.Length - lidos)
                If n <= 0 Then Exit Do
                lidos += n
            Loop
        End Using
        Dim ms As New MemoryStream(buf)
        _abertos.Add(ms)
        Return ms
    End Function

    ''' <summary>
    ''' Libera as partes lidas para a memória.
    ''' </summary>
    Public Sub ApagaArquivosTemporarios()
        For Each s As Stream In _abertos
            s.Dispose()
        Next
        _abertos.Clear()
    End Sub

#End Region

End Class
