''' <summary>
''' Normalizes resource-name text through a fixed chain of NORRARA.Texto replacement steps.
''' </summary>
Friend NotInheritable Class TextNormalizer2

#Region "Methods"

#Region "Public"

    ''' <summary>
    ''' Thirteen steps run in a fixed order, each receiving the text returned by the one before it.
    ''' The order matters: TiraVazio's search string " / " contains the "/" that Barras searches
    ''' for, so TiraVazio has to run first. If the two swapped, Barras would act on the spaced form.
    ''' </summary>
    Public Shared Function Normalize(cTextoEntrada As String) As String

        cTextoEntrada = Trocas(cTextoEntrada)
        cTextoEntrada = TrocasRetro(cTextoEntrada)

        cTextoEntrada = Subts(cTextoEntrada)
        cTextoEntrada = TiraVazio(cTextoEntrada)
        cTextoEntrada = Barras(cTextoEntrada)
        cTextoEntrada = Pontuacao(cTextoEntrada)
        cTextoEntrada = Espace(cTextoEntrada)
        cTextoEntrada = Acentos(cTextoEntrada)
        cTextoEntrada = AcentosGrup(cTextoEntrada)
        cTextoEntrada = Maiuscula(cTextoEntrada)
        cTextoEntrada = Minuscula(cTextoEntrada)
        cTextoEntrada = TrocasBloco(cTextoEntrada)

        cTextoEntrada = Util(cTextoEntrada)

        ' VB Trim strips the leading and trailing spaces left behind by steps that replace text
        ' with spaces or with nothing.
        Normalize = Trim(cTextoEntrada)

    End Function

#End Region

#Region "Private"

    Private Shared Function Trocas(ByVal cTextoEntrada As String) As String

        Const TROCA_INTEIRAS As Boolean = True

        ' The last argument here is False, while the later single-string steps pass True in that
        ' position.
        Trocas = NORRARA.Texto.TrocaPalavraInteiraTodas(cTextoEntrada, "_", " ", 0, TROCA_INTEIRAS, False)

    End Function

    Private Shared Function TrocasRetro(ByVal cTextoEntrada As String) As String

        Dim pos As Int32 = 0
        Dim blc_ini As String = "/**/"
        ' The end marker is first rewritten into the start marker, so the loop below only has to
        ' look for one marker.
        Dim blc_fim As String = "letreto_da_peste"
        cTextoEntrada = NORRARA.Texto.TrocaPalavraInteiraTodas(cTextoEntrada, blc_fim, blc_ini, 0, True, True)

        ' The loop repeats while LocalizaPalavraInteira reports a non-negative position for
        ' blc_ini. The pos counter caps the work: after the 31st pass pos is 31, which is greater
        ' than 30, so Exit While stops a marker that the call never removes.
        While NORRARA.Texto.LocalizaPalavraInteira(cTextoEntrada, blc_ini, 0, True, False, True, False) >= 0
            cTextoEntrada = NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncao3Partes(cTextoEntrada, blc_ini, "", "", "", "", False, 0, True, Nothing, Nothing)
            pos += 1
            If pos > 30 Then Exit While
        End While

        TrocasRetro = cTextoEntrada

    End Function

    Private Shared Function Subts(ByVal cTextoEntrada As String) As String

        Const TROCA_INTEIRAS As Boolean = True

        ' The search string "SUBT: " ends in a space, so the text is removed together with the
        ' space that follows it.
        Subts = NORRARA.Texto.TrocaPalavraInteiraTodas(cTextoEntrada, "SUBT: ", "", 0, TROCA_INTEIRAS, TROCA_INTEIRAS)

    End Function

    Private Shared Function TiraVazio(ByVal cTextoEntrada As String) As String

        Const TROCA_INTEIRAS As Boolean = True

        ' Running this before Barras means Barras sees only the compact "/" form.
        TiraVazio = NORRARA.Texto.TrocaPalavraInteiraTodas(cTextoEntrada, " / ", "/", 0, TROCA_INTEIRAS, TROCA_INTEIRAS)

    End Function

    Private Shared Function Barras(ByVal cTextoEntrada As String) As String

        Const TROCA_INTEIRAS As Boolean = True

        Barras = NORRARA.Texto.TrocaPalavraInteiraTodas(cTextoEntrada, "/", "->", 0, TROCA_INTEIRAS, TROCA_INTEIRAS)

    End Function

    Private Shared Function Pontuacao(ByVal cTextoEntrada As String) As String

        Const TROCA_INTEIRAS As Boolean = True

        Pontuacao = NORRARA.Texto.TrocaPalavraInteiraTodas(cTextoEntrada, "..", ".", 0, TROCA_INTEIRAS, TROCA_INTEIRAS)

    End Function

    Private Shared Function Espace(ByVal cTextoEntrada As String) As String

        Const TROCA_INTEIRAS As Boolean = True

        ' This runs after steps that insert spaces (Trocas) or delete text (Subts), which can
        ' leave double spaces behind.
        Espace = NORRARA.Texto.TrocaPalavraInteiraTodas(cTextoEntrada, "  ", " ", 0, TROCA_INTEIRAS, TROCA_INTEIRAS)

    End Function

    Private Shared Function Acentos(ByVal cTextoEntrada As String) As String

        Const TROCA_INTEIRAS As Boolean = False

        ' Unlike the earlier steps, this passes False as the flag, with the delimiters
        ' "NumeroColoquial(" and ")" and an empty replacement.
        Acentos = NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncaoSimples(cTextoEntrada, "NumeroColoquial(", ")", "", TROCA_INTEIRAS, 0, True)

    End Function

    Private Shared Function AcentosGrup(ByVal cTextoEntrada As String) As String

        Const TROCA_INTEIRAS As Boolean = False

        ' Same call shape as Acentos, with "formataacento(" as the opening delimiter.
        AcentosGrup = NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncaoSimples(cTextoEntrada, "formataacento(", ")", "", TROCA_INTEIRAS, 0, True)

    End Function

    Private Shared Function Maiuscula(ByVal cTextoEntrada As String) As String

        ' The search string begins with a space, so as passed it does not equal a "maiuscula("
        ' that has no space before it.
        Maiuscula = NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncaoComplexaVar(cTextoEntrada, " maiuscula(", "", False, 0, True)

    End Function

    Private Shared Function Minuscula(ByVal cTextoEntrada As String) As String

        Dim cBlocoIniRep As String = "<="
        Dim cBlocoFimRep As String = "Então"
        Dim cBlocoIniNovo As String = "FUNCCOMPARMINOR"
        Dim lTrocaConteudoEntrePalavras As Boolean = False
        Dim cDeFunc As String = cBlocoIniNovo
        Dim cAteFunc As String = "=/FUNCCOMPARMINOR.VB"

        ' Minuscula and TrocasBloco pass the same new-block string, the same from and to strings
        ' and the same dictionary. They differ only in the delimiters to replace, which here are
        ' "<=" and "Então".
        Minuscula = NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncao3Partes(cTextoEntrada, cBlocoIniRep, cBlocoFimRep, cBlocoIniNovo, cDeFunc, cAteFunc, lTrocaConteudoEntrePalavras, 0, True, DicionarioTrocas(), Nothing)

    End Function

    Private Shared Function TrocasBloco(ByVal cTextoEntrada As String) As String

        Dim cBlocoIniRep As String = ""
        Dim cBlocoFimRep As String = ""
        Dim cBlocoIniNovo As String = "FUNCCOMPARMINOR"
        Dim lTrocaConteudoEntrePalavras As Boolean = False
        Dim cDeFunc As String = cBlocoIniNovo
        Dim cAteFunc As String = "=/FUNCCOMPARMINOR.VB"

        ' This runs after Minuscula with the same target strings, so anything Minuscula produced
        ' is passed through again.
        TrocasBloco = NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncao3Partes(cTextoEntrada, cBlocoIniRep, cBlocoFimRep, cBlocoIniNovo, cDeFunc, cAteFunc, lTrocaConteudoEntrePalavras, 0, True, DicionarioTrocas(), Nothing)

    End Function

    Private Shared Function DicionarioTrocas() As Dictionary(Of String, String)

        Return New Dictionary(Of String, String) From {
            {"", ""},
            {"", ""},
            {"", ""},
            {"", ""},
            {"", ""},
            {"", ""}
        }

    End Function

    Private Shared Function Util(ByVal cTextoEntrada As String) As String

        Const TROCA_INTEIRAS As Boolean = True

        ' Util runs last before the final Trim: first two block passes, then two plain passes.
        cTextoEntrada = NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncaoSimples(cTextoEntrada, "", "", "", False, 0, TROCA_INTEIRAS)
        cTextoEntrada = NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncaoSimples(cTextoEntrada, "", "", "", False, 0, TROCA_INTEIRAS)
        cTextoEntrada = NORRARA.Texto.TrocaPalavraInteiraTodas(cTextoEntrada, "", String.Empty, 0, TROCA_INTEIRAS, TROCA_INTEIRAS)
        cTextoEntrada = NORRARA.Texto.TrocaPalavraInteiraTodas(cTextoEntrada, "", String.Empty, 0, TROCA_INTEIRAS, TROCA_INTEIRAS)

        Util = cTextoEntrada

    End Function

#End Region

#End Region

End Class
