' Rewrites a text expression through a fixed chain of whole-word and function-block substitutions
' that NORRARA.Texto performs, with an optional first step that lowercases matched tokens.
' Normalize is the only entry point into that chain. Each private step takes the string the
' previous step returned, so the order of the calls decides what every later step sees. The two
' three-part passes hand the library a synonym dictionary and a handler that rearranges the
' captured parts. MoveCountClause moves a number that follows a located word, and
' NormalizeIdentifier is a separate helper that trims, cuts and uppercases a name.
Imports System.Text.RegularExpressions

<System.Security.SecuritySafeCritical>
Friend NotInheritable Class TextTransformer

    ''' <summary>
    ''' Lowercasing runs before every replacement, so all later steps match against the lowered
    ''' text. The final Trim is the Visual Basic one, which strips only leading and trailing spaces.
    ''' </summary>
    Public Shared Function Normalize(ByVal text As String, ByVal lowerCase As Boolean) As String
        If lowerCase Then
            text = LowerCaseMatches(text)
        End If
        text = ReplaceKeyword(text)
        text = ReplaceNestedBlocks(text)
        text = ReplaceWord1(text)
        text = ReplaceWord2(text)
        text = ReplaceWord3(text)
        text = ReplaceWord4(text)
        text = ReplaceWord5(text)
        text = ReplaceFunction1(text)
        text = ReplaceWord6(text)
        text = ReplaceFunction5(text)
        ' The complex-function pass and both three-part passes run before ReplaceFunction2 to 4,
        ' so those three passes only see text the earlier rewrites have already changed.
        text = ReplaceComplexFunction(text)
        text = ReplaceThreePartFunctions(text)
        text = ReplaceSwappedFunctions(text)
        text = ReplaceFunction2(text)
        text = ReplaceFunction3(text)
        text = ReplaceFunction4(text)
        text = ReplaceWord7(text)
        text = ReplaceWord8(text)
        ' Count relocation runs after all word and function replacements, so the words it searches
        ' for must survive those passes. ReplaceFinalFunctions then works on the relocated text.
        text = MoveCountClause(text)
        text = ReplaceFinalFunctions(text)
        Return Trim(text)
    End Function

    Private Shared Function ReplaceKeyword(ByVal text As String) As String
        Dim result As String
        ' The search runs first, and the replacement is called only when a match exists. Otherwise
        ' the input string is returned unchanged.
        If NORRARA.Texto.LocalizaPalavraInteira(text, "", 0, True, False, True, False) >= 0 Then
            result = NORRARA.Texto.TrocaPalavraInteiraTodas(text, "", "", 0, True, False)
        Else
            result = text
        End If
        Return result
    End Function

    Private Shared Function ReplaceNestedBlocks(ByVal text As String) As String
        text = NORRARA.Texto.TrocaPalavraInteiraTodas(text, "", "", 0, True, True)
        Dim count As Integer = 0
        ' A rewrite can expose another nested occurrence, so the search repeats after every pass.
        ' The counter ends the loop after 31 passes (count 31 > 30) if the match never disappears.
        While NORRARA.Texto.LocalizaPalavraInteira(text, "", 0, True, False, True, False) >= 0
            Dim synonyms As Dictionary(Of String, String) = Nothing
            Dim handler As EventHandler(Of NORRARA.Texto.TrocaPalavra3PartesEventArgs) = Nothing
            ' No synonyms and no handler are passed here, unlike ReplaceThreePartFunctions.
            text = NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncao3Partes(text, "", "", "", "", "", False, 0, True, synonyms, handler)
            count += 1
            If count > 30 Then
                Exit While
            End If
        End While
        Return text
    End Function

    Private Shared Function ReplaceWord1(ByVal text As String) As String
        Return NORRARA.Texto.TrocaPalavraInteiraTodas(text, "", "", 0, True, True)
    End Function

    Private Shared Function ReplaceWord2(ByVal text As String) As String
        Return NORRARA.Texto.TrocaPalavraInteiraTodas(text, "", "", 0, True, True)
    End Function

    Private Shared Function ReplaceWord3(ByVal text As String) As String
        Return NORRARA.Texto.TrocaPalavraInteiraTodas(text, "", "", 0, True, True)
    End Function

    Private Shared Function ReplaceWord4(ByVal text As String) As String
        Return NORRARA.Texto.TrocaPalavraInteiraTodas(text, "", "", 0, True, True)
    End Function

    Private Shared Function ReplaceWord5(ByVal text As String) As String
        text = NORRARA.Texto.TrocaPalavraInteiraTodas(text, "", "", 0, True, True)
        Return text
    End Function

    Private Shared Function ReplaceFunction1(ByVal text As String) As String
        Return NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncaoSimples(text, "", "", "", False, 0, True)
    End Function

    Private Shared Function ReplaceFunction2(ByVal text As String) As String
        Return NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncaoSimples(text, "", "", "", False, 0, True)
    End Function

    Private Shared Function ReplaceFunction3(ByVal text As String) As String
        Return NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncaoSimples(text, "", "", "", False, 0, True)
    End Function

    Private Shared Function ReplaceFunction4(ByVal text As String) As String
        Return NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncaoSimples(text, "", "", "", False, 0, True)
    End Function

    Private Shared Function ReplaceWord6(ByVal text As String) As String
        Return NORRARA.Texto.TrocaPalavraInteiraTodas(text, "", "", 0, True, True)
    End Function

    Private Shared Function ReplaceWord7(ByVal text As String) As String
        Return NORRARA.Texto.TrocaPalavraInteiraTodas(text, "", "", 0, True, False)
    End Function

    Private Shared Function ReplaceWord8(ByVal text As String) As String
        text = NORRARA.Texto.TrocaPalavraInteiraTodas(text, "", "", 0, True, False)
        text = NORRARA.Texto.TrocaPalavraInteiraTodas(text, "", "", 0, True, False)
        Return text
    End Function

    ''' <summary>
    ''' Each match is spliced back at its own index, lowercased, but only when it lies outside
    ''' apostrophes, backticks and square brackets. Each of those tests is made against the text as
    ''' already modified by earlier matches.
    ''' </summary>
    Private Shared Function LowerCaseMatches(ByVal text As String) As String
        Dim matches As MatchCollection = Regex.Matches(text, "")
        For Each m As Match In matches
            If Not NORRARA.Texto.TestaEstaEntreApostrofes(text, m.Index) AndAlso Not NORRARA.Texto.TestaEstaEntreCaracter(text, m.Index, "`"c) AndAlso Not NORRARA.Texto.TestaEstaEntreParenteses(text, m.Index, "["c, "]"c) Then
                text = text.Substring(0, m.Index) & m.Value.ToLower() & text.Substring(m.Index + m.Value.Length)
            End If
        Next
        Return text
    End Function

    Private Shared Function MoveCountClause(ByVal text As String) As String
        Dim pos, j As Integer
        Dim start As Integer = NORRARA.Texto.LocalizaPalavraInteira(text, "", 0, True, False, True, False)
        While start >= 0
            ' Scanning starts three characters past the match. Non-digits before the first digit
            ' are skipped, digits are collected, and the scan stops at the first non-digit after a
            ' digit or at the end of the text. Example: start 10 with " 5x" at positions 13-15
            ' gives digits "5" and pos 15.
            pos = start + 3
            Dim depth As Integer
            Dim digits As String = String.Empty
            Dim count, wordPos As Integer
            Dim foundDigit As Boolean = False
            Do
                If pos >= text.Length Then Exit Do
                Dim c As Char = text.Substring(pos, 1).ToCharArray()(0)
                If Char.IsNumber(c) Then
                    digits &= CStr(c)
                    foundDigit = True
                ElseIf foundDigit OrElse pos >= text.Length Then
                    Exit Do
                End If
                pos += 1
            Loop
            count = NORRARA.Numeros.ValInt(digits)
            Dim inParentheses As Boolean = NORRARA.Texto.TestaEstaEntreParenteses(text, start, "("c, ")"c)
            ' Removes everything from the match through the collected digits; in the example
            ' above, positions 10 to 14.
            text = text.Substring(0, start) & text.Substring(pos)
            ' Inside parentheses the count goes in front of the closer where depth drops back to
            ' zero, counting from depth 1 at the old match position. The text before that closer
            ' is trimmed first.
            If inParentheses Then
                depth = 1
                For j = start To text.Length - 1
                    Dim ch As String = text.Substring(j, 1)
                    If ch = "" Then
                        depth += 1
                    ElseIf ch = "" Then
                        depth -= 1
                        If depth = 0 Then
                            text = text.Substring(0, j).Trim() & "" & CStr(count) & text.Substring(j)
                        End If
                    End If
                Next
            Else
                ' Outside parentheses the count goes in front of another located word, or is
                ' appended at the end when no such word exists.
                wordPos = NORRARA.Texto.LocalizaPalavraInteira(text, "", 0, True, False, True, False)
                If wordPos >= 0 Then
                    text = text.Substring(0, wordPos).Trim() & "" & CStr(count) & "" & text.Substring(wordPos)
                Else
                    text = text & "" & CStr(count)
                End If
            End If
            ' The search restarts from the beginning of the text. The loop ends only once no match
            ' remains, which depends on the removal above.
            start = NORRARA.Texto.LocalizaPalavraInteira(text, "", 0, True, False, True, False)
        End While
        Return text
    End Function

    Private Shared Function ReplaceFunction5(ByVal text As String) As String
        Return NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncaoSimples(text, "", "", "", False, 0, True)
    End Function

    Private Shared Function ReplaceComplexFunction(ByVal text As String) As String
        Return NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncaoComplexaVar(text, "", "", False, 0, True)
    End Function

    ''' <summary>
    ''' OnThreePartFunction is given to the library as the callback for this pass, together with a
    ''' new synonym dictionary.
    ''' </summary>
    Private Shared Function ReplaceThreePartFunctions(ByVal text As String) As String
        Dim synonyms As Dictionary(Of String, String) = GetFunctionSynonyms()
        Dim handler As EventHandler(Of NORRARA.Texto.TrocaPalavra3PartesEventArgs) = AddressOf OnThreePartFunction
        Return NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncao3Partes(text, "", "", "", "", "", False, 0, True, synonyms, handler)
    End Function

    ''' <summary>
    ''' The original parts are copied before any are overwritten, and the name is lowercased so the
    ''' cases match regardless of case. A name that matches none of the cases leaves the arguments
    ''' untouched.
    ''' </summary>
    Private Shared Sub OnThreePartFunction(ByVal sender As Object, ByVal e As NORRARA.Texto.TrocaPalavra3PartesEventArgs)
        Dim name As String = e.Parte1.ToLower()
        Dim part2 As String = e.Parte2
        Dim part3 As String = e.Parte3
        Select Case name
            Case "", ""
                e.Parte1 = part2
                e.Parte2 = ""
                e.Parte3 = part3
                e.Separador1 = String.Empty
                e.Separador2 = String.Empty
            Case "", ""
                e.TrocarFuncaoPor = ""
                ' Parts two and three are combined into both the first and third parts, and
                ' TrocarFuncaoPor sets a replacement name.
                e.Parte1 = "" & part2 & "" & part3 & ""
                e.Parte2 = ""
                e.Parte3 = "" & part2 & "" & part3 & ""
                e.Separador1 = String.Empty
                e.Separador2 = String.Empty
            Case "", "", "", ""
                e.Parte1 = "" & part2 & ""
                e.Parte2 = ""
                e.Parte3 = "" & part3 & ""
                e.Separador1 = String.Empty
                e.Separador2 = String.Empty
            ' Nothing in this class catches this exception, so a match in this group ends the
            ' whole Normalize call.
            Case "", ""
                Throw New NotImplementedException("")
        End Select
    End Sub

    Private Shared Function ReplaceSwappedFunctions(ByVal text As String) As String
        Dim synonyms As Dictionary(Of String, String) = GetFunctionSynonyms()
        Dim handler As EventHandler(Of NORRARA.Texto.TrocaPalavra3PartesEventArgs) = AddressOf OnSwappedFunction
        Return NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncao3Partes(text, "", "", "", "", "", False, 0, True, synonyms, handler)
    End Function

    ''' <summary>
    ''' All three parts are saved first, because Parte1 is overwritten before the old first part is
    ''' used. Example: parts "a", "b", "c" become "c", the prefixed "b", and "A".
    ''' </summary>
    Private Shared Sub OnSwappedFunction(ByVal sender As Object, ByVal e As NORRARA.Texto.TrocaPalavra3PartesEventArgs)
        Dim part3 As String = e.Parte3
        Dim part2 As String = e.Parte2
        Dim part1 As String = e.Parte1
        e.Parte1 = part3
        e.Parte2 = "" & part2
        e.Parte3 = part1.ToUpper()
    End Sub

    ''' <summary>
    ''' A new dictionary is built on every call, so the two three-part passes never share an
    ''' instance.
    ''' </summary>
    Private Shared Function GetFunctionSynonyms() As Dictionary(Of String, String)
        ' The synonym names are blank in this copy of the code; a blank key can't be added six times.
        Return New Dictionary(Of String, String)
    End Function

    Private Shared Function ReplaceFinalFunctions(ByVal text As String) As String
        text = NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncaoSimples(text, "", "", "", False, 0, True)
        text = NORRARA.Texto.TrocaPalavraInteiraTodasBlocoFuncaoSimples(text, "", "", "", False, 0, True)
        ' The replacement is String.Empty, so each matched whole word is deleted.
        text = NORRARA.Texto.TrocaPalavraInteiraTodas(text, "", String.Empty, 0, True, True)
        Return text
    End Function

    ''' <summary>
    ''' Text that is empty after TrimStr is returned unchanged. Otherwise it is cut before the first
    ''' occurrence of the marker, trimmed again and uppercased.
    ''' </summary>
    Public Shared Function NormalizeIdentifier(ByVal text As String) As String
        text = NORRARA.Texto.TrimStr(text)
        Dim result As String
        If text.Length <= 0 Then
            result = text
        Else
            If text.Contains("") Then
                text = text.Substring(0, text.IndexOf(""))
            End If
            result = NORRARA.Texto.TrimStr(text).ToUpper()
        End If
        Return result
    End Function

End Class
