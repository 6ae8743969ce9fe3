Imports System.IO
Imports System.Text

''' <summary>Rotinas de arquivos e pastas.</summary>
''' <remarks>ExibirErros mostra a mensagem de uma exceção (Geral.ExibeErros); ErrosRetorno recebe sempre o texto do erro.</remarks>
Public NotInheritable Class Arquivos

    Public Enum TiposArquivosGenericos
        Outros = 0
        Imagem
        Audio
        Video
        Texto
        PDF
        Programa
        Zip
    End Enum

    Public Enum TipoExtensao
        XML
    End Enum

    Public Enum TiposPeriodos
        Dia
        Mes
        Ano
    End Enum

    Private Sub New()
    End Sub

    Private Shared Sub TrataErro(ex As Exception, ExibirErros As Boolean, ByRef ErrosRetorno As String)
        ErrosRetorno = ex.Message
        If ExibirErros Then Geral.ExibeErros(ex)
    End Sub

#Region "Existência"
    ''' <summary>
    ''' True when the file exists and cannot be opened for exclusive use (added for 004).
    ''' </summary>
    Public Shared Function ArquivoEmUso(Arquivo As String) As Boolean
        If String.IsNullOrEmpty(Arquivo) OrElse Not File.Exists(Arquivo) Then Return False
        Try
            Using f As New FileStream(Arquivo, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            End Using
            Return False
        Catch ex As IOException
            Return True
        Catch ex As UnauthorizedAccessException
            Return True
        End Try
    End Function

    Public Shared Function ArquivoExiste(Arquivo As String, Optional ExibirErros As Boolean = False) As Boolean
        Try
            Return Not String.IsNullOrEmpty(Arquivo) AndAlso File.Exists(Arquivo)
        Catch ex As Exception
            TrataErro(ex, ExibirErros, String.Empty)
            Return False
        End Try
    End Function

    Public Shared Function DirExiste(Pasta As String, Optional ExibirErros As Boolean = False, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            Return Not String.IsNullOrEmpty(Pasta) AndAlso Directory.Exists(Pasta)
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function

    Public Shared Function IsFile(Caminho As String) As Boolean
        Return ArquivoExiste(Caminho)
    End Function

    Public Shared Function IsDir(Caminho As String) As Boolean
        Return DirExiste(Caminho)
    End Function

    Public Shared Function PastaTemConteudo(Pasta As String) As Boolean
        Return DirExiste(Pasta) AndAlso Directory.EnumerateFileSystemEntries(Pasta).Any()
    End Function
#End Region

#Region "Nomes e caminhos"
    ''' <summary>Acrescenta o separador de pastas ao fim do caminho ("/" quando Url).</summary>
    Public Shared Function AdDirSep(Pasta As String, Optional Url As Boolean = False, Optional ByRef ErrosRetorno As String = "", Optional ExibirErros As Boolean = False) As String
        Dim Sep As String = If(Url, "/", Path.DirectorySeparatorChar.ToString)
        If Pasta Is Nothing Then Pasta = String.Empty
        If Pasta.EndsWith("/") OrElse Pasta.EndsWith("\") Then Return Pasta
        Return Pasta & Sep
    End Function

    ''' <summary>Nome do arquivo, sem a pasta; sem a extensão quando ComExtensao é False.</summary>
    Public Shared Function RetornaNomeArquivo(Arquivo As String, Optional ComExtensao As Boolean = True) As String
        If String.IsNullOrEmpty(Arquivo) Then Return String.Empty
        Dim Nome As String = Arquivo.Substring(Math.Max(Arquivo.LastIndexOf("\"c), Arquivo.LastIndexOf("/"c)) + 1)
        If Not ComExtensao AndAlso Nome.LastIndexOf("."c) > 0 Then Nome = Nome.Substring(0, Nome.LastIndexOf("."c))
        Return Nome
    End Function

    ''' <summary>Pasta do arquivo; com o separador ao fim quando ComSeparador.</summary>
    Public Shared Function RetornaNomePasta(Arquivo As String, Optional ComSeparador As Boolean = True) As String
        If String.IsNullOrEmpty(Arquivo) Then Return String.Empty
        Dim Pos As Integer = Math.Max(Arquivo.LastIndexOf("\"c), Arquivo.LastIndexOf("/"c))
        If Pos < 0 Then Return String.Empty
        Return If(ComSeparador, Arquivo.Substring(0, Pos + 1), Arquivo.Substring(0, Pos))
    End Function

    ''' <summary>Extensão do arquivo com o ponto (".png").</summary>
    Public Shared Function RetornaExtensaoArquivo(Arquivo As String, Optional ByRef ErrosRetorno As String = "") As String
        Dim Nome As String = RetornaNomeArquivo(Arquivo, True)
        Dim Pos As Integer = Nome.LastIndexOf("."c)
        Return If(Pos < 0, String.Empty, Nome.Substring(Pos))
    End Function

    Public Shared Function RetornaTipoArquivo(Arquivo As String) As TiposArquivosGenericos
        Select Case RetornaExtensaoArquivo(Arquivo).ToLower
            Case ".jpg", ".jpeg", ".png", ".gif", ".bmp", ".tif", ".tiff", ".ico", ".svg", ".wmf", ".emf"
                Return TiposArquivosGenericos.Imagem
            Case ".mp3", ".wav", ".wma", ".ogg", ".aac", ".flac", ".mid"
                Return TiposArquivosGenericos.Audio
            Case ".avi", ".mp4", ".mpg", ".mpeg", ".wmv", ".mov", ".mkv", ".flv"
                Return TiposArquivosGenericos.Video
            Case ".txt", ".csv", ".xml", ".htm", ".html", ".ini", ".log", ".rtf", ".doc", ".docx", ".xls", ".xlsx", ".odt", ".ods"
                Return TiposArquivosGenericos.Texto
            Case ".pdf"
                Return TiposArquivosGenericos.PDF
            Case ".exe", ".msi", ".bat", ".cmd", ".com", ".dll"
                Return TiposArquivosGenericos.Programa
            Case ".zip", ".rar", ".7z", ".gz", ".tar"
                Return TiposArquivosGenericos.Zip
            Case Else
                Return TiposArquivosGenericos.Outros
        End Select
    End Function

    ''' <summary>Tamanho do arquivo em MB, arredondado a CasasDecimais.</summary>
    Public Shared Function RetornaTamanhoArquivoMB(Arquivo As String, Optional CasasDecimais As Integer = 2, Optional ValorSeNaoExiste As Double = 0) As Double
        If Not ArquivoExiste(Arquivo) Then Return ValorSeNaoExiste
        Return Math.Round(New FileInfo(Arquivo).Length / 1048576.0R, CasasDecimais)
    End Function
#End Region

#Region "Pastas do sistema"
    ''' <summary>Pasta temporária do sistema com a subpasta dada (criada se faltar), com o separador ao fim.</summary>
    Public Shared Function RetornaPastaTemp(Optional SubPasta As String = "") As String
        Dim Pasta As String = AdDirSep(Path.GetTempPath())
        If Not String.IsNullOrEmpty(SubPasta) Then
            Pasta = AdDirSep(Path.Combine(Pasta, SubPasta))
            CriarPasta(Pasta)
        End If
        Return Pasta
    End Function

    ''' <summary>Pasta temporária do sistema, com o separador ao fim.</summary>
    Public Shared Function RetornaWindowsTemp() As String
        Return RetornaPastaTemp()
    End Function

    Public Shared Function RetornaPastaDesktop() As String
        Return AdDirSep(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
    End Function

    Public Shared Function RetornaPastaMeusDocumentos() As String
        Return AdDirSep(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
    End Function

    Public Shared Function RetornaPastaWindows() As String
        Return AdDirSep(Environment.GetFolderPath(Environment.SpecialFolder.Windows))
    End Function

    ''' <summary>Pasta "Arquivos de Programas" (a de 32 bits quando X86).</summary>
    Public Shared Function RetornaPastaArquivosDeProgramas(Optional X86 As Boolean = False, Optional ComSeparador As Boolean = True, Optional ExibirErros As Boolean = False) As String
        Dim Pasta As String = Environment.GetFolderPath(If(X86, Environment.SpecialFolder.ProgramFilesX86, Environment.SpecialFolder.ProgramFiles))
        Return If(ComSeparador, AdDirSep(Pasta), Pasta)
    End Function

    ''' <summary>Subpasta dos dados comuns a todos os usuários (criada quando Criar).</summary>
    Public Shared Function RetornaWindowsDadosComuns(SubPasta As String, Optional Criar As Boolean = False) As String
        Dim Pasta As String = AdDirSep(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), SubPasta))
        If Criar Then CriarPasta(Pasta)
        Return Pasta
    End Function

    ''' <summary>Procura o programa nas pastas de programas (com a subpasta dada) e no PATH; devolve o caminho ou "".</summary>
    Public Shared Function LocalizarArquivoPrograma(NomeArquivo As String, Optional ByRef ErrosRetorno As String = "", Optional SubPasta As String = "") As String
        Dim Pastas As New List(Of String)
        For Each Raiz In {RetornaPastaArquivosDeProgramas(False), RetornaPastaArquivosDeProgramas(True)}
            If Raiz.Length > 1 Then Pastas.Add(AdDirSep(Raiz & SubPasta))
        Next
        For Each p In If(Environment.GetEnvironmentVariable("PATH"), String.Empty).Split(Path.PathSeparator)
            If p.Length > 0 Then Pastas.Add(AdDirSep(p))
        Next
        For Each p In Pastas
            If ArquivoExiste(p & NomeArquivo) Then Return p & NomeArquivo
        Next
        ErrosRetorno = NomeArquivo & " não encontrado."
        Return String.Empty
    End Function
#End Region

#Region "Pastas"
    Public Shared Function CriarPasta(Pasta As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            Directory.CreateDirectory(Pasta)
            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>Cria a pasta de um caminho de arquivo.</summary>
    Public Shared Function CriarPastaCompleto(Arquivo As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Return CriarPasta(RetornaNomePasta(Arquivo, False), ErrosRetorno)
    End Function

    Public Shared Function ApagarPasta(Pasta As String, Optional ExibirErros As Boolean = False, Optional Recursivo As Boolean = True, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            If DirExiste(Pasta) Then Directory.Delete(Pasta, Recursivo)
            Return True
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function

    ''' <summary>Apaga os arquivos da pasta que casam com o filtro (e os das subpastas quando IncluirSubPastas).</summary>
    Public Shared Function ApagarArquivosPasta(Pasta As String, Optional Filtro As String = "*.*", Optional ExibirErros As Boolean = False, Optional IncluirSubPastas As Boolean = False, Optional ApagarSubPastas As Boolean = False, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            If Not DirExiste(Pasta) Then Return True
            Dim Ok As Boolean = True
            For Each Arq In Directory.GetFiles(Pasta, If(String.IsNullOrEmpty(Filtro), "*.*", Filtro), If(IncluirSubPastas, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly))
                If Not ApagarArquivo(Arq, ExibirErros, True, ErrosRetorno) Then Ok = False
            Next
            If ApagarSubPastas Then
                For Each SubPasta In Directory.GetDirectories(Pasta)
                    If Not ApagarPasta(SubPasta, ExibirErros, True, ErrosRetorno) Then Ok = False
                Next
            End If
            Return Ok
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function

    ''' <summary>Apaga todos os arquivos da pasta (e das subpastas quando IncluirSubPastas).</summary>
    Public Shared Function ApagarArquivosPasta(Pasta As String, IncluirSubPastas As Boolean) As Boolean
        Return ApagarArquivosPasta(Pasta, "*.*", False, IncluirSubPastas)
    End Function

    ''' <summary>Lista os arquivos (caminho completo) da pasta que casam com o filtro.</summary>
    Public Shared Function ListarArquivos(Pasta As String, Optional Filtro As String = "*.*", Optional IncluirSubPastas As Boolean = False, Optional ExibirErros As Boolean = False, Optional ByRef ErrosRetorno As String = "", Optional OrdenarPorNome As Boolean = False) As String()
        Try
            Dim Lista As String() = Directory.GetFiles(Pasta, If(String.IsNullOrEmpty(Filtro), "*.*", Filtro), If(IncluirSubPastas, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly))
            If OrdenarPorNome Then Array.Sort(Lista, StringComparer.OrdinalIgnoreCase)
            Return Lista
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return New String() {}
        End Try
    End Function

    ''' <summary>Lista os arquivos da pasta que casam com qualquer dos filtros.</summary>
    Public Shared Function ListarArquivos(Pasta As String, ByRef ListaArquivos As FileInfo(), IncluirSubPastas As Boolean, ExibirErros As Boolean, Filtros As String(), Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            Dim Dir As New DirectoryInfo(Pasta)
            Dim Lista As New List(Of FileInfo)
            For Each Filtro In If(Filtros, New String() {"*.*"})
                For Each Arq In Dir.GetFiles(Filtro, If(IncluirSubPastas, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly))
                    If Not Lista.Exists(Function(a) a.FullName = Arq.FullName) Then Lista.Add(Arq)
                Next
            Next
            ListaArquivos = Lista.ToArray
            Return True
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            ListaArquivos = New FileInfo() {}
            Return False
        End Try
    End Function

    ''' <summary>Dá ao usuário (conta do Windows) controle total sobre a pasta.</summary>
    Public Shared Function LiberarAcessoPasta(Pasta As String, Usuario As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            Dim Info As New DirectoryInfo(Pasta)
            Dim Seg As System.Security.AccessControl.DirectorySecurity = Info.GetAccessControl()
            Seg.AddAccessRule(New System.Security.AccessControl.FileSystemAccessRule(Usuario,
                System.Security.AccessControl.FileSystemRights.FullControl,
                System.Security.AccessControl.InheritanceFlags.ContainerInherit Or System.Security.AccessControl.InheritanceFlags.ObjectInherit,
                System.Security.AccessControl.PropagationFlags.None, System.Security.AccessControl.AccessControlType.Allow))
            Info.SetAccessControl(Seg)
            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function
#End Region

#Region "Arquivos"
    ''' <summary>Apaga o arquivo (tirando antes o atributo somente-leitura quando ForcarSomenteLeitura). Arquivo ausente conta como apagado.</summary>
    Public Shared Function ApagarArquivo(Arquivo As String, Optional ExibirErros As Boolean = False, Optional ForcarSomenteLeitura As Boolean = False, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            If ArquivoExiste(Arquivo) Then
                If ForcarSomenteLeitura Then File.SetAttributes(Arquivo, FileAttributes.Normal)
                File.Delete(Arquivo)
            End If
            Return True
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function

    Public Shared Function CopiarArquivo(Origem As String, Destino As String, Optional ExibirErros As Boolean = False, Optional Substituir As Boolean = True, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            File.Copy(Origem, Destino, Substituir)
            Return True
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function

    ''' <summary>Renomeia (move) o arquivo, substituindo o destino.</summary>
    Public Shared Function RenomearArquivo(Origem As String, Destino As String, Optional ExibirErros As Boolean = False, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            If ArquivoExiste(Destino) Then File.Delete(Destino)
            File.Move(Origem, Destino)
            Return True
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function

    ''' <summary>Novo nome de arquivo, ainda inexistente, na pasta dada.</summary>
    Public Shared Function RetornaNovoArquivo(Pasta As String, Prefixo As String, Sufixo As String) As String
        Pasta = AdDirSep(Pasta)
        CriarPasta(Pasta)
        Dim Arquivo As String
        Do
            Arquivo = Pasta & Prefixo & Guid.NewGuid.ToString("N").Substring(0, 8) & Sufixo
        Loop While ArquivoExiste(Arquivo)
        Return Arquivo
    End Function

    ''' <summary>Novo nome de arquivo, ainda inexistente, na pasta temporária.</summary>
    Public Shared Function RetornaNovoArquivoTemp(Prefixo As String, Optional Extensao As String = "tmp", Optional ExibirErros As Boolean = False, Optional ByRef ErrosRetorno As String = "") As String
        Try
            If Extensao Is Nothing Then Extensao = String.Empty
            If Extensao.Length > 0 AndAlso Not Extensao.StartsWith(".") Then Extensao = "." & Extensao
            Return RetornaNovoArquivo(RetornaPastaTemp(), Prefixo & "_", Extensao)
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return String.Empty
        End Try
    End Function

    ''' <summary>Diz se um arquivo de rotação (backup) pode ser apagado: há mais de um e passou o período dado desde a sua data.</summary>
    Public Shared Function VerificaRotacaoArquivoPodeExcluirSimples(DataArquivo As Date, QuantidadeArquivos As Integer, Periodo As Integer, TipoPeriodo As TiposPeriodos) As Boolean
        If QuantidadeArquivos <= 1 OrElse Periodo <= 0 Then Return False
        Dim Limite As Date
        Select Case TipoPeriodo
            Case TiposPeriodos.Dia : Limite = DataArquivo.AddDays(Periodo)
            Case TiposPeriodos.Ano : Limite = DataArquivo.AddYears(Periodo)
            Case Else : Limite = DataArquivo.AddMonths(Periodo)
        End Select
        Return Limite <= Now
    End Function
#End Region

#Region "Leitura e gravação"
    Private Shared Function CodificacaoPadrao(Codificacao As Encoding) As Encoding
        Return If(Codificacao, New UTF8Encoding(False))
    End Function

    Public Shared Function GravarArquivoTexto(Arquivo As String, Texto As String, Optional Anexar As Boolean = False, Optional ExibirErros As Boolean = False, Optional Codificacao As Encoding = Nothing, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            Using sw As New StreamWriter(Arquivo, Anexar, CodificacaoPadrao(Codificacao))
                sw.Write(Texto)
            End Using
            Return True
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function

    Public Shared Function LerArquivoTexto(Arquivo As String, Optional ExibirErros As Boolean = False, Optional Codificacao As Encoding = Nothing, Optional ByRef ErrosRetorno As String = "", Optional DetectarCodificacao As Boolean = True) As String
        Try
            Using sr As New StreamReader(Arquivo, CodificacaoPadrao(Codificacao), DetectarCodificacao)
                Return sr.ReadToEnd
            End Using
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return String.Empty
        End Try
    End Function

    Public Shared Function LerArquivoTextoLinhas(Arquivo As String, Optional ExibirErros As Boolean = False, Optional Codificacao As Encoding = Nothing, Optional ByRef ErrosRetorno As String = "", Optional DetectarCodificacao As Boolean = True) As String()
        Try
            Dim Linhas As New List(Of String)
            Using sr As New StreamReader(Arquivo, CodificacaoPadrao(Codificacao), DetectarCodificacao)
                Do While Not sr.EndOfStream
                    Linhas.Add(sr.ReadLine)
                Loop
            End Using
            Return Linhas.ToArray
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return New String() {}
        End Try
    End Function

    ''' <summary>Junta os arquivos de texto num só (uma quebra de linha entre eles quando QuebraLinha).</summary>
    Public Shared Function JuntarArquivosTexto(ArquivoDestino As String, ArquivosOrigem As IEnumerable(Of String), Optional QuebraLinha As Boolean = True, Optional Substituir As Boolean = True, Optional ExibirErros As Boolean = False, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            Using sw As New StreamWriter(ArquivoDestino, Not Substituir, New UTF8Encoding(False))
                For Each Arq In ArquivosOrigem
                    sw.Write(LerArquivoTexto(Arq, ExibirErros))
                    If QuebraLinha Then sw.WriteLine()
                Next
            End Using
            Return True
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function

    Public Shared Function LerArquivoBinario(Arquivo As String, Optional ExibirErros As Boolean = False, Optional ByRef ErrosRetorno As String = "", Optional Compartilhado As Boolean = False) As Byte()
        Try
            Using fs As New FileStream(Arquivo, FileMode.Open, FileAccess.Read, If(Compartilhado, FileShare.ReadWrite, FileShare.Read))
                Dim Dados(CInt(fs.Length) - 1) As Byte
                Dim Lidos As Integer = 0
                Do While Lidos < Dados.Length
                    Dim n As Integer = fs.Read(Dados, Lidos, Dados.Length - Lidos)
                    If n <= 0 Then Exit Do
                    Lidos += n
                Loop
                Return Dados
            End Using
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return Nothing
        End Try
    End Function

    Public Shared Function GravarArquivoBinario(Arquivo As String, Dados As Byte(), Optional Anexar As Boolean = False, Optional ExibirErros As Boolean = False, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            Using fs As New FileStream(Arquivo, If(Anexar, FileMode.Append, FileMode.Create), FileAccess.Write)
                If Dados IsNot Nothing Then fs.Write(Dados, 0, Dados.Length)
            End Using
            Return True
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function

    ''' <summary>Lê um valor de arquivo INI, ou ValorPadrao se a seção ou a chave faltam.</summary>
    Public Shared Function LerINI(Secao As String, Chave As String, ArquivoIni As String, Optional ValorPadrao As String = "") As String
        Return Kernel32.GetPrivateProfileString(Secao, Chave, ValorPadrao, ArquivoIni)
    End Function
#End Region

#Region "Diálogos"
    ''' <summary>Filtro de diálogo válido ("Descrição|*.ext"); o primeiro texto com "|" dentre os dados.</summary>
    Private Shared Function FiltroValido(ParamArray Textos() As String) As String
        For Each t In Textos
            If t IsNot Nothing AndAlso t.Contains("|") Then Return t
        Next
        Return String.Empty
    End Function

    ''' <summary>Pede um arquivo a abrir; devolve False quando o usuário cancela.</summary>
    Public Shared Function DialogoAbrirArquivo(ByRef Arquivo As String, Filtro As String, Optional PastaInicial As String = "", Optional Titulo As String = "") As Boolean
        Using dlg As New OpenFileDialog
            dlg.Filter = FiltroValido(Filtro, Titulo)
            If Not String.IsNullOrEmpty(Titulo) AndAlso Not Titulo.Contains("|") Then dlg.Title = Titulo
            If Not String.IsNullOrEmpty(PastaInicial) Then dlg.InitialDirectory = PastaInicial
            dlg.CheckFileExists = True
            If dlg.ShowDialog() <> DialogResult.OK Then Return False
            Arquivo = dlg.FileName
            Return True
        End Using
    End Function

    ''' <summary>Pede o arquivo onde gravar; devolve False quando o usuário cancela.</summary>
    Public Shared Function DialogoSalvarArquivo(ByRef Arquivo As String, Filtro As String, Optional ExtensaoPadrao As String = "", Optional PastaInicial As String = "", Optional Titulo As String = "", Optional ConfirmarSubstituir As Boolean = True, Optional ExibirErros As Boolean = False) As Boolean
        Try
            Using dlg As New SaveFileDialog
                dlg.Filter = FiltroValido(Filtro, ExtensaoPadrao, Titulo)
                If Not String.IsNullOrEmpty(Titulo) AndAlso Not Titulo.Contains("|") Then dlg.Title = Titulo
                If Not String.IsNullOrEmpty(ExtensaoPadrao) AndAlso Not ExtensaoPadrao.Contains("|") Then dlg.DefaultExt = ExtensaoPadrao.TrimStart("*"c, "."c)
                If Not String.IsNullOrEmpty(PastaInicial) Then dlg.InitialDirectory = PastaInicial
                If Not String.IsNullOrEmpty(Arquivo) Then dlg.FileName = RetornaNomeArquivo(Arquivo, True)
                dlg.OverwritePrompt = ConfirmarSubstituir
                If dlg.ShowDialog() <> DialogResult.OK Then Return False
                Arquivo = dlg.FileName
                Return True
            End Using
        Catch ex As Exception
            TrataErro(ex, ExibirErros, String.Empty)
            Return False
        End Try
    End Function

    ''' <summary>Pede uma pasta; devolve False quando o usuário cancela.</summary>
    Public Shared Function DialogoSelecionarPasta(ByRef Pasta As String, Optional PastaInicial As String = "", Optional Descricao As String = "", Optional Dono As IWin32Window = Nothing) As Boolean
        Using dlg As New FolderBrowserDialog
            dlg.Description = Descricao
            If Not String.IsNullOrEmpty(PastaInicial) Then dlg.SelectedPath = PastaInicial
            If dlg.ShowDialog(Dono) <> DialogResult.OK Then Return False
            Pasta = dlg.SelectedPath
            Return True
        End Using
    End Function
#End Region

End Class
