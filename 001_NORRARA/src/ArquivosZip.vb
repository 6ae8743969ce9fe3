Imports System.IO
Imports System.IO.Compression
Imports System.Text

''' <summary>Compactação de arquivos: zip (System.IO.Compression), gzip, e os programas 7-Zip e WinRAR.</summary>
Public NotInheritable Class ArquivosZip

    Private Sub New()
    End Sub

    Private Shared Sub TrataErro(ex As Exception, ExibirErros As Boolean, ByRef ErrosRetorno As String)
        ErrosRetorno = ex.Message
        If ExibirErros Then Geral.ExibeErros(ex)
    End Sub

#Region "Zip"
    ''' <summary>Compacta os arquivos dados num zip (linhas vazias da lista são ignoradas).</summary>
    ''' <param name="Senha">Não suportada pelo formato zip de System.IO.Compression: com senha a compactação falha.</param>
    ''' <param name="Substituir">Apaga o zip existente antes; senão os arquivos são acrescentados a ele.</param>
    ''' <param name="Comentario">Não gravado.</param>
    ''' <param name="NivelCompactacao">0 = sem compactação, 1 a 5 = mais rápida, 6 a 9 = ótima.</param>
    ''' <param name="SemPastas">Grava só o nome de cada arquivo, sem a pasta.</param>
    ''' <param name="ExibirProgresso">Não usado.</param>
    Public Shared Function ZipArquivos(ArquivoZip As String, ListaArquivos As String(), Optional Senha As String = "", Optional ExibirErros As Boolean = False,
                                       Optional Substituir As Boolean = True, Optional Comentario As String = "", Optional NivelCompactacao As Integer = 9,
                                       Optional SemPastas As Boolean = True, Optional ByRef ErrosRetorno As String = "", Optional ExibirProgresso As Boolean = False) As Boolean
        Try
            If Not String.IsNullOrEmpty(Senha) Then Throw New NotSupportedException("Zip com senha não suportado.")
            If Substituir AndAlso File.Exists(ArquivoZip) Then File.Delete(ArquivoZip)
            Dim Nivel As CompressionLevel = If(NivelCompactacao <= 0, CompressionLevel.NoCompression, If(NivelCompactacao <= 5, CompressionLevel.Fastest, CompressionLevel.Optimal))
            Using zip As ZipArchive = ZipFile.Open(ArquivoZip, If(File.Exists(ArquivoZip), ZipArchiveMode.Update, ZipArchiveMode.Create))
                For Each Arq In If(ListaArquivos, New String() {})
                    If String.IsNullOrWhiteSpace(Arq) Then Continue For
                    Dim Nome As String = If(SemPastas, Path.GetFileName(Arq), Arq.TrimStart("\"c, "/"c).Replace(":", String.Empty).Replace("\"c, "/"c))
                    Dim Existente As ZipArchiveEntry = If(zip.Mode = ZipArchiveMode.Update, zip.GetEntry(Nome), Nothing)
                    If Existente IsNot Nothing Then Existente.Delete()
                    zip.CreateEntryFromFile(Arq, Nome, Nivel)
                Next
            End Using
            Return True
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function

    ''' <summary>Compacta a pasta inteira (com as subpastas) num zip novo.</summary>
    Public Shared Function ZipPasta(ArquivoZip As String, Pasta As String, Optional ExibirErros As Boolean = False, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            If File.Exists(ArquivoZip) Then File.Delete(ArquivoZip)
            ZipFile.CreateFromDirectory(Pasta, ArquivoZip, CompressionLevel.Optimal, False)
            Return True
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function

    ''' <summary>Descompacta o zip na pasta dada.</summary>
    ''' <param name="Senha">Não suportada: com senha a descompactação falha.</param>
    ''' <param name="Substituir">Substitui os arquivos que já existem na pasta.</param>
    ''' <param name="ManterPastas">Recria as pastas do zip; senão todos os arquivos vão para a pasta dada.</param>
    Public Shared Function Unzip(ArquivoZip As String, PastaDestino As String, Optional Senha As String = "", Optional ExibirErros As Boolean = False,
                                 Optional Substituir As Boolean = True, Optional ManterPastas As Boolean = True, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            If Not String.IsNullOrEmpty(Senha) Then Throw New NotSupportedException("Zip com senha não suportado.")
            Directory.CreateDirectory(PastaDestino)
            Dim Raiz As String = Path.GetFullPath(PastaDestino)
            Using zip As ZipArchive = ZipFile.OpenRead(ArquivoZip)
                For Each Entrada In zip.Entries
                    If String.IsNullOrEmpty(Entrada.Name) Then Continue For
                    Dim Destino As String = Path.GetFullPath(Path.Combine(Raiz, If(ManterPastas, Entrada.FullName.Replace("/"c, Path.DirectorySeparatorChar), Entrada.Name)))
                    If Not Destino.StartsWith(Raiz, StringComparison.Ordinal) Then Continue For
                    Directory.CreateDirectory(Path.GetDirectoryName(Destino))
                    If File.Exists(Destino) AndAlso Not Substituir Then Continue For
                    Entrada.ExtractToFile(Destino, True)
                Next
            End Using
            Return True
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function
#End Region

#Region "Gzip"
    ''' <summary>Descompacta dados gzip num texto UTF-8.</summary>
    Public Shared Function UnGzip(Dados As Byte(), ByRef Texto As String, Optional ExibirErros As Boolean = False, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            Using Entrada As New MemoryStream(Dados), gz As New GZipStream(Entrada, CompressionMode.Decompress), Leitor As New StreamReader(gz, Encoding.UTF8)
                Texto = Leitor.ReadToEnd
            End Using
            Return True
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function

    ''' <summary>Descompacta dados gzip dados em Base64 num texto UTF-8.</summary>
    Public Shared Function UnGzipBase64(Base64 As String, ByRef Texto As String, Optional ExibirErros As Boolean = False, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            Return UnGzip(Convert.FromBase64String(Base64), Texto, ExibirErros, ErrosRetorno)
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            Return False
        End Try
    End Function
#End Region

#Region "7-Zip e WinRAR"
    ''' <summary>Caminho do 7-Zip ("" quando não está instalado; Pista recebe o motivo).</summary>
    Public Shared Function Localizar7Zip(Optional ByRef Pista As String = "") As String
        Return LocalizarPrograma({"7z.exe", "7z", "7za"}, "7-Zip\", Pista)
    End Function

    ''' <summary>Caminho do WinRAR ("" quando não está instalado; Pista recebe o motivo).</summary>
    Public Shared Function LocalizarWinRar(Optional ByRef Pista As String = "") As String
        Return LocalizarPrograma({"Rar.exe", "WinRAR.exe", "rar"}, "WinRAR\", Pista)
    End Function

    Private Shared Function LocalizarPrograma(Nomes As String(), SubPasta As String, ByRef Pista As String) As String
        For Each Nome In Nomes
            Dim Achado As String = Arquivos.LocalizarArquivoPrograma(Nome, Pista, SubPasta)
            If Achado.Length > 0 Then
                Pista = String.Empty
                Return Achado
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>Compacta os arquivos com o 7-Zip (formato pelo nome do arquivo).</summary>
    ''' <param name="ModoAntigo">Usa o formato zip em vez do 7z.</param>
    ''' <param name="NivelCompactacao">0 = padrão do programa, 1 a 9.</param>
    ''' <param name="ApagarArquivosDepois">Apaga os arquivos de origem depois de compactados.</param>
    Public Shared Function Compactar7Zip(ArquivoCompactado As String, ListaArquivos As String(), Optional ExibirErros As Boolean = False, Optional ModoAntigo As Boolean = False,
                                         Optional ExibirJanela As Boolean = False, Optional ByRef ErrosRetorno As String = "", Optional ByRef Saida As String = "",
                                         Optional NivelCompactacao As Integer = 0, Optional ApagarArquivosDepois As Boolean = False, Optional ByRef TudoOk As Boolean = False) As Boolean
        Dim Programa As String = Localizar7Zip(ErrosRetorno)
        If Programa.Length = 0 Then
            ErrosRetorno = "7-Zip não encontrado."
            Return False
        End If
        Dim Args As New StringBuilder("a")
        If ModoAntigo Then Args.Append(" -tzip")
        If NivelCompactacao > 0 Then Args.Append(" -mx=" & Math.Min(NivelCompactacao, 9))
        If ApagarArquivosDepois Then Args.Append(" -sdel")
        Args.Append(" -y """ & ArquivoCompactado & """")
        Return ExecutarCompactador(Programa, Args, ListaArquivos, ExibirErros, ExibirJanela, ErrosRetorno, Saida, TudoOk)
    End Function

    ''' <summary>Compacta os arquivos com o WinRAR (rar).</summary>
    ''' <param name="ModoAntigo">Usa o formato RAR4 (-ma4).</param>
    ''' <param name="NivelCompactacao">0 = padrão do programa, 1 a 5.</param>
    ''' <param name="ApagarArquivosDepois">Apaga os arquivos de origem depois de compactados.</param>
    Public Shared Function CompactarRar(ArquivoCompactado As String, ListaArquivos As String(), Optional ExibirErros As Boolean = False, Optional ModoAntigo As Boolean = False,
                                        Optional ExibirJanela As Boolean = False, Optional ByRef ErrosRetorno As String = "", Optional ByRef Saida As String = "",
                                        Optional NivelCompactacao As Integer = 0, Optional ApagarArquivosDepois As Boolean = False, Optional ByRef TudoOk As Boolean = False) As Boolean
        Dim Programa As String = LocalizarWinRar(ErrosRetorno)
        If Programa.Length = 0 Then
            ErrosRetorno = "WinRAR não encontrado."
            Return False
        End If
        Dim Args As New StringBuilder("a -y -ep1")
        If ModoAntigo Then Args.Append(" -ma4")
        If NivelCompactacao > 0 Then Args.Append(" -m" & Math.Min(NivelCompactacao, 5))
        If ApagarArquivosDepois Then Args.Append(" -df")
        Args.Append(" """ & ArquivoCompactado & """")
        Return ExecutarCompactador(Programa, Args, ListaArquivos, ExibirErros, ExibirJanela, ErrosRetorno, Saida, TudoOk)
    End Function

    Private Shared Function ExecutarCompactador(Programa As String, Args As StringBuilder, ListaArquivos As String(), ExibirErros As Boolean, ExibirJanela As Boolean,
                                                ByRef ErrosRetorno As String, ByRef Saida As String, ByRef TudoOk As Boolean) As Boolean
        Try
            For Each Arq In If(ListaArquivos, New String() {})
                If Not String.IsNullOrWhiteSpace(Arq) Then Args.Append(" """ & Arq & """")
            Next
            Dim Info As New ProcessStartInfo(Programa, Args.ToString) With {
                .UseShellExecute = False, .CreateNoWindow = Not ExibirJanela,
                .RedirectStandardOutput = True, .RedirectStandardError = True}
            Using p As Process = Process.Start(Info)
                Dim Erro = p.StandardError.ReadToEndAsync()
                Saida = p.StandardOutput.ReadToEnd
                p.WaitForExit()
                ErrosRetorno = Erro.Result
                ' Código 0: tudo certo; 1: avisos (arquivos em uso não copiados), o arquivo foi gerado.
                TudoOk = (p.ExitCode = 0)
                Return p.ExitCode <= 1
            End Using
        Catch ex As Exception
            TrataErro(ex, ExibirErros, ErrosRetorno)
            TudoOk = False
            Return False
        End Try
    End Function
#End Region

End Class
