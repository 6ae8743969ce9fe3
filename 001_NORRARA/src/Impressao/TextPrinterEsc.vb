' Supplies the control sequences that a text-mode printer uses for normal, compressed, expanded,
' bold, A4 page size, page break and line spacing. The constructor picks one set per model and
' keeps it in private fields. Each public property passes its field through
' ConvertePseudoCharChar, so a field may hold raw characters or a "|"-separated list of character
' codes and text. TodasSequenciasEscape builds an instance for a model and gathers every non-empty
' sequence. ImpConverte needs no instance: it removes diacritics, and some letters, from text
' through ConverteAcentuacao and LetraSemAcento.
Namespace Impressao
    <System.Security.SecuritySafeCritical>
    Public NotInheritable Class TextPrinterEsc

        'ENUM para PadroesDeImpressao
        Public Enum PadroesImpressaoModoTexto
            Grafico = -1
            Epson_Generico = 0
            Epson_LX300_FX880 = 1
            HP_Generico = 2
            EmiliaPC = 3
            ' Names the other parts use. Padrao is the generic Epson set; Custom_223CM has no set of
            ' its own, so like Grafico it falls to Case Else and prints plain text.
            Padrao = Epson_Generico
            Custom_223CM = 4
        End Enum

        'Carrega os Parametros conforme Modelo da Impressora
        Public Sub New(Optional ByVal vPrinterModel As PadroesImpressaoModoTexto = PadroesImpressaoModoTexto.Epson_Generico)
            ' This sets the backing field of the auto-implemented ReadOnly PrinterModel, so only
            ' the constructor can choose the model.
            _PrinterModel = vPrinterModel

            'Padrão Impressao Modo Texto GENERICO
            Select Case vPrinterModel
                ' Padrao has the same value as Epson_Generico, so it also lands in this branch.
                Case PadroesImpressaoModoTexto.Epson_Generico
                    _Normal = Chr(27) & "@"
                    _Compactado = Chr(27) & "M"
                    _Expandido = Chr(27) & "!26" 'Dois toques e Comprimido (talvez seja padrao=3 toques=128 e compac=128)
                    _DesExpandido = Chr(27) & "!" & Chr(0)
                    _ExpandidoLinha = Chr(27) & "W1"
                    _Negrito = Chr(27) & "E"
                    _DesNegrito = Chr(27) & "F"

                    _Italico = String.Empty
                    _DesItalico = String.Empty
                    _Sublinhado = String.Empty
                    _DesSublinhado = String.Empty

                    _TamanhoPaginaA4 = Chr(27) & "C" & Chr(33)
                    ' Chr(12) is the ASCII form-feed character.
                    _SaltoPagina = Chr(12)

                    _OutrasConfiguracoes = String.Empty

                    ' The two line-spacing sequences share a prefix and differ only in their last
                    ' character. The same pair is used by all four named models.
                    _LinhaMenor = Chr(27) & "3" & Chr(24)
                    _LinhaNormal = Chr(27) & "3" & Chr(30)

                'Padrão Impressao Modo Texto Epson LX300 e FX880
                Case PadroesImpressaoModoTexto.Epson_LX300_FX880
                    ' This set differs from Epson_Generico only in Compactado, Negrito and
                    ' DesNegrito.
                    _Normal = Chr(27) & "@"
                    _Compactado = Chr(27) & "g1"
                    _Expandido = Chr(27) & "!26" 'Dois toques e Comprimido (talvez seja padrao=3 toques=128 e compac=128)
                    _DesExpandido = Chr(27) & "!" & Chr(0)
                    _ExpandidoLinha = Chr(27) & "W1"
                    _Negrito = Chr(27) & "G1"
                    ' An empty DesNegrito makes that property return "" for this model, and
                    ' TodasSequenciasEscape leaves it out.
                    _DesNegrito = ""

                    _Italico = String.Empty
                    _DesItalico = String.Empty
                    _Sublinhado = String.Empty
                    _DesSublinhado = String.Empty

                    _TamanhoPaginaA4 = Chr(27) & "C" & Chr(33)
                    _SaltoPagina = Chr(12)

                    _OutrasConfiguracoes = String.Empty

                    _LinhaMenor = Chr(27) & "3" & Chr(24)
                    _LinhaNormal = Chr(27) & "3" & Chr(30)

                Case PadroesImpressaoModoTexto.HP_Generico
                    ' For this model, Compactado, Expandido and DesExpandido come back empty.
                    _Normal = Chr(27) & "E1"

                    _Compactado = String.Empty
                    _Expandido = String.Empty
                    _DesExpandido = String.Empty

                    _ExpandidoLinha = "w1"
                    _Negrito = Chr(27) & "F"
                    _DesNegrito = Chr(27) & "E"

                    _Italico = String.Empty
                    _DesItalico = String.Empty
                    _Sublinhado = String.Empty
                    _DesSublinhado = String.Empty

                    _TamanhoPaginaA4 = Chr(27) + "&ll109A"
                    _SaltoPagina = Chr(12)

                    _OutrasConfiguracoes = String.Empty

                    _LinhaMenor = Chr(27) & "3" & Chr(24)
                    _LinhaNormal = Chr(27) & "3" & Chr(30)

                Case PadroesImpressaoModoTexto.EmiliaPC
                    ' _DesExpandido below holds this exact string, so leaving expanded mode
                    ' resends the full Normal sequence. It also means TodasSequenciasEscape lists
                    ' the same text twice for this model.
                    _Normal = Chr(27) & "@" & Chr(91) & Chr(27) & Chr(73) & "1" & Chr(27) & "M"
                    _Compactado = Chr(27) & "M"
                    _Expandido = Chr(27) & Chr(73) & "2"
                    _DesExpandido = Chr(27) & "@" & Chr(91) & Chr(27) & Chr(73) & "1" & Chr(27) & "M"

                    _ExpandidoLinha = String.Empty
                    _Negrito = String.Empty
                    _DesNegrito = String.Empty

                    _Italico = String.Empty
                    _DesItalico = String.Empty
                    _Sublinhado = String.Empty
                    _DesSublinhado = String.Empty

                    _TamanhoPaginaA4 = Chr(27) & "C" & Chr(33)
                    _SaltoPagina = Chr(12)

                    _OutrasConfiguracoes = String.Empty

                    _LinhaMenor = Chr(27) & "3" & Chr(24)
                    _LinhaNormal = Chr(27) & "3" & Chr(30)

                ' Grafico, Custom_223CM and any undeclared value get all-empty fields. Every
                ' property then returns "", and TodasSequenciasEscape returns an empty array.
                Case Else
                    _Normal = String.Empty
                    _Compactado = String.Empty
                    _Expandido = String.Empty
                    _DesExpandido = String.Empty

                    _ExpandidoLinha = String.Empty
                    _Negrito = String.Empty
                    _DesNegrito = String.Empty

                    _Italico = String.Empty
                    _DesItalico = String.Empty
                    _Sublinhado = String.Empty
                    _DesSublinhado = String.Empty

                    _TamanhoPaginaA4 = String.Empty
                    _SaltoPagina = String.Empty

                    _OutrasConfiguracoes = String.Empty

                    _LinhaMenor = String.Empty
                    _LinhaNormal = String.Empty
            End Select
        End Sub

        'Retorna o Modelo da Impressora
        Public ReadOnly Property PrinterModel As PadroesImpressaoModoTexto

        ''' <summary>
        ''' These initializers run before the constructor body, which then overwrites every field.
        ''' </summary>
        Private _Normal As String = String.Empty
        Private _Compactado As String = String.Empty
        Private _Expandido As String = String.Empty
        Private _DesExpandido As String = String.Empty
        Private _ExpandidoLinha As String = String.Empty
        Private _Negrito As String = String.Empty
        Private _DesNegrito As String = String.Empty

        Private _Italico As String = String.Empty
        Private _DesItalico As String = String.Empty
        Private _Sublinhado As String = String.Empty
        Private _DesSublinhado As String = String.Empty

        Private _TamanhoPaginaA4 As String = String.Empty
        Private _SaltoPagina As String = String.Empty

        Private _OutrasConfiguracoes As String = String.Empty

        Private _LinhaMenor As String = String.Empty
        Private _LinhaNormal As String = String.Empty

        'Converte Pseudo Char para Char
        Private Function ConvertePseudoCharChar(ByVal sPseudoChar As String) As String
            ' This method splits the input on "|". Each part that IsNumeric accepts becomes Chr of
            ' that code, and every other part is copied as text. Trace for "27|A": at the "|", the
            ' part "27" becomes Chr(27), and at the last character the part "A" is appended,
            ' giving Chr(27) & "A". A string with no "|", like every field set by the constructor,
            ' is one part: it comes back unchanged unless the whole string is numeric.
            Dim sRet As String
            Dim iCaracter As Integer
            Dim ICarInicio As Integer, iExtrai As String

            Try

                sRet = String.Empty
                ' ICarInicio is the 1-based start of the part being read, and it moves past each
                ' "|".
                ICarInicio = 1

                'Os Pseudo Chars podem ter o número ou o texto de cada parte, separados por |, assim passa por cada caracter
                'e cada parte numérica vira o char correspondente; as demais partes ficam como estão
                For iCaracter = 1 To Len(sPseudoChar)

                    If Mid(sPseudoChar, iCaracter, 1) = "|" Then

                        ' For "27|A", the "|" is at position 3, so the part starts at 1 with
                        ' length 3 - 1 = 2, giving "27". An empty part, as in "27||A", is not
                        ' numeric and adds nothing.
                        iExtrai = Mid(sPseudoChar, ICarInicio, iCaracter - ICarInicio)
                        If IsNumeric(iExtrai) Then
                            sRet &= Chr(CInt(iExtrai))
                        Else
                            sRet &= iExtrai
                        End If

                        ICarInicio = iCaracter + 1
                    Else

                        ' The last part is closed here only when the string does not end in "|".
                        ' In "27|", the trailing empty part is never read.
                        If iCaracter = Len(sPseudoChar) Then
                            iExtrai = Mid(sPseudoChar, ICarInicio, (iCaracter + 1) - ICarInicio)
                            If IsNumeric(iExtrai) Then
                                sRet &= Chr(CInt(iExtrai))
                            Else
                                sRet &= iExtrai
                            End If
                        End If

                    End If

                Next

                ' sRet is still empty for an empty input, or when every part was empty. A lone "|"
                ' therefore comes back as "|" itself.
                If sRet = String.Empty Then
                    If IsNumeric(sPseudoChar) Then
                        sRet = Chr(CInt(sPseudoChar))
                    Else
                        sRet = sPseudoChar
                    End If
                End If

                Return sRet

            Catch ex As Exception
                ' A code that Chr or CInt rejects lands here, for example "70000". The error is
                ' shown, and the property returns "".
                Geral.ExibeErros(ex, "Falha tentando converter Sequência Escape do texto.")
                Return String.Empty
            End Try
        End Function

        Public ReadOnly Property Normal As String
            Get
                ' Nothing is cached. Every read converts the field again.
                Return ConvertePseudoCharChar(_Normal)
            End Get
        End Property

        Public ReadOnly Property Compactado As String
            Get
                Return ConvertePseudoCharChar(_Compactado)
            End Get
        End Property

        Public ReadOnly Property Expandido As String
            Get
                Return ConvertePseudoCharChar(_Expandido)
            End Get
        End Property

        Public ReadOnly Property DesExpandido As String
            Get
                Return ConvertePseudoCharChar(_DesExpandido)
            End Get
        End Property

        Public ReadOnly Property ExpandidoLinha As String
            Get
                Return ConvertePseudoCharChar(_ExpandidoLinha)
            End Get
        End Property

        Public ReadOnly Property Negrito As String
            Get
                Return ConvertePseudoCharChar(_Negrito)
            End Get
        End Property

        Public ReadOnly Property DesNegrito As String
            Get
                Return ConvertePseudoCharChar(_DesNegrito)
            End Get
        End Property

        Public ReadOnly Property Italico As String
            Get
                Return ConvertePseudoCharChar(_Italico)
            End Get
        End Property

        Public ReadOnly Property DesItalico As String
            Get
                Return ConvertePseudoCharChar(_DesItalico)
            End Get
        End Property

        Public ReadOnly Property Sublinhado As String
            Get
                Return ConvertePseudoCharChar(_Sublinhado)
            End Get
        End Property

        Public ReadOnly Property DesSublinhado As String
            Get
                Return ConvertePseudoCharChar(_DesSublinhado)
            End Get
        End Property

        Public ReadOnly Property TamanhoPaginaA4 As String
            Get
                Return ConvertePseudoCharChar(_TamanhoPaginaA4)
            End Get
        End Property

        Public ReadOnly Property SaltoPagina As String
            Get
                Return ConvertePseudoCharChar(_SaltoPagina)
            End Get
        End Property

        Public ReadOnly Property OutrasConfiguracoes As String
            Get
                Return ConvertePseudoCharChar(_OutrasConfiguracoes)
            End Get
        End Property

        Public ReadOnly Property LinhaMenor As String
            Get
                Return ConvertePseudoCharChar(_LinhaMenor)
            End Get
        End Property

        Public ReadOnly Property LinhaNormal As String
            Get
                Return ConvertePseudoCharChar(_LinhaNormal)
            End Get
        End Property

        Public Shared Function ImpConverte(ByVal sTexto As String, Optional ByVal bImpressao As Boolean = True) As String
            ' Each group of entries is applied in turn, and each replacement yields a plain letter
            ' that no later entry matches. Trace: "ação" becomes "acao". The "í"/"Í" pair repeats
            ' in the fourth group and finds nothing left to replace.
            sTexto = ConverteAcentuacao(sTexto, {"ã", "Ã", "õ", "Õ", "á", "Á", "à", "À", "é", "É"})
            sTexto = ConverteAcentuacao(sTexto, {"è", "È", "í", "Í", "ì", "Ì", "ú", "Ú"})
            sTexto = ConverteAcentuacao(sTexto, {"ù", "Ù", "â", "Â", "ê", "Ê", "ô", "Ô"})
            sTexto = ConverteAcentuacao(sTexto, {"ç", "Ç", "í", "Í", "ï", "Ï", "ó", "Ó", "Ä", "Ë"})
            ' ".." has no diacritic to drop, so each match is deleted: "a..b" becomes "ab".
            sTexto = ConverteAcentuacao(sTexto, {"Ö", "Ü", "ä", "ë", "ö", "ü", "Å", ".."})
            sTexto = ConverteAcentuacao(sTexto, {"å", "æ"})
            ' None of these letters decomposes, so all three are removed from the text instead of
            ' replaced.
            sTexto = ConverteAcentuacao(sTexto, {"ø", "Æ", "Ø"})

            'Se não for pra impressão
            If Not bImpressao Then
                ' With the default bImpressao = True, apostrophes are kept. With False, "it's"
                ' becomes "it s".
                sTexto = sTexto.Replace("'"c, " "c)
            End If

            Return sTexto
        End Function

        '''<summary>Retorna todas as Sequências de Escape a partir de um Padrão</summary>
        Public Shared Function TodasSequenciasEscape(ByVal Padrao As PadroesImpressaoModoTexto) As String()
            Dim Sequencias As List(Of String)
            Dim Seq As TextPrinterEsc

            Sequencias = New List(Of String)
            ' A fresh instance is built for the given model. Its properties are read in a fixed
            ' order, so the array keeps that order.
            Seq = New TextPrinterEsc(Padrao)

            ' Each property is read twice, once for the length test and once to add it, so each
            ' conversion runs twice. Identical sequences are not merged.
            If Seq.Normal.Length > 0 Then Sequencias.Add(Seq.Normal)
            If Seq.Compactado.Length > 0 Then Sequencias.Add(Seq.Compactado)
            If Seq.Expandido.Length > 0 Then Sequencias.Add(Seq.Expandido)
            If Seq.DesExpandido.Length > 0 Then Sequencias.Add(Seq.DesExpandido)
            If Seq.ExpandidoLinha.Length > 0 Then Sequencias.Add(Seq.ExpandidoLinha)
            If Seq.Negrito.Length > 0 Then Sequencias.Add(Seq.Negrito)
            If Seq.DesNegrito.Length > 0 Then Sequencias.Add(Seq.DesNegrito)
            If Seq.Italico.Length > 0 Then Sequencias.Add(Seq.Italico)
            If Seq.DesItalico.Length > 0 Then Sequencias.Add(Seq.DesItalico)
            If Seq.Sublinhado.Length > 0 Then Sequencias.Add(Seq.Sublinhado)
            If Seq.DesSublinhado.Length > 0 Then Sequencias.Add(Seq.DesSublinhado)

            If Seq.TamanhoPaginaA4.Length > 0 Then Sequencias.Add(Seq.TamanhoPaginaA4)
            If Seq.SaltoPagina.Length > 0 Then Sequencias.Add(Seq.SaltoPagina)
            If Seq.OutrasConfiguracoes.Length > 0 Then Sequencias.Add(Seq.OutrasConfiguracoes)

            If Seq.LinhaMenor.Length > 0 Then Sequencias.Add(Seq.LinhaMenor)
            If Seq.LinhaNormal.Length > 0 Then Sequencias.Add(Seq.LinhaNormal)

            Seq = Nothing

            Return Sequencias.ToArray
        End Function

        ''' <summary>
        ''' Each entry is "from-to". ReDim Preserve pads a lone "from" to two elements, leaving the
        ''' "to" part Nothing, which is then filled with the "from" text without its diacritics.
        ''' Example: the entry "ç" turns "aço" into "aco". An entry with no diacritics to drop,
        ''' like "æ" or "..", keeps the "to" part Nothing, and String.Replace with Nothing deletes
        ''' every match. An entry with an empty "from", e.g. "-x", makes Replace throw.
        ''' </summary>
        Private Shared Function ConverteAcentuacao(ByVal Texto As String, aLetras As String()) As String
            Dim aLetras2 As String()
            Dim sI As String
            Dim sJ As String

            For Each it In aLetras
                ' An entry is a "from" part, optionally followed by "-" and a "to" part.
                aLetras2 = Split(it, "-")
                ' An entry with more than one "-" is cut to its first two parts. For example,
                ' "a-b-c" replaces "a" with "b".
                ReDim Preserve aLetras2(1)

                sI = aLetras2(0)
                sJ = aLetras2(1)
                ' An explicit "to" is kept even when empty. For example, "a-" gives "", which
                ' deletes every "a".
                If sJ Is Nothing AndAlso LetraSemAcento(sI) <> sI Then sJ = LetraSemAcento(sI)

                Texto = Texto.Replace(sI, sJ)
            Next

            Return Texto
        End Function

        ''' <summary>
        ''' This function returns its input with every combining mark removed, and "" for an empty
        ''' input.
        ''' </summary>
        Private Shared Function LetraSemAcento(ByVal sLetra As String) As String
            Dim sb As New System.Text.StringBuilder
            ' FormD splits a letter from its accents. For example, "ç" becomes "c" followed by a
            ' combining cedilla, and only the "c" is kept.
            For Each c As Char In sLetra.Normalize(System.Text.NormalizationForm.FormD)
                If System.Globalization.CharUnicodeInfo.GetUnicodeCategory(c) <> System.Globalization.UnicodeCategory.NonSpacingMark Then sb.Append(c)
            Next
            Return sb.ToString
        End Function

    End Class

End Namespace
