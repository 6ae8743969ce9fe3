Option Explicit On
Option Strict On

''' <summary>
''' Shared-only helpers over manifest resources. RecBytes, RecImagem, RecIcone, RecDados and
''' RecTexto catch exceptions and return Nothing or String.Empty. RecArquivo and ImagemDesativada
''' have no Try, so their errors reach the caller.
''' </summary>
<Security.SecuritySafeCritical> Public NotInheritable Class Recursos

#Region "Membros Públicos"
    ''' <summary>
    ''' Recupera um recurso incorporado no projeto atual e retorna um stream com o recurso (não esquecer de fechá-lo!)
    ''' </summary>
    ''' <param name="NomeRecurso">Nome do recurso a ser recuperado.</param>
    ''' <param name="ErrosRetorno">Retorna eventuais erros.</param>
    ''' <param name="vAsm">Assembly a ser examinada na busca do recurso. Na maioria das vezes não é necessário definir este parâmetro.</param>
    ''' <returns>Retorna um stream para o recurso recuperado ou Nothing em caso de erro.</returns>
    Public Shared Function RecBytes(NomeRecurso As String, Optional ByRef ErrosRetorno As String = "", Optional vAsm As Reflection.Assembly = Nothing) As IO.Stream
        Try
            ' A blank or Nothing name returns Nothing before any assembly lookup.
            If String.IsNullOrWhiteSpace(NomeRecurso) Then Return Nothing
            If vAsm Is Nothing Then
                vAsm = Reflection.Assembly.GetExecutingAssembly
                If vAsm Is Nothing Then Return Nothing
            End If
            ' Matching ignores case because both the requested name and every manifest name are
            ' lowered. The name is matched as a suffix after a fixed StringLookup prefix, so
            ' callers can omit the namespace part of the manifest name.
            NomeRecurso = NomeRecurso.Trim.ToLower
            ' Several manifest names can share the same suffix. They are sorted with the default
            ' string comparer and the first one wins, so the choice does not depend on manifest
            ' order.
            Dim Recursos = vAsm.GetManifestResourceNames.Where(Function(x) x.ToLower.EndsWith(StringLookup.nw(-1217745651) & NomeRecurso)).OrderBy(Function(b) b).ToArray
            If Recursos Is Nothing OrElse Recursos.Length = 0 Then Return Nothing
            ' NomeRecurso now holds the manifest name in its original case, which
            ' GetManifestResourceStream needs because it matches names case-sensitively.
            NomeRecurso = Recursos(0)
            Dim vStream = vAsm.GetManifestResourceStream(NomeRecurso)
            If vStream Is Nothing Then Return Nothing
            Dim FReader As New IO.BinaryReader(vStream)
            ' The caller owns the returned stream and must close it.
            Return FReader.BaseStream
        Catch ex As Exception
            ' Only exceptions fill ErrosRetorno. The Nothing returns above leave it as the caller
            ' passed it.
            ErrosRetorno = ex.Message
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Este método recupera um recurso incorporado como um arquivo. Ou seja, exporta o arquivo físico contido nos recursos.
    ''' </summary>
    ''' <param name="NomeRecurso">Nome do recurso a ser gravado em disco.</param>
    ''' <param name="sArquivo">Caminho de saída do arquivo recuperado do recurso.</param>
    ''' <param name="vAsm">Assembly a ser examinada na busca do recurso. Na maioria das vezes não é necessário definir este parâmetro.</param>
    Public Shared Sub RecArquivo(NomeRecurso As String, Optional ByRef sArquivo As String = "", Optional ByRef vAsm As Reflection.Assembly = Nothing)
        Dim Gravar As Boolean = False
        Dim vImagem As IO.Stream = RecBytes(NomeRecurso, , vAsm)
        ' With no output path, the file goes to a temp folder from RetornaPastaTemp plus the name
        ' as given. Because sArquivo is ByRef, the chosen path goes back to the caller.
        If sArquivo = String.Empty Then sArquivo = Arquivos.RetornaPastaTemp(StringLookup.nw(-1217746336)) & NomeRecurso
        If vImagem IsNot Nothing Then
            ' An existing file is rewritten only when its length differs from the resource. A file
            ' of the same size with different content is kept.
            If Not Arquivos.ArquivoExiste(sArquivo, False) Then
                Gravar = True
            Else
                If FileLen(sArquivo) <> vImagem.Length Then
                    Gravar = True
                End If
            End If
            If Gravar Then
                ' The buffer is sized from the stream length. For an empty resource this gives a
                ' zero-length array.
                Dim dados(CInt(vImagem.Length - 1)) As Byte
                Dim qtd = vImagem.Read(dados, 0, CInt(vImagem.Length))
                ' Nothing is written when the read returns no bytes, for example with an empty
                ' resource.
                If qtd > 0 Then Arquivos.GravarArquivoBinario(sArquivo, dados, False, True, String.Empty)
                dados = Nothing
            End If
            ' A resource that is not found does nothing and reports no error.
            vImagem.Close()
            vImagem = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Recupera uma imagem armazenada como recurso, podendo redimensioná-la.
    ''' </summary>
    ''' <param name="NomeArquivoImagem">Path/Nome da imagem a ser carregada. Se possuir a extensão .ico será carregado o ícone desejado.</param>
    ''' <param name="vAsm">Assembly na qual será realizada a busca pelo recurso. Na maioria das vezes não é necessário definir este parâmetro.</param>
    ''' <param name="Tamanho">Tamanho da imagem quadrada a ser criada com base no recurso. Se omitida será retornada a imagem em sua resolução padrão.</param>
    ''' <returns>Retorna uma instância de Imagem ou Nothing em caso de erro.</returns>
    Public Shared Function RecImagem(NomeArquivoImagem As String, Optional ByRef vAsm As Reflection.Assembly = Nothing, Optional Tamanho As Integer = 0) As Image
        Try
            ' Names without an extension get the default one before the icon test.
            NomeArquivoImagem = CompletaExtensao(NomeArquivoImagem)
            If TestaIcone(NomeArquivoImagem) Then
                ' Icons default to 16x16 when no size is asked. Other images keep their native
                ' size.
                If Tamanho = 0 Then Tamanho = 16
                Dim vIcone = RecIcone(NomeArquivoImagem, vAsm, Tamanho)
                Return If(vIcone Is Nothing, Nothing, vIcone.ToBitmap)
            Else
                Dim imagem As IO.Stream = RecBytes(NomeArquivoImagem, , vAsm)
                If imagem Is Nothing Then Return ImagemEmBranco(Tamanho)
                ' GDI+ may keep reading from the source stream while the image lives, so the
                ' stream is left open here.
                Dim newImage As Image = Image.FromStream(imagem)
                If Tamanho > 0 Then
                    ' The result is a Tamanho x Tamanho square, so non-square images are
                    ' stretched, not cropped.
                    Return New Bitmap(newImage, New Size(Tamanho, Tamanho))
                Else
                    Return newImage
                End If
            End If
        Catch
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Recupera uma imagem armazenada como recurso, que possa ser atribuída  a um form.
    ''' </summary>
    ''' <param name="NomeArquivoImagem">Caminho e nome do arquivo de recurso.</param>
    ''' <param name="vAsm">Assembly na qual será realizada a busca pelo recurso. Na maioria das vezes não é necessário definir este parâmetro.</param>
    ''' <param name="Tamanho">Tamanho da imagem a ser retornada. Somente imagens quadradas usualmente são retornadas como ícones; Se definido será recuperada a imagem do tamanho mais próximo do parâmetro informado ou o ícone (no formato Ico) no tamanho escolhido.</param>
    ''' <returns>Instância de Icone ou Nothing em caso de erro.</returns>
    ''' <remarks>Nota: Se o arquivo possuir a extensão .ico será carregado o ícone desejado.</remarks>
    Public Shared Function RecIcone(NomeArquivoImagem As String, Optional ByRef vAsm As Reflection.Assembly = Nothing, Optional Tamanho As Integer = 0) As Icon
        Try
            NomeArquivoImagem = CompletaExtensao(NomeArquivoImagem)
            Dim nx As IO.Stream = RecBytes(NomeArquivoImagem, , vAsm)
            If nx Is Nothing Then Return IconeEmBranco(Tamanho)
            ' For .ico data, the Icon constructor given a size picks the closest size stored in
            ' the file.
            If TestaIcone(NomeArquivoImagem) Then
                If Tamanho <= 0 Then
                    Return New Icon(nx)
                Else
                    Return New Icon(nx, Tamanho, Tamanho)
                End If
            Else
                ' Non-icon images go through RecImagem at native size, and Tamanho is not used in
                ' this branch. RecImagem calls RecIcone only for icon names and RecIcone calls
                ' RecImagem only for other names, so the two never loop.
                Return Imagens.ConverteImagemParaIcone(RecImagem(NomeArquivoImagem, vAsm))
            End If
        Catch
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Verifica se o nome do arquivo de imagem representado é um ícone. Significa verificar se a extensão de NomeArquivoImagem é '.ico'.
    ''' </summary>
    ''' <param name="NomeArquivoImagem">String contendo o nome do arquivo da imagem a ser testado.</param>
    ''' <returns>True=O nome de arquivo de recurso representado é um ícone - False=Não é um ícone.</returns>
    Public Shared Function TestaIcone(NomeArquivoImagem As String) As Boolean
        Dim Ext = Arquivos.RetornaExtensaoArquivo(NomeArquivoImagem, String.Empty).ToLower
        ' An empty extension also counts as an icon, so names with no extension are loaded through
        ' the icon path.
        If Ext = StringLookup.nw(-1217730166) OrElse Ext = String.Empty Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Recupera os dados binários de um recurso incorporado ao projeto atual.
    ''' </summary>
    ''' <param name="NomeArquivo">Nome do recurso a ser recuperado.</param>
    ''' <param name="vAsm">Assembly a ser examinada na busca do recurso. Na maioria das vezes não é necessário definir este parâmetro.</param>
    ''' <returns>Bytes correspondentes ao recurso solicitado, ou Nothing em caso de erro.</returns>
    Public Shared Function RecDados(NomeArquivo As String, Optional ByRef vAsm As Reflection.Assembly = Nothing) As Byte()
        Try
            Dim nx As IO.Stream = RecBytes(NomeArquivo, , vAsm)
            If nx Is Nothing Then Return Nothing
            ' An empty resource gives a zero-length array, not Nothing.
            Dim bx(CInt(nx.Length) - 1) As Byte
            nx.Read(bx, 0, CInt(nx.Length))
            Return bx
        Catch
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Lê um recurso de texto, podendo utilizar UTF-8 (recomendado) ou forçar o uso do ENCODING LATIN-1.
    ''' </summary>
    ''' <param name="NomeArquivo">Caminho e nome do arquivo de recurso.</param>
    ''' <param name="vAsm">Assembly a ser examinada na busca do recurso. Na maioria das vezes não é necessário definir este parâmetro.</param>
    ''' <param name="ForceLatin1">True=Lê o recurso com codificação LATIN-1 (padrão ANSI) e não UTF-8. False=Utiliza a leitura padrão do arquivo.</param>
    ''' <param name="Encoding">Em ForceLatin1=False, permite informar o tipo de codificação de bytes a ser considerada.</param>
    ''' <returns>Retorna uma string com o conteúdo do arquivo de recurso de texto, ou String.Empty em caso de erro.</returns>
    ''' <remarks>O NORRARA grava dados com o encoding LATIN-1 para evitar erros com caracteres como o til(~), acentos etc.
    ''' Por esta razão a leitura deste tipo de dados exige que o parâmetro ForceLatin1 seja True para um parsing correto do conteúdo.
    ''' </remarks>
    Public Shared Function RecTexto(NomeArquivo As String, Optional ByRef vAsm As Reflection.Assembly = Nothing, Optional ForceLatin1 As Boolean = True, Optional Encoding As Text.Encoding = Nothing) As String
        Try
            Dim nx As IO.Stream = RecBytes(NomeArquivo, , vAsm)
            If nx Is Nothing Then Return String.Empty
            ' An explicitly passed Encoding always wins. ForceLatin1 only supplies one when none
            ' is given.
            If ForceLatin1 AndAlso Encoding Is Nothing Then Encoding = Text.Encoding.GetEncoding(StringLookup.nw(-1217747024))
            ' With no encoding, StreamReader detects a byte order mark and otherwise reads UTF-8.
            If Encoding Is Nothing Then Return New IO.StreamReader(nx, True).ReadToEnd
            ' Byte order mark detection is on, so a BOM in the data still overrides the given
            ' encoding.
            Return New IO.StreamReader(nx, Encoding, True).ReadToEnd
        Catch
            Return String.Empty
        End Try
    End Function

    ''' <summary>O mesmo que TestaIcone.</summary>
    Public Shared Function TestaImagemIcone(NomeArquivoImagem As String) As Boolean
        Return TestaIcone(NomeArquivoImagem)
    End Function

    ''' <summary>O mesmo que RecTexto.</summary>
    Public Shared Function RecArquivoTexto(NomeArquivo As String, Optional ByVal vAsm As Reflection.Assembly = Nothing, Optional ForceLatin1 As Boolean = True, Optional Encoding As Text.Encoding = Nothing) As String
        Return RecTexto(NomeArquivo, vAsm, ForceLatin1, Encoding)
    End Function
#End Region

#Region "Métodos de uso avançado"
    ''' <summary>Carrega um bitmap como recurso e desativa seu uso convertendo-o para escala de cinza e informando transparência.</summary>
    ''' <param name="NomeArquivoImagem">Caminho e nome do arquivo de recurso.</param>
    ''' <param name="EscalaDeCinza">True=Converte imagem para tons de cinza. False=Não converte.</param>
    ''' <param name="SemiTransparente">True=Informa que a imagem retornada possui canal ALPHA, sendo semi-transparente. False=Não faz tal conversão.</param>
    ''' <param name="vAsm">Assembly a ser examinada na busca do recurso. Na maioria das vezes não é necessário definir este parâmetro.</param>
    ''' <returns>Um bitmap processado conforme os parâmetros informados.</returns>
    Public Shared Function ImagemDesativada(NomeArquivoImagem As String, Optional ByVal EscalaDeCinza As Boolean = True, Optional ByVal SemiTransparente As Boolean = True, Optional ByVal vAsm As Reflection.Assembly = Nothing) As Drawing.Bitmap
        Dim sx = RecImagem(NomeArquivoImagem, vAsm)
        ' An icon resource comes back from RecImagem as a Bitmap via ToBitmap, so this cast
        ' accepts both kinds.
        Dim bt As Drawing.Bitmap = CType(sx, Drawing.Bitmap)
        If EscalaDeCinza Then bt = Imagens.ConverteParaEscalaDeCinza(bt)
        If SemiTransparente Then bt = CType(Imagens.ConverterParaSemiTransparente(CType(bt, Drawing.Image), 50), Drawing.Bitmap)
        Return bt
    End Function
    ''' <summary>Converte um caminho ou nome de arquivo para um nome compatível com o nome e chave de recursos do NORRARA.</summary>
    ''' <param name="Texto">Texto a ser normalizado.</param>
    ''' <param name="TamanhoMaximo">Tamanho máximo da string a ser retornada.</param>
    ''' <returns>Retorna uma string seguindo os padrões de caminho e nomenclatura de recursos do NORRARA.</returns>
    Public Shared Function NormalizaChaveStringRecurso(Texto As String, Optional TamanhoMaximo As Integer = 128) As String
        Dim txt = Formatacao.Tira_Simbolos(Formatacao.Tira_Acentos(Texto), True, False, True, StringLookup.nw(-1217747016), False, False, True, False).ToLower
        Dim amp() As String = {StringLookup.nw(-1217746597), StringLookup.nw(-1217746913), StringLookup.nw(-1217752879), StringLookup.nw(-1217745651), StringLookup.nw(-1217750778), StringLookup.nw(-1217748350), StringLookup.nw(-1217741187), StringLookup.nw(-1217748318), StringLookup.nw(-1217748538), StringLookup.nw(-1217745877), StringLookup.nw(-1217745885), StringLookup.nw(-1217746797), StringLookup.nw(-1217746782)}
        For Each s In amp
            txt = txt.Replace(s, StringLookup.nw(-1217747016))
        Next
        ' A single Replace can leave a new run of the pattern behind, so it repeats until none
        ' remains.
        While txt.Contains(StringLookup.nw(-1217737246))
            txt = txt.Replace(StringLookup.nw(-1217737246), StringLookup.nw(-1217747016))
        End While
        While txt.EndsWith(StringLookup.nw(-1217745651)) OrElse txt.EndsWith(StringLookup.nw(-1217747016))
            txt = txt.Substring(0, txt.Length - 1)
        End While
        While txt.StartsWith(StringLookup.nw(-1217745651)) OrElse txt.StartsWith(StringLookup.nw(-1217747016))
            txt = txt.Substring(1, txt.Length - 1)
        End While
        ' Over-long keys keep their first TamanhoMaximo characters and gain a SHA1 hash of the
        ' full normalized text, so keys sharing a long prefix still differ. A 200-character key
        ' with the default 128 becomes 128 characters plus separator, hash and suffix, which is
        ' longer than the limit. A zero or negative TamanhoMaximo disables truncation.
        If TamanhoMaximo > 0 AndAlso txt.Length > TamanhoMaximo Then txt = Left(txt, TamanhoMaximo) & StringLookup.nw(-1217747016) & Seguranca.Hash.HashSHA1(txt, True) & StringLookup.nw(-1217729273)
        If txt.Contains(StringLookup.nw(-1217745901)) Then txt = txt.Replace("/"c, "-"c)
        Return txt
    End Function
#End Region

#Region "Métodos Internos"
    ''' <summary>Se o nome repassado não tiver extensão, acrescenta a extensão padrão.</summary>
    Private Shared Function CompletaExtensao(NomeArquivoImagem As String) As String
        ' The test is Contains anywhere in the name, not only at its end.
        If Not NomeArquivoImagem.Contains(StringLookup.nw(-1217745651)) Then NomeArquivoImagem &= StringLookup.nw(-1217737219)
        Return NomeArquivoImagem
    End Function
#End Region

End Class
