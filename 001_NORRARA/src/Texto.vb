<System.Security.SecuritySafeCritical()> Public NotInheritable Class Texto

    ''' <summary>
    ''' Longer strings sort first. Equal lengths fall back to String.CompareTo, which uses the
    ''' current culture. For example, "abc" against "ab" returns -1.
    ''' </summary>
    Public Shared Function CompararStringMaisLonga(ByVal A As String, ByVal B As String) As Integer

        Dim comp As Integer = A.Length.CompareTo(B.Length)
        If comp = 0 Then

            Return A.CompareTo(B)

        ElseIf comp = 1 Then

            Return -1

        Else

            Return 1

        End If

    End Function

    ''' <summary>
    ''' Separa o texto passado por parêmtro a cada ocorrência do separador passado
    ''' </summary>
    Public Shared Function SplitStr(Text As String, Separator As String, Optional Compare As StringComparison = StringComparison.CurrentCultureIgnoreCase) As String()

        Dim Parts As New List(Of String)
        Dim Position As Integer = 0
        Dim NextStart As Integer = 0
        Do
            Position = Text.IndexOf(Separator, NextStart, Compare)
            If Position >= 0 Then
                ' Adjacent separators keep an empty part, but a trailing separator adds none. For
                ' example, "a;;b;" split by ";" gives {"a", "", "b"}. Empty text gives an empty
                ' array.
                Parts.Add(Text.Substring(NextStart, Position - NextStart))
                NextStart = Position + Separator.Length
            End If
        Loop While Position >= 0
        If NextStart < Text.Length Then
            Parts.Add(Text.Substring(NextStart))
        End If

        Return Parts.ToArray

    End Function

    ''' <summary>
    ''' Retorna a quantidade de ocorrencias da string informada dentro de outra string
    ''' </summary>
    ''' <param name="Text">Texto Base</param>
    ''' <param name="Find">Texto a Pesquisar</param>
    ''' <param name="Compare">Pesquisa Ignorando Maiúsculas</param>
    ''' <param name="UseRegex">Utilizar Regex na Pesquisa</param>
    Public Shared Function CountStr(ByVal Text As String, ByVal Find As String, Optional ByVal Compare As StringComparison = StringComparison.CurrentCultureIgnoreCase, Optional ByVal UseRegex As Boolean = False) As Integer

        ' Both strings are lowered for the ignore-case modes, so the ordinal Contains below
        ' agrees with them. Other modes are searched as given.
        Select Case Compare

            Case StringComparison.CurrentCultureIgnoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.InvariantCultureIgnoreCase

                Text = Text.ToLower
                Find = Find.ToLower

        End Select

        If Text.Contains(Find) Then

            If UseRegex Then

                Return System.Text.RegularExpressions.Regex.Matches(Text, Find).Count

            Else

                If Find.Length > 1 Then

                    '-Count By Find

                    Dim Occurrences As Integer = 0
                    Dim EndPosition As Integer = 0
                    Dim Result As Integer = 0

                    Do

                        EndPosition = Text.IndexOf(Find, Occurrences, Compare)

                        If EndPosition >= 0 Then

                            Result += 1
                            ' Counting is non-overlapping. "aaaa" searched for "aa" gives 2.
                            Occurrences = EndPosition + Find.Length

                        End If

                    Loop While EndPosition >= 0

                    Return Result

                Else

                    ' For a one-character Find, Split gives one piece more than there are
                    ' occurrences. For example, "a,b,,c" with "," gives 4 pieces, so 3.
                    Return Text.Split(Find.ToCharArray).Count - 1

                End If

            End If

        Else

            Return 0

        End If

    End Function

    ''' <summary>
    ''' Conta a quantidade de linhas que deveria ter o texto
    ''' </summary>
    ''' <param name="Text">Texto que será contado</param>
    ''' <param name="MaxColumns">Quantidade máxima de colunas</param>
    Public Shared Function CountLine(Text As String, Optional MaxColumns As Integer = 100) As Integer

        Text = Text.Trim

        If Text.Length = 0 Then Return 0

        ' Each CRLF becomes one null character, so a break counts once rather than twice. The Trim
        ' above keeps leading and trailing breaks out of the count.
        Text = Text.Replace(vbNewLine, vbNullChar)

        Dim lCount As Integer = 0
        Dim ColCount As Integer = 0

        For i As Integer = 0 To Text.Length - 1

            Select Case Text.Substring(i, 1)

                Case vbNullChar

                    lCount += 1
                    ColCount = 0

                Case Else

                    ' The result counts breaks plus wraps. With MaxColumns 3, "abcdefg" wraps at
                    ' "d" and at "g", giving 2.
                    If ColCount = MaxColumns Then

                        lCount += 1
                        ColCount = 1

                    Else

                        ColCount += 1

                    End If

            End Select

        Next

        Return lCount

    End Function

    ''' <summary>O mesmo que CountStr.</summary>
    Public Shared Function ContaCaracteres(ByVal Text As String, ByVal Find As String, Optional ByVal Compare As StringComparison = StringComparison.CurrentCultureIgnoreCase, Optional ByVal UseRegex As Boolean = False) As Integer
        Return CountStr(Text, Find, Compare, UseRegex)
    End Function

    ''' <summary>O mesmo que LeftStr.</summary>
    Public Shared Function GetLeftText(ByVal Text As String, ByVal Length As Integer) As String
        Return LeftStr(Text, Length)
    End Function

    ''' <summary>O mesmo que RightStr.</summary>
    Public Shared Function GetRightText(ByVal Text As String, ByVal Length As Integer) As String
        Return RightStr(Text, Length)
    End Function

    ''' <summary>O mesmo que FindStr(Text, Find, CaseSensitive).</summary>
    Public Shared Function ContainsTextStr(Text As String, Find As String, Optional CaseSensitive As Boolean = False) As Boolean
        Return FindStr(Text, Find, CaseSensitive)
    End Function

    ''' <summary>
    ''' Tira os espaços e quebras de linha do início e do fim do texto
    ''' </summary>
    Public Shared Function Trim(Text As String) As String
        If Text Is Nothing Then Return String.Empty
        Return Text.Trim()
    End Function

    ''' <summary>
    ''' Funçao VB RightStr com tratamento para valores acima do tamanho da string
    ''' </summary>
    Public Shared Function RightStr(ByVal Text As String, ByVal Length As Integer) As String

        If Text.Length = 0 Then

            Return String.Empty

        ElseIf Text.Length <= Length Then

            Return Text

        Else

            ' Lengths at or beyond the text size return the whole text. For example,
            ' RightStr("abcdef", 2) gives "ef".
            Return Text.Substring(Text.Length - Length, Length)

        End If

    End Function

    ''' <summary>
    ''' Funçao VB LEFTSTR com tratamento para valores acima do tamanho da string
    ''' </summary>
    Public Shared Function LeftStr(ByVal Text As String, ByVal Length As Integer) As String

        If Text.Length = 0 Then

            Return String.Empty

        ElseIf Text.Length <= Length Then

            Return Text

        Else

            ' For example, LeftStr("abcdef", 2) gives "ab".
            Return Text.Substring(0, Length)

        End If

    End Function

    ''' <summary>
    ''' Junta um array string em um unico texto
    ''' </summary>
    Public Shared Function JoinStr(Text() As String, Separator As String) As String

        Return String.Join(Separator, Text)

    End Function

    ''' <summary>
    ''' Verifica se há a string a ser procurada dentro do texto
    ''' </summary>
    Public Shared Function FindStr(Text As String, Find As String, Optional CaseSensitive As Boolean = False) As Boolean

        ' A single text is always searched as a substring, since PartialText is passed as True.
        Return FindStr(New String() {Text}, Find, CaseSensitive, True)

    End Function

    ''' <summary>
    ''' Verifica se há o texto procura em alguma das posicões do array passado
    ''' </summary>
    Public Shared Function FindStr(Text() As String, Find As String, Optional CaseSensitive As Boolean = False, Optional PartialText As Boolean = True) As Boolean

        For Each Line As String In Text

            If CaseSensitive Then

                If PartialText Then

                    If Line.Contains(Find) Then Return True

                Else

                    If Line = Find Then Return True

                End If

            Else

                If PartialText Then

                    If Line.ToLower.Contains(Find.ToLower) Then Return True

                Else

                    If Line.ToLower = Find.ToLower Then Return True

                End If

            End If

        Next

        Return False

    End Function

    ''' <summary>
    ''' Retorna a coluna baseando-se em um texto quebrado em linhas
    ''' </summary>
    Public Shared Function ColStr(Text As String, Position As Integer) As Integer
        Try

            ' A Position of 0 is treated as 1.
            If Position = 0 Then Position = 1

            ' LastIndexOf searches backwards from Position. Any exception, such as a Position past
            ' the end, yields 0. In "ab" + CRLF + "cd", Position 5 gives 5 - 2 - 1 = 2.
            Return Position - Text.LastIndexOf(vbNewLine, Position) - 1

        Catch ex As Exception

            Return 0

        End Try
    End Function

    ''' <summary>
    ''' Testa se um determinado trecho do código está entre apóstrofes
    ''' </summary>
    ''' <param name="Texto">Texto que será testado</param>
    ''' <param name="Posicao">Posição no texto que será testada</param>
    Public Shared Function TestaEstaEntreApostrofes(ByVal Texto As String, ByVal Posicao As Integer) As Boolean

        Return TestaEstaEntreCaracter(Texto, Posicao, "'"c)

    End Function

    ''' <summary>
    ''' Verifica se a posição especificada está dentro de um contexto de caracter informado
    ''' </summary>
    ''' <param name="Texto">Texto que será verificado</param>
    ''' <param name="Posicao">Posição que será vefificada</param>
    ''' <param name="Caracter">Caracter que será testado. Ex: Apóstofre</param>
    Public Shared Function TestaEstaEntreCaracter(ByVal Texto As String, ByVal Posicao As Integer, ByVal Caracter As Char) As Boolean

        '-Respeitar o posicionamento do texto inteiro
        Texto = Texto.Substring(0, Posicao)

        If Texto.Contains(Caracter) Then

            Dim Partido() As String = Texto.Split(Caracter)

            ' Split yields one piece more than there are delimiters. An odd delimiter count before
            ' Posicao means the position is inside a pair. For example, "a 'b" gives 2 pieces, 1
            ' delimiter, so True. A doubled '' counts twice and cancels out.
            Return (Partido.Count - 1) Mod 2 <> 0

        Else

            Return False

        End If

    End Function

    ''' <summary>
    ''' Verifica se a posição especificada está dentro de um contexto de caracteres informado
    ''' </summary>
    ''' <param name="Texto">Texto que será verificado</param>
    ''' <param name="Posicao">Posição que será vefificada</param>
    ''' <param name="Caracteres">Caracteres que serão testados</param>
    Public Shared Function TestaEstaEntreCaracteres(ByVal Texto As String, ByVal Posicao As Integer, ByVal Caracteres As String) As Boolean

        '-Respeitar o posicionamento do texto inteiro
        Texto = Texto.Substring(0, Posicao)

        If Texto.Contains(Caracteres) Then

            Dim NaoUtilizaRegex As Boolean = False
            ' CountStr with InvariantCulture is case-sensitive and counts non-overlapping matches.
            ' The parity of that count decides whether Posicao is inside.
            Return CountStr(Texto, Caracteres, StringComparison.InvariantCulture, NaoUtilizaRegex) Mod 2 <> 0

        Else

            Return False

        End If

    End Function

    ''' <summary>
    ''' Testa se um determinado trecho de codigo está dentro de parentenses
    ''' </summary>
    ''' <param name="Texto">Texto que será testado</param>
    ''' <param name="Posicao">Posição no texto que será testada</param>
    Public Shared Function TestaEstaEntreParenteses(ByVal Texto As String, ByVal Posicao As Integer, Optional ByVal CaracterAbre As Char = "("c, Optional ByVal CaracterFecha As Char = ")"c) As Boolean

        Texto = Texto.Substring(0, Posicao)


        Dim AberturaParenteses As Integer = 0

        Dim lista As System.Text.RegularExpressions.MatchCollection = System.Text.RegularExpressions.Regex.Matches(Texto, System.Text.RegularExpressions.Regex.Escape(CaracterAbre.ToString) & "|" & System.Text.RegularExpressions.Regex.Escape(CaracterFecha.ToString))

        For Each match As System.Text.RegularExpressions.Match In lista

            ' An opener or closer inside apostrophes is ignored. The apostrophe test runs on the
            ' already truncated text.
            If TestaEstaEntreApostrofes(Texto, match.Index) Then Continue For

            Select Case match.Value

                Case CaracterAbre

                    AberturaParenteses += 1

                Case CaracterFecha

                    AberturaParenteses -= 1

            End Select

        Next

        lista = Nothing

        ' True while more openers than closers precede Posicao. For example, in "f(a, g(b) c", at
        ' "c" the depth is 2 - 1 = 1.
        Return AberturaParenteses > 0

    End Function

#Region "RemoverTrechosTexto"

    ''' <summary>
    ''' Remover trechos inteiro de linhas do texto, considerando o começo da linha
    ''' </summary>
    ''' <param name="Texto">Texto a manipular</param>
    ''' <param name="InicioLinha">Parte pra identificação que a linha deve ser removida</param>
    ''' <param name="FinalLinha">Parte pra identificação que a linha deve ser removida, se string empty é tratado como startwith e valido apenas comparar com o inicio da linha</param>
    ''' <param name="AplicarTrimNaValidacao">Aplicar Trim antes iniciar validação, caso true remove as c.r.l.f do começo da linha até o primeiro caracter não branco</param>
    Public Shared Function RemoverLinhaInteiraTexto(ByVal Texto As String, ByVal InicioLinha As String, Optional FinalLinha As String = "", Optional AplicarTrimNaValidacao As Boolean = True, Optional comparar As StringComparison = StringComparison.InvariantCultureIgnoreCase) As String

        Dim sb As New System.Text.StringBuilder

        Dim linhaValidar As String

        ' Only CRLF splits lines. Text broken by a bare LF is tested as one line.
        For Each linha As String In Split(Texto, vbCrLf)

            If AplicarTrimNaValidacao Then

                linhaValidar = linha.Trim

            Else

                linhaValidar = linha

            End If

            ' Not (x = False) is just x. A line is dropped when it starts with InicioLinha and, if
            ' FinalLinha is non-empty, also ends with it. Both tests use the trimmed line when
            ' AplicarTrimNaValidacao is True.
            If Not linhaValidar.StartsWith(InicioLinha, comparar) = False AndAlso ((FinalLinha.Length = 0) OrElse (linhaValidar.EndsWith(FinalLinha, comparar))) Then

                Continue For

            End If

            ' AppendLine adds Environment.NewLine after every kept line, the last one included, so
            ' the result always ends with a line break when anything is kept.
            sb.AppendLine(linha)

        Next

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Remove as linhas em brancos do texto
    ''' </summary>
    ''' <param name="Texto">Texto que será manipulado</param>
    Public Shared Function RemoverLinhasEmBrancoTexto(ByVal Texto As String) As String

        Dim sb As New System.Text.StringBuilder

        For Each linha As String In Split(Texto, vbCrLf)

            If linha.Trim.Length > 0 Then

                ' As above, every kept line, including the last, is followed by
                ' Environment.NewLine.
                sb.AppendLine(linha)

            End If

        Next

        Return sb.ToString

    End Function

#End Region

    ''' <summary>
    ''' Localiza o primeiro ocorrência de uma palavra inteira
    ''' </summary>
    ''' <param name="Texto">Texto que será verificado</param>
    ''' <param name="PalavraProcurar">Palavra inteira ha ser procurada</param>
    ''' <param name="ComecarNaPosicao">Posição para iniciar a busca</param>
    ''' <param name="IgnorarEntreApostrofes">Ignorar o resultado caso a palavra encontrada esteja entre apostrofres</param>
    ''' <param name="IgnorarEntreParenteses">Ignorar o resultado caso a palavra encontrada esteja entre parenteses</param>
    ''' <param name="AvaliarBordaPalavra">Considera que os resultados devem começar e terminar com espaço ou inicio/final da string</param>
    ''' <returns>Posição encontrada. Caso não encontre, retona -1</returns>
    Public Shared Function LocalizaPalavraInteira(ByVal Texto As String, ByVal PalavraProcurar As String, Optional ByVal ComecarNaPosicao As Integer = 0, Optional ByVal IgnorarEntreApostrofes As Boolean = True, Optional ByVal IgnorarEntreParenteses As Boolean = False, Optional ByVal AvaliarBordaPalavra As Boolean = True, Optional ByVal IgnorarEntreColchetes As Boolean = False) As Integer

        ' The blank positional argument leaves RetornarDetalhesLocalizados False. The first
        ' accepted position is returned, or -1 when there is none.
        Dim Localizados As List(Of Integer) = LocalizaPalavraInteiraTodas(Texto, PalavraProcurar, True, ComecarNaPosicao, IgnorarEntreApostrofes, IgnorarEntreParenteses, AvaliarBordaPalavra, , IgnorarEntreColchetes:=IgnorarEntreColchetes)

        If Localizados.Count <= 0 Then Return -1

        Return Localizados(0)

    End Function

    ''' <summary>
    ''' Localiza todas as ocorrências de uma palavra inteira
    ''' </summary>
    ''' <param name="Texto">Texto que será verificado</param>
    ''' <param name="PalavraProcurar">Palavra inteira ha ser procurada</param>
    ''' <param name="SomentePrimeiraOcorrencia">Encerra a busca na primeira ocorrencia válida</param>
    ''' <param name="ComecarNaPosicao">Posição para inícial a busca</param>
    ''' <param name="IgnorarEntreApostrofes">Ignorar o resultado caso a palavra encontrada esteja entre apostrofres</param>
    ''' <param name="IgnorarEntreParenteses">Ignorar o resultado caso a palavra encontrada esteja entre parenteses</param>
    ''' <param name="AvaliarBordaPalavra">Considera que os resultados devem começar e terminar com espaço ou inicio/final da string</param>
    ''' <returns>Lista de posições das palavras inteiras encontradas</returns>
    Public Shared Function LocalizaPalavraInteiraTodas(ByVal Texto As String, ByVal PalavraProcurar As String, Optional ByVal SomentePrimeiraOcorrencia As Boolean = False, Optional ByVal ComecarNaPosicao As Integer = 0, Optional ByVal IgnorarEntreApostrofes As Boolean = True, Optional ByVal IgnorarEntreParenteses As Boolean = False, Optional ByVal AvaliarBordaPalavra As Boolean = True, Optional ByVal RetornarDetalhesLocalizados As Boolean = False, Optional ByRef listaDetalhesLocalizados As List(Of System.Text.RegularExpressions.Match) = Nothing, Optional ByVal IgnorarEntreColchetes As Boolean = False) As List(Of Integer)

        Dim Localizados As New List(Of Integer)
        If String.IsNullOrEmpty(PalavraProcurar) Then Return Localizados

        ' PalavraProcurar goes into the regex unescaped, so characters such as "." or "(" act as
        ' pattern syntax. Matching is always case-insensitive and culture-invariant. Regex.Matches
        ' returns non-overlapping matches.
        Dim ValueList As System.Text.RegularExpressions.MatchCollection = System.Text.RegularExpressions.Regex.Matches(Texto, If(AvaliarBordaPalavra, "\b" & PalavraProcurar & "\b", PalavraProcurar), System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.CultureInvariant)

        If RetornarDetalhesLocalizados Then

            ' The detail list is only created when requested. Otherwise the caller's ByRef list is
            ' left as it was.
            listaDetalhesLocalizados = New List(Of System.Text.RegularExpressions.Match)

        End If

        For Each Value As System.Text.RegularExpressions.Match In ValueList

            ' Matches before ComecarNaPosicao are dropped only after the whole text is scanned.
            ' This way the apostrophe and parenthesis tests still count delimiters from position
            ' 0.
            If Value.Index < ComecarNaPosicao Then Continue For
            ' Each filter rescans the text from position 0 up to the match, so cost grows with the
            ' number of matches times their position.
            If IgnorarEntreApostrofes = True AndAlso TestaEstaEntreApostrofes(Texto, Value.Index) = True Then Continue For
            If IgnorarEntreParenteses = True AndAlso TestaEstaEntreParenteses(Texto, Value.Index) = True Then Continue For
            If IgnorarEntreColchetes = True AndAlso TestaEstaEntreParenteses(Texto, Value.Index, "["c, "]"c) = True Then Continue For
            Localizados.Add(Value.Index)

            If RetornarDetalhesLocalizados Then

                listaDetalhesLocalizados.Add(Value)

            End If

            If SomentePrimeiraOcorrencia Then Exit For

        Next

        ValueList = Nothing

        Return Localizados

    End Function

    ''' <summary>
    ''' Troca uma palavra inteira por outro 
    ''' </summary>
    ''' <param name="Texto">Texto que receberá a mudança</param>
    ''' <param name="PalavraProcurar">Palavra inteira a ser procurada</param>
    ''' <param name="TrocarPor">Palavra inteira que será colocada no local da palavra procurada</param>
    ''' <param name="ComecarNaPosicao">Posição para começar a procurar</param>
    ''' <param name="IgnorarEntreApostrofes">Ignorar resultados que estejam entre apostrofres</param>
    ''' <param name="AvaliarBordaPalavra">Considera que os resultados devem começar e terminar com espaço ou inicio/final da string</param>
    Public Shared Function TrocaPalavraInteiraTodas(ByVal Texto As String, ByVal PalavraProcurar As String, ByVal TrocarPor As String, Optional ByVal ComecarNaPosicao As Integer = 0, Optional ByVal IgnorarEntreApostrofes As Boolean = True, Optional ByVal AvaliarBordaPalavra As Boolean = True) As String

        Dim PosicaoPalavra As Integer = LocalizaPalavraInteira(Texto, PalavraProcurar, ComecarNaPosicao, IgnorarEntreApostrofes, AvaliarBordaPalavra:=AvaliarBordaPalavra)
        ' The number of characters removed comes from the pattern with "\b" stripped, not from the
        ' actual match. The pattern must therefore match text of exactly its own length.
        Dim PalavraProposito As String = If(PalavraProcurar.Contains("\b"), PalavraProcurar.Replace("\b", String.Empty), PalavraProcurar)
        While PosicaoPalavra > -1

            Texto = Texto.Remove(PosicaoPalavra, PalavraProposito.Length)
            Texto = Texto.Insert(PosicaoPalavra, TrocarPor)
            ' The search resumes after the inserted text, so a TrocarFuncaoPor that contains the
            ' searched word is not replaced again. For example, replacing "a" with "xy" in "a b a"
            ' gives "xy b xy".
            PosicaoPalavra += TrocarPor.Length
            PosicaoPalavra = LocalizaPalavraInteira(Texto, PalavraProcurar, PosicaoPalavra, IgnorarEntreApostrofes, AvaliarBordaPalavra:=AvaliarBordaPalavra)

        End While

        Return Texto

    End Function

    ''' <summary>
    ''' Localiza as ocorrencias baseando-se pela quebra de função de acordo com abertura e fechamento de parênteses no texto
    ''' </summary>
    Public Shared Function LocalizaPalavraInteiraTodasBlocoFuncao(ByVal Texto As String, ByVal NomeFuncao As String, Optional ByVal SomentePrimeiraOcorrencia As Boolean = False, Optional ByVal ComecarNaPosicao As Integer = 0, Optional ByVal IgnorarEntreApostrofes As Boolean = True) As List(Of String)

        Dim Localizados = LocalizaPalavraInteiraTodas(Texto, NomeFuncao, SomentePrimeiraOcorrencia, ComecarNaPosicao, IgnorarEntreApostrofes)

        Dim Resultado As New List(Of String)


        For Each Local As Integer In Localizados

            '-Contar a primeira abertura de parenteses e alinhas até o fechamento de todos os parenteses

            Dim Parenteses As Integer = 0
            Dim hasApostrofres As Boolean = False
            ' The scan starts at the function name. Each apostrophe toggles the quoted state, and
            ' parentheses inside quotes are not counted. The block ends at the ")" that brings the
            ' depth back to zero. For example, "SOMA(a,(b)) + 1" yields "SOMA(a,(b))". An
            ' occurrence with no balancing ")" adds nothing.
            For PontoCorrente As Integer = Local To Texto.Length - 1

                Dim Valor As String = Texto.Substring(PontoCorrente, 1)

                Select Case Valor

                    Case "'"

                        hasApostrofres = Not hasApostrofres

                    Case "("

                        If hasApostrofres Then Continue For
                        Parenteses += 1

                    Case ")"

                        If hasApostrofres Then Continue For

                        Parenteses -= 1

                        If Parenteses = 0 Then

                            Dim Parte As String = Texto.Substring(Local, PontoCorrente - Local + 1)

                            ' Blocks are kept once, compared without case, because callers replace
                            ' them with a case-insensitive ReplaceStr that already rewrites every
                            ' copy in the text.
                            If Resultado.Contains(Parte, StringComparer.CurrentCultureIgnoreCase) Then Exit For

                            Resultado.Add(Parte)
                            Exit For

                        End If

                End Select

            Next

        Next

        Localizados = Nothing

        Return Resultado

    End Function


    ''' <summary>
    ''' Localiza texto em Array
    ''' </summary>
    ''' <param name="Text">Texto que será rastreado</param>
    ''' <param name="Find">Texto a ser encontrado</param>
    ''' <param name="CaseSensitive">Efetuar a busca com distinção de caixa</param>
    ''' <param name="WholeWord">Resultados Apenas quando a palavra for inteira</param>
    Public Shared Function FindWord(ByRef Text As String(), ByVal Find As String, Optional ByVal CaseSensitive As Boolean = False, Optional ByVal WholeWord As Boolean = False) As Boolean

        ' A Nothing or empty array, or an empty Find, returns False without searching.
        If Text Is Nothing OrElse Text.Count <= 0 OrElse Find Is Nothing OrElse Find.Length = 0 Then Return False

        If WholeWord Then

            ' Find is escaped, so it is matched literally. The "\b" borders only apply next to
            ' letters, digits or underscore.
            Dim Localizador As New System.Text.RegularExpressions.Regex("\b" & System.Text.RegularExpressions.Regex.Escape(Find) & "\b", If(CaseSensitive, System.Text.RegularExpressions.RegexOptions.None, System.Text.RegularExpressions.RegexOptions.IgnoreCase))
            For Each Line As String In Text

                If Line IsNot Nothing AndAlso Line.Length > 0 AndAlso Localizador.IsMatch(Line) Then

                    Localizador = Nothing

                    Return True

                End If

            Next

            Localizador = Nothing

        Else

            For Each Line As String In Text

                If Line IsNot Nothing AndAlso Line.Length > 0 AndAlso Line.IndexOf(Find, If(CaseSensitive, StringComparison.InvariantCulture, StringComparison.InvariantCultureIgnoreCase)) >= 0 Then Return True

            Next

        End If

        Return False

    End Function

    ''' <summary>
    ''' Localiza texto em um texto comum
    ''' </summary>
    ''' <param name="Text">Texto que será rastreado</param>
    ''' <param name="Find">Array de textos a serem rastreados</param>
    Public Shared Function FindStr(ByRef Text As String, ByVal Find As String()) As Boolean

        If Text Is Nothing OrElse Text.Length = 0 Then Return False

        For Each Line As String In Find

            ' Empty search entries are skipped, since an empty string would be found in any text.
            If Line.Length > 0 AndAlso Text.IndexOf(Line, StringComparison.InvariantCultureIgnoreCase) >= 0 Then Return True

        Next

        Return False

    End Function

    ''' <summary>
    ''' Troca a palavra inteira que senguinte formato  NOMEFUNCAO(parametro1) = TrocarFuncaoPor(parametro 1)
    ''' </summary>
    ''' <param name="Texto">Texto a trocar</param>
    ''' <param name="NomeFuncao">Nome da Função a pesquisar</param>
    ''' <param name="TrocarFuncaoPor">Nome pra Trocar a função</param>
    ''' <param name="FinalFuncao">Final da função por exempo ) ou //comentário, default ")"</param>
    ''' <param name="SomentePrimeiraOcorrencia">Trocar somente a primeira ocorrencia</param>
    ''' <param name="ComecarNaPosicao">Começar na posição x</param>
    ''' <param name="IgnorarEntreApostrofes">Ignorar resultado que esteja entre apóstofres</param>
    Public Shared Function TrocaPalavraInteiraTodasBlocoFuncaoSimples(ByVal Texto As String, ByVal NomeFuncao As String, ByVal TrocarFuncaoPor As String, Optional ByVal FinalFuncao As String = ")", Optional ByVal SomentePrimeiraOcorrencia As Boolean = False, Optional ByVal ComecarNaPosicao As Integer = 0, Optional ByVal IgnorarEntreApostrofes As Boolean = True) As String

        Dim Funcoes As List(Of String) = LocalizaPalavraInteiraTodasBlocoFuncao(Texto, NomeFuncao, SomentePrimeiraOcorrencia, ComecarNaPosicao, IgnorarEntreApostrofes)
        Dim FuncaoTroca As String

        Dim PosicaoAbre As Integer
        For Each FuncaoLocalizada As String In Funcoes

            FuncaoTroca = FuncaoLocalizada.Trim

            PosicaoAbre = FuncaoTroca.IndexOf("(") + 1
            ' The arguments are taken from after the first "(" up to, but not including, the last
            ' character, which is the block's closing ")". For example, "SOMA(a,b)" with
            ' TrocarFuncaoPor "SUM(" and FinalFuncao ")" becomes "SUM(a,b)".
            FuncaoTroca = FuncaoTroca.Substring(PosicaoAbre, FuncaoTroca.Length - PosicaoAbre - 1)
            Texto = ReplaceStr(Texto, FuncaoLocalizada, TrocarFuncaoPor & FuncaoTroca & FinalFuncao, True)

        Next

        Return Texto

    End Function

    ''' <param name="Text">Texto que terá o trecho trocado</param>
    ''' <param name="Start"> 0 base inicia texto a trocar</param>
    ''' <param name="Count">Quantidade a remover</param>
    ''' <param name="ChangeFor">Texto a trocar</param>
    Public Shared Function MidStr(ByVal Text As String, ByVal Start As Integer, ByVal Count As Integer, ByVal ChangeFor As String) As String

        ' Start is 0-based. For example, MidStr("abcdef", 1, 2, "X") gives "aXdef".
        Text = Text.Remove(Start, Count)

        Return Text.Insert(Start, ChangeFor)

    End Function

    ''' <param name="Text">Texto que terá o trecho trocado</param>
    ''' <param name="FindText">Procurar esta string para trocar para Change For</param>
    ''' <param name="ChangeFor">Texto a trocar encontrado</param>
    ''' <param name="IgnoreCase">Ignorar Maiusculas</param>
    Public Shared Function ReplaceStr(ByVal Text As String, ByVal FindText As String, ByVal ChangeFor As String, Optional ByVal IgnoreCase As Boolean = True) As String

        ' Nothing or empty input returns String.Empty, not Nothing.
        If Text Is Nothing OrElse Text = String.Empty Then Return String.Empty

        If IgnoreCase Then

            Dim LastPosition As Integer = 0
            Dim Position As Integer = Text.IndexOf(FindText, StringComparison.CurrentCultureIgnoreCase)

            ' The search resumes after the inserted text, so a ChangeFor that contains FindText
            ' does not loop. Matching uses the current culture without case. The branch below is
            ' case-sensitive and ordinal instead.
            Do Until Position <= -1

                Text = Text.Remove(Position, FindText.Length)
                Text = Text.Insert(Position, ChangeFor)
                LastPosition = Position + ChangeFor.Length

                Position = Text.IndexOf(FindText, LastPosition, StringComparison.CurrentCultureIgnoreCase)

            Loop

            Return Text

        Else

            Return Text.Replace(FindText, ChangeFor)

        End If

    End Function

    ''' <summary>
    ''' Realiza uma troca de lista de palavras, por outra sequencialmente
    ''' </summary>
    ''' <param name="Text">Texto pra ser substituido</param>
    ''' <param name="FindText">Array de textos a procurar no texto</param>
    ''' <param name="ChangeFor">Texto pra trocar localizados</param>
    ''' <param name="IgnoreCase">Ignorar Maiusculas</param>
    Public Shared Function ReplaceStr(ByVal Text As String, ByVal FindText() As String, ByVal ChangeFor As String, Optional ByVal IgnoreCase As Boolean = True) As String

        ' Replacements run in array order, so a later entry also sees text produced by earlier
        ' ones.
        For Each F As String In FindText

            Text = ReplaceStr(Text, F, ChangeFor, IgnoreCase)

        Next

        Return Text

    End Function

    ''' <param name="Text">Texto que terá o trecho trocado</param>
    ''' <param name="ChangeFor">Texto a trocar encontrado</param>
    ''' <param name="Reg">Regex, caso regex.ismach = false retorna false</param>
    ''' <param name="Replaced">Retorna a quantidade de replace feito</param>
    ''' <returns>Retorna true caso tenha ocorrido alguma modificação de string</returns>
    Public Shared Function ReplaceStr(ByRef Text As String, ByVal ChangeFor As String, ByRef Reg As System.Text.RegularExpressions.Regex, Optional ByRef Replaced As Integer = Nothing) As Boolean

        If Reg.IsMatch(Text) Then

            ' Matches are counted before replacing. When there is no match, Replaced becomes 0
            ' (Nothing) and the result is False.
            Replaced = Reg.Matches(Text).Count

            Text = Reg.Replace(Text, ChangeFor)

        Else

            Replaced = Nothing

        End If

        Return Replaced > 0

    End Function

    Public Shared Function TrocaPalavraInteiraTodasBlocoFuncaoComplexaVar(ByVal Texto As String, ByVal NomeFuncao As String, ByVal TrocarFuncaoPor As String, Optional ByVal SomentePrimeiraOcorrencia As Boolean = False, Optional ByVal ComecarNaPosicao As Integer = 0, Optional ByVal IgnorarEntreApostrofes As Boolean = True) As String

        Dim Funcoes As List(Of String) = LocalizaPalavraInteiraTodasBlocoFuncao(Texto, NomeFuncao, SomentePrimeiraOcorrencia, ComecarNaPosicao, IgnorarEntreApostrofes)
        Dim FuncaoTroca As String

        Dim PosicaoAbre As Integer
        For Each FuncaoLocalizada As String In Funcoes

            FuncaoTroca = FuncaoLocalizada.Trim

            PosicaoAbre = FuncaoTroca.IndexOf("(") + 1
            FuncaoTroca = FuncaoTroca.Substring(PosicaoAbre, FuncaoTroca.Length - PosicaoAbre - 1)
            ' The placeholder inside TrocarFuncaoPor is NomeFuncao in lower case, and
            ' String.Replace is case-sensitive. With NomeFuncao "SOMA", "total(soma)" turns
            ' "SOMA(a,b)" into "total(a,b)".
            Texto = ReplaceStr(Texto, FuncaoLocalizada, TrocarFuncaoPor.Replace("" & NomeFuncao.ToLower, FuncaoTroca), True)

        Next

        Return Texto

    End Function

    Public Shared Function LocalizaPrimeiraPalavraInteira(ByVal Texto As String, Optional ByVal ComecarNaPosicao As Integer = 0, Optional ByVal QueTermineCom As String = "") As String

        Dim Regex As System.Text.RegularExpressions.Regex

        ' QueTermineCom is a regex fragment. The returned value includes the leading space. With
        ' an empty QueTermineCom the match is just the space before a word.
        Regex = New System.Text.RegularExpressions.Regex("[ ]" & QueTermineCom & "\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.CultureInvariant)

        ' A ComecarNaPosicao of 0 or less searches from the start.
        If ComecarNaPosicao > 0 Then

            Return Regex.Match(Texto, ComecarNaPosicao).Value

        Else

            Return Regex.Match(Texto).Value

        End If


    End Function

    ''' <summary>
    ''' Mediante as strings passadas, ordena por ordem de tamanho
    ''' </summary>
    Public Shared Function SortStrLen(ByVal A As String, ByVal B As String) As Integer

        ' Same ordering as CompararStringMaisLonga: longest first, then culture-aware comparison.
        Dim comp As Integer = A.Length.CompareTo(B.Length)
        If comp = 0 Then

            Return A.CompareTo(B)

        ElseIf comp = 1 Then

            Return -1

        Else

            Return 1

        End If

    End Function

    ''' <summary>
    ''' Duplica a str
    ''' </summary>
    ''' <param name="OriginalPrefixText">Texto prefixo a ser adicionado antes da duplicação</param>
    Public Shared Function DupStr(ByVal DuplicateText As String, ByVal Count As Integer, Optional ByVal OriginalPrefixText As String = "") As String

        ' A Count of 0 or less returns the prefix unchanged. For example, DupStr("ab", 3, "x")
        ' gives "xababab".
        For i As Integer = 1 To Count

            OriginalPrefixText = OriginalPrefixText & DuplicateText

        Next i

        Return OriginalPrefixText

    End Function

    ''' <summary>
    ''' Retorna os emails de um texto, são identificados por *,*,*,*, ou espaço espaço
    ''' </summary>
    ''' <param name="LimiteDeCaracteres">Informa a quantidade máxima de caracteres que deve ter o parêmtro procura */1</param>
    Public Shared Function ExtrairEmails(ByVal Emails As String, Optional ByVal LimiteDeCaracteres As Integer = Short.MaxValue, Optional ByRef EmailsLimiteDeCaracteres As String = "") As String()

        EmailsLimiteDeCaracteres = System.String.Empty

        Emails = If(Emails Is Nothing, String.Empty, Emails.Trim)

        ' Spaces and semicolons become commas, so any mix of the three separates items. Empty
        ' pieces from runs of separators are skipped below.
        Emails = Emails.Replace(" "c, ","c)
        Emails = Emails.Replace(";"c, ","c)

        Dim EmailsLogica() As String = Emails.Split(","c)

        If EmailsLogica Is Nothing OrElse EmailsLogica.Length <= 0 Then Return {}

        Dim Lista As New List(Of String)

        For Each Email As String In EmailsLogica

            If Email.Length <= 0 Then Continue For

            If (EmailsLimiteDeCaracteres.Length + Email.Length) + If(EmailsLimiteDeCaracteres.Length = 0, 0, 1) <= LimiteDeCaracteres Then EmailsLimiteDeCaracteres = EmailsLimiteDeCaracteres & If(EmailsLimiteDeCaracteres.Length = 0, String.Empty, " ") & Email

            Lista.Add(Email)

        Next

        EmailsLogica = Nothing

        Return Lista.ToArray

    End Function

    ''' <summary>
    ''' Conta a quantidade de ocorrencias dos itens passados dentro da array string
    ''' </summary>
    ''' <param name="BigCount">Retorna o maior valor</param>
    Public Shared Function CountItem(ByVal List() As String, Optional ByRef BigCount As String = "") As Dictionary(Of String, Integer)

        BigCount = String.Empty

        If List Is Nothing OrElse List.Length = 0 Then Return Nothing

        ' Keys are upper-cased, so "a" and "A" count together under "A". For example,
        ' {"a","B","A"} gives {"A":2, "B":1}.
        Dim Lista() As String = (From item In List Select item.ToUpper).Distinct.ToArray

        If Lista Is Nothing OrElse Lista.Length = 0 Then Return Nothing

        Dim Counter As Integer

        Dim BigCountNumber As Integer = 0

        Dim ListaResults As New List(Of Integer)

        For Each Item As String In Lista

            Counter = (From i In List Where i.ToUpper = Item).Count

            ' The strict ">" means that on a tie BigCount keeps the first key in order of first
            ' appearance.
            If Counter > BigCountNumber Then

                BigCount = Item
                BigCountNumber = Counter

            End If

            ListaResults.Add(Counter)

        Next

        Return JoinList(Lista.ToArray, ListaResults.ToArray)

    End Function

    ''' <summary>
    ''' Junta 2 listas em um dictonary
    ''' </summary>
    ''' <param name="listaKey">Array de Objetos que será a key</param>
    ''' <param name="listaValue">Array de objetos que será os Values</param>
    Public Shared Function JoinList(ByVal listaKey As String(), ByVal listaValue As Integer()) As Dictionary(Of String, Integer)

        If listaKey Is Nothing OrElse listaKey.Length = 0 Then Return Nothing

        Dim lista As New Dictionary(Of String, Integer)

        For i As Integer = 0 To listaKey.Length - 1

            ' listaValue must be at least as long as listaKey. A repeated key makes Dictionary.Add
            ' throw.
            lista.Add(listaKey(i), listaValue(i))

        Next

        If lista.Count > 0 Then Return lista

        Return Nothing

    End Function

    ''' <summary>
    ''' Divide a array em várias partes, bem jeitão o sort
    ''' </summary>
    ''' <param name="Partes">Quantidade de Partes</param>
    Public Shared Function SplitList(ByVal Lista() As String, ByVal Partes As Integer) As List(Of List(Of String))

        If Lista Is Nothing OrElse Lista.Count <= 0 Then Return Nothing

        Dim lista_ As List(Of String) = Lista.ToList

        Dim ItensPorLista As Integer = Numeros.ParteInteira(Lista.Count / Partes)
        ' The count per part is rounded up when the integer part is below the real quotient. For
        ' example, 3 below 3.33 becomes 4, giving parts of 4, 4 and 2 for 10 items. Fewer than
        ' Partes parts can result: 4 items in 3 parts gives 2 parts of 2.
        If ItensPorLista < Lista.Count / Partes Then ItensPorLista += 1

        Dim ListaControle As New List(Of List(Of String))
        ListaControle.Add(New List(Of String))

        Dim ultimo As Integer
        Dim ultimoLista As Integer

        Do While lista_.Count > 0

            ultimo = lista_.Count - 1
            ultimoLista = ListaControle.Count - 1

            ' Items are taken from the end, so each part lists them in reverse. For example,
            ' {"a","b","c","d","e"} in 2 parts gives {"e","d","c"} and {"b","a"}.
            ListaControle(ultimoLista).Add(lista_(ultimo))
            lista_.RemoveAt(ultimo)

            ' A new part is opened only while items remain, so no empty part trails the result.
            If lista_.Count > 0 AndAlso ListaControle(ultimoLista).Count Mod ItensPorLista = 0 Then ListaControle.Add(New List(Of String))

        Loop

        Dim Contador As Integer = 0
        For Each Lista___ As List(Of String) In ListaControle
            For Each item In Lista___

                Contador += 1

            Next
        Next

        ' The total across parts must equal the input count. Otherwise InvalidCastException is
        ' thrown.
        If Contador <> Lista.Count Then Throw New InvalidCastException("Resultado incorreto")

        Return ListaControle

    End Function

    ''' <summary>
    ''' Retorne string Empty aplicando um trim
    ''' </summary>
    Public Shared Function TrimStr(Texto As Object) As String
        If Texto Is Nothing Then Return String.Empty

        If TypeOf Texto Is String Then

            Return CStr(Texto).Trim

        End If

        Return CStr(Texto).Trim
    End Function

#Region "EVENTOS"

    ''' <summary>
    ''' Carries the three arguments, separators and closing text of one rewritten block. A handler
    ''' may change any of them before they are joined.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> Public NotInheritable Class TrocaPalavra3PartesEventArgs

        Inherits EventArgs

        Dim _TrocarFuncaoPor As String
        Dim _Parte1 As String
        Dim _Separador1 As String
        Dim _Parte2 As String
        Dim _Separador2 As String
        Dim _Parte3 As String
        Dim _FinalFuncao As String

        Public Property TrocarFuncaoPor() As String
            Get
                Return Me._TrocarFuncaoPor
            End Get
            Set(ByVal value As String)
                Me._TrocarFuncaoPor = value
            End Set
        End Property

        Public Property Parte1() As String
            Get
                Return Me._Parte1
            End Get
            Set(ByVal value As String)
                Me._Parte1 = value
            End Set
        End Property

        Public Property Separador1() As String
            Get
                Return Me._Separador1
            End Get
            Set(ByVal value As String)
                Me._Separador1 = value
            End Set
        End Property

        Public Property Parte2() As String
            Get
                Return Me._Parte2
            End Get
            Set(ByVal value As String)
                Me._Parte2 = value
            End Set
        End Property

        Public Property Separador2() As String
            Get
                Return Me._Separador2
            End Get
            Set(ByVal value As String)
                Me._Separador2 = value
            End Set
        End Property

        Public Property Parte3() As String
            Get
                Return Me._Parte3
            End Get
            Set(ByVal value As String)
                Me._Parte3 = value
            End Set
        End Property

        Public Property FinalFuncao() As String
            Get
                Return Me._FinalFuncao
            End Get
            Set(ByVal value As String)
                Me._FinalFuncao = value
            End Set
        End Property

        Public Sub New(ByVal TrocarFuncaoPor As String, ByVal Parte1 As String, ByVal Separador1 As String,
                       ByVal Parte2 As String, ByVal Separador2 As String, ByVal Parte3 As String, ByVal FinalFuncao As String)
            Me.TrocarFuncaoPor = TrocarFuncaoPor
            Me.Parte1 = Parte1
            Me.Separador1 = Separador1
            Me.Parte2 = Parte2
            Me.Separador2 = Separador2
            Me.Parte3 = Parte3
            Me.FinalFuncao = FinalFuncao
        End Sub

    End Class

#End Region

    ''' <summary>
    ''' Troca um bloco de função obedecendo a estrutura da função.
    ''' Baseando-se na divisão de parenteses, entendendo que a separação de parâmetros é feita por virgula. 
    ''' </summary>
    ''' <param name="Texto">Texto a ser trocado</param>
    ''' <param name="NomeFuncao">Função a ser procurada</param>
    ''' <param name="TrocarFuncaoPor">Texto a ser usado no lugar da função</param>
    ''' <param name="FinalFuncao">Final de fechamento da funçao, por exemplo, fechamento de parenteses, padrão ")"</param>
    ''' <param name="SomentePrimeiraOcorrencia">Troca somente o primeiro resultado encontrado</param>
    ''' <param name="ComecarNaPosicao">0 base de posição aonde começar a trocar</param>
    ''' <param name="IgnorarEntreApostrofes">Ignorar o retorno caso o mesmo esteja entre apóstrofes</param>
    Public Shared Function TrocaPalavraInteiraTodasBlocoFuncao3Partes(ByVal Texto As String, ByVal NomeFuncao As String, ByVal TrocarFuncaoPor As String, ByVal Separador1 As String, ByVal Separador2 As String, Optional ByVal FinalFuncao As String = ")", Optional ByVal SomentePrimeiraOcorrencia As Boolean = False, Optional ByVal ComecarNaPosicao As Integer = 0, Optional ByVal IgnorarEntreApostrofes As Boolean = True, Optional ByRef OpcoesTrocarParametroPrimeiraParte As Dictionary(Of String, String) = Nothing, Optional ByRef EventoJuntarPartes As EventHandler(Of TrocaPalavra3PartesEventArgs) = Nothing) As String

        Dim Funcoes As List(Of String) = LocalizaPalavraInteiraTodasBlocoFuncao(Texto, NomeFuncao, SomentePrimeiraOcorrencia, ComecarNaPosicao, IgnorarEntreApostrofes)
        Dim FuncaoTroca As String

        Dim PosicaoParenteses As Integer

        Dim Parte1 As String
        Dim Parte2 As String
        Dim Parte3 As String

        Dim PosicaoVirgula1 As Integer
        Dim PosicaoVirgula2 As Integer

        For Each FuncaoLocalizada As String In Funcoes

            FuncaoTroca = FuncaoLocalizada.Trim

            PosicaoParenteses = FuncaoTroca.IndexOf("(") + 1

            FuncaoTroca = FuncaoTroca.Substring(PosicaoParenteses, FuncaoTroca.Length - PosicaoParenteses - 1)

            ' Top-level commas are found by calling LocalizaPalavraInteira with apostrophes and
            ' parentheses ignored and no word borders. A "\b" border would never match around a
            ' comma, and commas inside quotes or nested calls must not split arguments. With fewer
            ' than two such commas the position is -1 and the Substring below throws.
            PosicaoVirgula1 = LocalizaPalavraInteira(FuncaoTroca, ",", 0, True, True, False, False)

            Parte1 = FuncaoTroca.Substring(0, PosicaoVirgula1)

            ' Each key is tested with a case-insensitive Contains, then replaced through
            ' TrocaPalavraInteiraTodas as a regex pattern without word borders and skipping quoted
            ' text. Keys run in dictionary order, and a later key sees the result of earlier
            ' replacements.
            If Not OpcoesTrocarParametroPrimeiraParte Is Nothing AndAlso OpcoesTrocarParametroPrimeiraParte.Count > 0 Then

                For Each keyValue As KeyValuePair(Of String, String) In OpcoesTrocarParametroPrimeiraParte

                    If Parte1.ToLower.Contains(keyValue.Key.ToLower) Then

                        Parte1 = TrocaPalavraInteiraTodas(Parte1, keyValue.Key, keyValue.Value, 0, True, False)

                    End If

                Next

            End If

            PosicaoVirgula2 = LocalizaPalavraInteira(FuncaoTroca, ",", PosicaoVirgula1 + 1, True, True, False, False)

            Parte2 = FuncaoTroca.Substring(PosicaoVirgula1 + 1, PosicaoVirgula2 - PosicaoVirgula1 - 1)
            ' Parte3 takes everything after the second top-level comma, so a fourth or later
            ' argument stays inside it. For example, "F(a, g(b,c), d, e)" gives Parte1 "a", Parte2
            ' " g(b,c)" and Parte3 " d, e". Leading spaces are kept.
            Parte3 = FuncaoTroca.Substring(PosicaoVirgula2 + 1)

            If Not EventoJuntarPartes Is Nothing Then

                Dim E As New TrocaPalavra3PartesEventArgs(TrocarFuncaoPor, Parte1, Separador1, Parte2, Separador2, Parte3, FinalFuncao)

                ' The handler gets Nothing as sender. Its changes are copied back into the
                ' method's own parameters, so a new TrocarFuncaoPor, separator or FinalFuncao
                ' stays in force for every later block in this loop, not only the current one.
                EventoJuntarPartes.Invoke(Nothing, E)

                With E

                    TrocarFuncaoPor = .TrocarFuncaoPor
                    Parte1 = .Parte1
                    Separador1 = .Separador1
                    Parte2 = .Parte2
                    Separador2 = .Separador2
                    Parte3 = .Parte3
                    FinalFuncao = .FinalFuncao

                End With

            End If

            ' Every case-insensitive copy of the block is rewritten in one call, which is why
            ' duplicate blocks were removed earlier.
            Texto = ReplaceStr(Texto, FuncaoLocalizada, TrocarFuncaoPor & Parte1 & Separador1 & Parte2 & Separador2 & Parte3 & FinalFuncao, True)

        Next

        Return Texto

    End Function

End Class
