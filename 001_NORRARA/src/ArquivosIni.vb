Imports System.Text

''' <summary>Classe manipuladora de arquivos INI padÆo Windows.</summary>
<System.Security.SecuritySafeCritical()>
Partial Public NotInheritable Class ArquivosIni
    Implements IDisposable

    'Variaveis Privadas
    Private _ArquivoIni As New Dictionary(Of String, IniEntry)

#Region "Classes internas"

    Partial Private Structure IniEntry
        ''' <summary>
        ''' Value holds the encoded form written by GravarTextoIni. LerTextoIni reverses it on
        ''' read.
        ''' </summary>
        Public Section As String
        Public Key As String
        Public Value As String

        Public Overrides Function ToString() As String
            ' This overload includes the value and is not the dictionary key builder used with
            ' IniEntry.ToString(section, key).
            Return "{" & Section & "~" & Key & "~" & Value & "}"
        End Function
    End Structure 'Inten

#End Region

#Region "Construtores"

    ''' <summary>Construtor padrÆo.</summary>
    ''' <remarks>Ao desenvolver em Visual Studio a partir da versÆo .NET 4.5 nÆo Ú necessÆrio realizar o DISPOSE manualmente.</remarks>
    Public Sub New()

    End Sub 'New

#End Region

#Region "Comportamento com arquivos/propriedades"

    ''' <summary>Carrega o conte£do de texto no ArquivosIni para manipula3Æo dos dados atravÚs da sua estrutura de seþ§es e chaves.</summary>
    ''' <param name="TextoIni">Texto contendo as informa›es.</param>
    ''' <param name="ErrosRetorno">Retorna erros ocorridos em tempo de execu3Æo.</param>
    ''' <param name="ValidarBeginEndIni">Indica se o mÚtodo validarÀ a presenþa e melhor sintaxe dos separadores "begin" e "end". Padr„o True.</param>
    ''' <returns>Resultado.</returns>
    ''' <remarks>OBS: Ao informar PARAMETERSTRING nÒo esquece de envelopar os nomes dos parametros e valores entre aspas duplas, sen„o ficarÒo sem valores.</remarks>
    Public Function CarregarIni(ByVal TextoIni As String, Optional ByRef ErrosRetorno As String = "", Optional ByVal ValidarBeginEndIni As Boolean = True) As Boolean

        ' Blank text returns False and leaves the current content unchanged. An empty array
        ' passed to the other overload resets to an empty dictionary and returns True.
        If String.IsNullOrWhiteSpace(TextoIni) Then Return False

        ' Only CR+LF ends a line. LF-only text arrives as a single line.
        Return CarregarIni(Split(TextoIni, vbCrLf), ErrosRetorno, ValidarBeginEndIni)

    End Function

    ''' <summary>Carrega o conte£do de texto no ArquivosIni para manipula3Æo dos dados atravÚs da sua estrutura de seþ§es e chaves.</summary>
    ''' <param name="TextoIni">Array de Linhas de Texto contendo as informa›es.</param>
    ''' <param name="ErrosRetorno">Retorna erros ocorridos em tempo de execu3Æo.</param>
    ''' <param name="ValidarBeginEndIni">Indica se o mÚtodo validarÀ a presenþa e melhor sintaxe dos separadores "begin" e "end". Padr„o True.</param>
    ''' <returns>Resultado.</returns>
    ''' <remarks>OBS: Ao informar PARAMETERSTRING nÒo esquece de envelopar os nomes dos parametros e valores entre aspas duplas, sen„o ficarÒo sem valores.</remarks>
    Public Function CarregarIni(ByVal TextoIni() As String, Optional ByRef ErrosRetorno As String = "", Optional ByVal ValidarBeginEndIni As Boolean = True) As Boolean

        Try
            'Limpa a variavel com o conteudo do INI para receber novos dados.
            If Not _ArquivoIni Is Nothing Then _ArquivoIni = Nothing

            If TextoIni Is Nothing OrElse TextoIni.Length = 0 Then
                _ArquivoIni = New Dictionary(Of String, IniEntry)
                Return True
            End If

            If ValidarBeginEndIni Then

                ' The FormatException is raised when either check comes back False.
                If Not Texto.FindStr(TextoIni, "[begin]", False, True) OrElse
                   Not Texto.FindStr(TextoIni, "[end]", False, True) Then

                    Throw New FormatException
                End If

            End If

            _ArquivoIni = New Dictionary(Of String, IniEntry)

            Dim Linha As String
            Dim Secao As String
            Dim Pos As Integer
            Dim Chave As String
            Dim ValorChave As String
            Dim tagRegs As IniEntry

            Secao = String.Empty

            For Each Linha In TextoIni

                ' Comment detection does not trim first, so only lines whose first character
                ' is ";" are skipped.
                If Not Linha Is Nothing AndAlso
                   Not Linha.Trim.Length = 0 AndAlso
                   Not Linha.Trim.Equals("=") AndAlso
                   Not Linha.StartsWith(";") Then

                    'InŪcio da Secao
                    If Linha.StartsWith("[") AndAlso Linha.EndsWith("]") Then
                        ' Section names are lowercased on load, but the Dados setter stores
                        ' the section exactly as given.
                        Secao = Linha.Substring(1, Linha.Length - 2).ToLower()
                    Else

                        'Posi3Æo do caracter de igual.
                        Pos = Linha.IndexOf("=")
                        Chave = String.Empty
                        ValorChave = String.Empty

                        ' A line with no "=", or one starting with "=", still adds an entry
                        ' with an empty key and value under the current section. ToString
                        ' drops such entries because their value is blank.
                        If Pos > 0 Then

                            'Busca o Codigo do INI e o valor
                            Chave = Linha.Substring(0, Pos)

                            If Chave.Length > 0 Then

                                ' Only the first "=" splits the line, so later "=" characters
                                ' stay in the value. For example "k=ab=c" gives key "k" and
                                ' value "ab=c", and Base64 padding written by DadosObjeto
                                ' survives a reload.
                                ValorChave = Linha.Substring(Pos + 1, Linha.Length - Pos - 1)

                                If ValorChave Is Nothing Then ValorChave = String.Empty

                            End If
                        End If

                        'Adiciona ao Dicionario
                        tagRegs = New IniEntry With {.Section = Secao, .Key = Chave, .Value = ValorChave}
                        ' Dictionary.Add throws when the same composite key is built twice.
                        ' The Catch then returns False and leaves the dictionary as Nothing,
                        ' so a text with a repeated key fails to load as a whole.
                        _ArquivoIni.Add(IniEntry.ToString(tagRegs.Section, tagRegs.Key), tagRegs)
                    End If
                End If
            Next

            Return True

        Catch Ex As Exception
            ErrosRetorno = Ex.Message
            _ArquivoIni = Nothing
            Return False
        End Try

    End Function

    ''' <summary>Retorna as seþ§es encontradas no ArquivosIni carregado para manipula3ÒO.</summary>
    ''' <returns>Array de Strings</returns>
    ''' <remarks>Antes de utilizar este mÚtodo chame "CarregaIni" para fazer a carga das seþ§es e chaves.</remarks>
    ''' <example>
    '''    Se o arquivo INI fosse do seguinte modelo, o retorno nesse array de elementos seriam: ["Opcoes", "Diretorios"]
    '''    [Opcoes]
    '''    Codigo=1
    '''    [Diretorios]
    '''    1=C:\Projetos\App\EXE
    ''' </example>
    Public Function ListarSecoes() As String()

        If _ArquivoIni Is Nothing OrElse _ArquivoIni.Count <= 0 Then Return {}

        Dim _Itens As New List(Of String)

        For Each registroIni As KeyValuePair(Of String, IniEntry) In _ArquivoIni

            ' Sections are deduplicated ignoring case, keeping the first spelling met in
            ' dictionary order.
            If Not _Itens.Contains(registroIni.Value.Section, StringComparer.InvariantCultureIgnoreCase) Then

                _Itens.Add(registroIni.Value.Section)

            End If
        Next

        Return _Itens.ToArray

    End Function

    ''' <summary>Retorna as chaves de uma seþÒo no ArquivosIni carregado para manipula3Æo.</summary>
    ''' <returns>Array de Strings</returns>
    ''' <remarks>Antes de utilizar este mÚtodo chame "CarregaIni" para fazer a carga das seþ§es e chaves.</remarks>
    ''' <example>
    '''    Se o arquivo INI fosse do seguinte modelo, o retorno nesse array de elementos seriam: ["Codigo"]
    '''    [Opcoes]
    '''    Codigo=1
    ''' </example>
    Public Function ListarChaves(ByVal Secao As String) As String()

        If _ArquivoIni Is Nothing OrElse _ArquivoIni.Count <= 0 Then Return {}

        Dim _Itens As New List(Of String)

        For Each registroIni As KeyValuePair(Of String, IniEntry) In _ArquivoIni

            ' A Nothing Secao throws here. Matching ignores case through ToLower.
            If Not registroIni.Value.Section.ToLower = Secao.ToLower Then Continue For

            'Lista as chaves
            If Not _Itens.Contains(registroIni.Value.Key, StringComparer.InvariantCultureIgnoreCase) Then
                _Itens.Add(registroIni.Value.Key)
            End If

        Next

        Return _Itens.ToArray

    End Function

    ''' <summary>Apaga uma seþÒo inteira do ArquivosIni, e todo o seu conte£do.</summary>
    ''' <returns>Resultado</returns>
    ''' <remarks>Esta funþÒo procura por seþÒo cadastrada em mem¾ria, no objeto ArquivosIni carregado, e irÀ apagar. Caso ela exista, todos as chaves registradas nessa seþÒo irÒo ser apagadas tambÚm.</remarks>
    ''' <example>
    '''    Se o arquivo ini fosse do seguinte modelo, a Seþ§es retornadas no array ["Opcoes", "Diretorios"], e todo texto entre os colchetes seria apagado, uma vez chamado este mÚtodo para apagar a seþÒo [Opcoes]:
    '''    [Opcoes]
    '''    Codigo=1
    '''    [Opcoes]
    '''    [Diretorios]
    '''    1=C:\Projetos\App\EXE
    ''' </example>
    Public Sub ApagaSecao(ByVal Secao As String)

        ' Each key is cleared through the Dados setter, which removes it. An unknown section
        ' yields no keys and nothing changes.
        Dim Chaves() As String = ListarChaves(Secao)

        If Chaves.Length > 0 Then
            For Each Chave As String In Chaves
                Me.Dados(Secao, Chave) = String.Empty
            Next
        End If

    End Sub

    ''' <summary>Apaga uma chave e seu valor associado de uma seþÒo no ArquivosIni carregado.</summary>
    ''' <returns>Resultado</returns>
    ''' <remarks>Esta funþÒo procura por chave cadastrada em mem¾ria, no objeto ArquivosIni carregado, e irÀ apaga-la tambÚm. Caso ela nÒo exista, nÒo hÀ nada a ser feito pelo mÚtodo.</remarks>
    ''' <example>
    '''    Se o arquivo ini fosse do seguinte modelo, a Chave "Codigo" seria apagada, uma vez chamado este mÚtodo para apagar a chave "Codigo" da se3Æo [Opcoes]:
    '''    [Opcoes]
    '''    Codigo=1
    ''' </example>
    Public Sub ApagaChave(ByVal Secao As String, ByVal Chave As String)

        Me.Dados(Secao, Chave) = String.Empty

    End Sub

    ''' <summary>Retorna dados de uma seþÒo/chave especÝfica do ArquivosIni ou grava uma string de caracteres.</summary>
    ''' <param name="Secao">Nome da seþÒo de chaves do ArquivosIni a ser manipulado.</param>
    ''' <param name="Chave">Nome da chave do ArquivosIni a ser manipulado.</param>
    ''' <returns>Resultado</returns>
    Default Public Property Dados(ByVal Secao As String, ByVal Chave As String) As String

        Get

            ' A null section or key fails here with a NullReferenceException before any
            ' lookup.
            If Secao.Contains("=") OrElse Chave.Contains("=") Then Throw New InvalidCastException("Seþ§es e Chaves nÒo podem conter caracteres especiais de formataþÒo de arquivos INI (Caracter de igual '=').")

            If Not _ArquivoIni Is Nothing AndAlso _ArquivoIni.Count > 0 Then

                ' Brackets are stripped from the section only when reading. The setter keeps
                ' them.
                If Secao.Contains("[") OrElse Secao.Contains("]") Then
                    Secao = Secao.Replace("[", String.Empty)
                    Secao = Secao.Replace("]", String.Empty)
                End If

                Dim tagChave As String = IniEntry.ToString(Secao, Chave)

                If _ArquivoIni.ContainsKey(tagChave) Then

                    Return LerTextoIni(_ArquivoIni(tagChave).Value)

                End If

            End If

            Return String.Empty

        End Get
        Set(value As String)

            If Secao.Contains("=") OrElse Chave.Contains("=") Then Throw New InvalidCastException("Seþ§es e Chaves nÒo podem conter caracteres especiais de formataþÒo de arquivos INI (Caracter de igual '=').")

            If value Is Nothing Then value = String.Empty

            Dim tagRegs As IniEntry
            Dim tagChave As String = IniEntry.ToString(Secao, Chave)

            ' Encoding runs before the length checks. An empty value stays empty, so assigning
            ' "" deletes the entry; there is no separate delete path.
            value = GravarTextoIni(value)

            ' An existing entry is replaced by Remove plus Add, because IniEntry is a
            ' structure copied out of the dictionary.
            If _ArquivoIni.ContainsKey(tagChave) Then

                If value.Length = 0 Then
                    _ArquivoIni.Remove(tagChave)
                    Exit Property
                Else
                    _ArquivoIni.Remove(tagChave)

                    tagRegs.Section = Secao
                    tagRegs.Key = Chave
                    tagRegs.Value = value

                    _ArquivoIni.Add(IniEntry.ToString(tagRegs.Section, tagRegs.Key), tagRegs)

                    Exit Property

                End If
            Else

                ' Assigning an empty value to a key that does not exist does nothing.
                If value.Length > 0 Then

                    tagRegs.Section = Secao
                    tagRegs.Key = Chave
                    tagRegs.Value = value

                    _ArquivoIni.Add(IniEntry.ToString(tagRegs.Section, tagRegs.Key), tagRegs)

                    Exit Property

                End If
            End If

        End Set
    End Property 'valor

    ''' <summary>Retorna ou altera dados binÀrios de uma seþÒo/chave especÝfica do ArquivosIni.</summary>
    ''' <param name="Secao">Nome da seþÒo de chaves do ArquivosIni a ser manipulado.</param>
    ''' <param name="Chave">Nome da chave do ArquivosIni a ser manipulado.</param>
    ''' <returns>Resultado</returns>
    ''' <remarks>Caso utilize essa forma para gravar dados nas seþ§es/chaves do INI, serÒo aplicadas conversıes necessÀrias para preservar informa3Æo original. Ideal para gravaþılrio de imagens, arquivos binÀrios entre outros.</remarks>
    Public Property DadosObjeto(ByVal Secao As String, ByVal Chave As String) As Byte()
        Get
            Dim valor As String = Dados(Secao, Chave)

            If valor Is Nothing OrElse valor.Length = 0 Then
                Return {}
            Else
                ' Empty or missing data returns an empty array instead of Nothing.
                Return Conversoes.ConverteStringParaBytes(Conversoes.ConverteDeBase64(valor))
            End If

        End Get
        Set(value As Byte())
            ' Bytes are converted before storage, so the stored text goes through the same
            ' encoding path as any other value.
            Dados(Secao, Chave) = Conversoes.ConverteParaBase64(value)
        End Set
    End Property

    Private Function LerTextoIni(ByVal valor As String) As String

        If valor.Length > 0 Then

            If valor.EndsWith("∟") Then

                'Converter de base64
                valor = Conversoes.ConverteDeBase64(valor.Substring(0, valor.Length - 1), Nothing, Nothing)

            Else

                If valor.Contains("˜") Then valor = valor.Replace("˜", "∞")
                If valor.Contains("µ") Then valor = valor.Replace("µ", "≤")
                If valor.Contains("ı") Then valor = valor.Replace("ı", "[")
                If valor.Contains("ˆ") Then valor = valor.Replace("ˆ", "]")

            End If

        End If

        Return valor

    End Function

    ''' <summary>
    ''' A value containing the marker character or either bracket is passed whole through
    ''' Conversoes.ConverteParaBase64 and tagged with a trailing marker. LerTextoIni uses that
    ''' marker to decide to decode on read. Other values are stored as they are.
    ''' </summary>
    Private Function GravarTextoIni(ByVal valor As String) As String

        If valor.Contains("∟") OrElse
           valor.Contains("∞") OrElse
           valor.Contains("≤") OrElse
           valor.Contains("[") OrElse
           valor.Contains("]") Then

            valor = Conversoes.ConverteParaBase64(valor, Nothing, Nothing) & "∟"

        End If

        Return valor

    End Function

#End Region

#Region "Metodos Compartilhados"

    ''' <summary>Retorna TODAS as se3ıes e chaves modificadas e/ou salvas atravÚs da estrutura deste componente em formato Texto.</summary>
    ''' <returns>Resultado</returns>
    ''' <remarks>Este mÚtodo deve ser utilizado para retornar pacotes de registros de novas configura3ıes, tabelas ou informa3ıes em geral para modifc-las. Este mÚtodo TAMB╔M efetua varredura para localizar chaves vazias e persistidas equivocadamente, servindo de rotina de limpeza das seþ§es/chaves sem conte£do.</remarks>
    Public Overrides Function ToString() As String

        ' The [begin] and [end] wrapper lets the output pass CarregarIni validation. On reload
        ' they only set the current section and add no entries.
        Dim _Valor As New StringBuilder("[begin]")
        _Valor.AppendLine()

        Dim _Linhas As IniEntry()
        Dim _Linha As IniEntry
        Dim _linhasI As Integer
        Dim _Secao As String

        ' Entries are sorted by section, then key, and whitespace-only values are dropped.
        ' This is the cleanup the remarks mention. It requires a loaded dictionary; after a
        ' failed load or Dispose it is Nothing.
        _Linhas = (From _registroIni In _ArquivoIni Select _Entrada = _registroIni.Value Order By _Entrada.Section, _Entrada.Key Where Not String.IsNullOrWhiteSpace(_Entrada.Value)).ToArray

        If _Linhas.Length > 0 Then

            _Secao = String.Empty

            For _linhasI = 0 To _Linhas.Length - 1

                _Linha = _Linhas(_linhasI)

                'InŪcio da Secao
                If Not Trim(_Linha.Section).ToLower = _Secao Then
                    _Valor.AppendLine("[" & _Linha.Section & "]")
                    _Secao = Trim(_Linha.Section).ToLower
                End If

                _Valor.AppendLine(_Linha.Key & "=" & _Linha.Value)

            Next

            _Linhas = Nothing

        End If

        _Valor.AppendLine("[end]")

        Return _Valor.ToString

    End Function

    ''' <summary>Retorna TODAS as se3ıes e chaves modificadas e/ou salvas atravÚs da estrutura deste componente em StreamWriter.</summary>
    ''' <returns>Resultado</returns>
    ''' <remarks>Este mÚtodo deve ser utilizado para retornar pacotes de registros de novas configura3ıes, tabelas ou informa3ıes em geral para a modifica3Æo. Este mÚtodo TAMB╔M efetua varredura para localizar chaves vazias e persistidas equivocadamente, servindo de rotina de limpeza das seþ§es/chaves sem conte£do.</remarks>
    Public Sub WriteToString(ByRef WriteTo As System.IO.StreamWriter)

        ' The writer is flushed but not closed. The caller keeps ownership of the stream.
        WriteTo.WriteLine("[begin]")

        Dim _Linhas As IniEntry()
        Dim _Linha As IniEntry
        Dim _linhasI As Integer
        Dim _Secao As String

        _Linhas = (From _registroIni In _ArquivoIni Select _Entrada = _registroIni.Value Order By _Entrada.Section, _Entrada.Key Where Not String.IsNullOrWhiteSpace(_Entrada.Value)).ToArray

        If _Linhas.Length > 0 Then

            _Secao = String.Empty

            For _linhasI = 0 To _Linhas.Length - 1

                _Linha = _Linhas(_linhasI)

                'InŪcio da Secao
                If Not Trim(_Linha.Section).ToLower = _Secao Then
                    WriteTo.WriteLine("[" & _Linha.Section & "]")
                    _Secao = Trim(_Linha.Section).ToLower
                End If

                WriteTo.WriteLine(_Linha.Key & "=" & _Linha.Value)

            Next

            _Linhas = Nothing

        End If

        WriteTo.WriteLine("[end]")

        WriteTo.Flush()

    End Sub

    ''' <summary>Grava valor no Arquivo .ini</summary>
    ''' <param name="Secao">Nome da seþÒo de chaves do arquivo ini a ser manipulado.</param>
    ''' <param name="Chave">Nome da chave dentro da seþÒo do arquivo ini a ser manipulado.</param>
    ''' <param name="Valor">Valor a ser escrito no arquivo INI.</param>
    ''' <param name="ArquivoIni">Caminho com nome e extens£o do arquivo ini a ser manipulado.</param>
    ''' <param name="ExibirErros">Define se deve exibir para o usu&aacute;rio os erros gerados ao tentar executar funcionalidade interna.</param>
    ''' <returns>Resultado</returns>
    ''' <remarks>Esta funþÒo grava um valor dentro de uma determinada seþÒo de chaves no arquivo .ini especificado.</remarks>
    Public Shared Function GravaINI(ByVal Secao As String, ByVal Chave As String, ByVal Valor As String, ByVal ArquivoIni As String, Optional ByVal ExibirErros As Boolean = True, Optional ByVal ChaveCripto As String = "") As Boolean

        Try

            ' In Visual Basic a Nothing string equals String.Empty, so a Nothing path also
            ' returns False, and a Nothing ChaveCripto means no encryption.
            If ArquivoIni = String.Empty Then Return False

            ' Section and key are encrypted along with the value, so the file can only be read
            ' back through LeINI with the same ChaveCripto.
            If ChaveCripto <> String.Empty Then

                Dim objCripto As New Seguranca.Cripto

                Secao = objCripto.Criptografar(Secao, ChaveCripto)
                Chave = objCripto.Criptografar(Chave, ChaveCripto)
                Valor = objCripto.Criptografar(Valor, ChaveCripto)

            End If

            Dim retorno As Integer
            'Grava Secao/Chave
            retorno = WritePrivateProfileString(Secao, Chave, Valor, ArquivoIni)

            Dim StringNula As String = Nothing

            'Atualiza o cache da Secao no INI, impedindo leituras erradas no arquivo...
            WritePrivateProfileString(StringNula, StringNula, StringNula, ArquivoIni)

            Visual.Forms.DoEvents()

            'Retorno 0 = Falha
            Return retorno <> 0

        Catch ex As Exception

            If ExibirErros Then
                Geral.ExibeErros(ex, String.Empty)
            End If

            Return False

        End Try

    End Function

    ''' <summary>Le valor do Arquivo .ini</summary>
    ''' <param name="Secao">Nome da seþÒo de chaves do arquivo ini a ser manipulado.</param>
    ''' <param name="Chave">Nome da chave dentro da seþÒo do arquivo ini a ser manipulado.</param>
    ''' <param name="ArquivoIni">Caminho com nome e extens£o do arquivo ini a ser manipulado.</param>
    ''' <param name="ExibirErros">Define se deve exibir para o usu&aacute;rio os erros gerados ao tentar executar funcionalidade interna.</param>
    ''' <returns>Resultado</returns>
    ''' <remarks>Esta funþÒo busca valor dentro de uma determinada seþÒo de chaves no arquivo .ini especificado.</remarks>
    Public Shared Function LeINI(ByVal Secao As String, ByVal Chave As String, ByVal ArquivoIni As String, Optional ByVal ExibirErros As Boolean = True, Optional ByVal ChaveCripto As String = "") As String

        Try

            If ArquivoIni = String.Empty Then Return String.Empty

            ' *********************** Funções de acesso a aquivos INI ***********************
            If ChaveCripto <> String.Empty Then

                Dim objCripto As New Seguranca.Cripto

                Secao = objCripto.Criptografar(Secao, ChaveCripto)
                Chave = objCripto.Criptografar(Chave, ChaveCripto)

            End If

            ' Any exception below returns String.Empty, the same result as a missing key.
            Dim stBuffer As String = Validacoes.NaoNulo(Arquivos.LerINI(Secao, Chave, ArquivoIni, String.Empty), String.Empty, False).Trim

            If ChaveCripto <> String.Empty Then

                Dim objCripto As New Seguranca.Cripto
                ' Text is cut at the first Chr(0) before decrypting. This happens only on the
                ' encrypted path.
                stBuffer = objCripto.DesCriptografar(CortaTextoNoPrimeiroValor(stBuffer), ChaveCripto).Trim

            End If

            'Retorno dos dados do Arquivo INI
            Return stBuffer
            ' *********************** Funções de acesso a aquivos INI ***********************

        Catch ex As Exception

            If ExibirErros Then Geral.ExibeErros(ex, String.Empty)

            Return String.Empty

        End Try

    End Function

    ''' <summary>
    ''' Returns the text before the first Chr(0). InStr is 1-based: in "abc" &amp; Chr(0) &amp;
    ''' "x" it finds 4, so Left keeps 3 characters, "abc". With no Chr(0), or a Nothing input,
    ''' the input is returned unchanged.
    ''' </summary>
    Private Shared Function CortaTextoNoPrimeiroValor(ByVal postMsg As String) As String

        Dim lngPos As Integer = InStr(postMsg, Chr(0))

        If lngPos > 0 Then
            CortaTextoNoPrimeiroValor = Left(postMsg, lngPos - 1)
        Else
            CortaTextoNoPrimeiroValor = postMsg
        End If

    End Function

#End Region

#Region "IDisposable Support"

    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

                If Not _ArquivoIni Is Nothing Then
                    _ArquivoIni.Clear()
                    _ArquivoIni = Nothing
                End If

            End If
        End If
        ' Set outside the check, so repeated Dispose calls are harmless. Afterwards readers
        ' return empty results.
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region

End Class 'Fim
