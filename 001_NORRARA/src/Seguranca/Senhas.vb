Namespace Seguranca
   <Security.SecuritySafeCritical()>
   Public NotInheritable Class Senhas

#Region "Funções"

      ''' <summary>
      ''' Níveis de Força de Senha
      ''' </summary>
      Public Enum NiveisForcaSenha
         ''' <summary>
         ''' The values must stay in ascending order of strength, because the final cap compares
         ''' with &gt;= Forte.
         ''' </summary>
         EmBranco = 0
         MuitoFraca = 1
         Fraca = 2
         Regular = 3
         Forte = 4
         MuitoForte = 5
      End Enum

      ''' <summary>
      ''' Verifica a força de uma Senha com base em seu valor, Comprimento, Combinação de Letras Maiúsculas e Minúsculas e Inclusão de Números e Símbolos
      ''' </summary>
      ''' <param name="Senha">Senha a ser analisada</param>
      ''' <param name="ComprimentoMinimo">Comprimento mínimo do Senha para se considerar como de nível mais alto</param>
      ''' <returns>NiveisForcaSenha (Nivel da Senha)</returns>
      Public Shared Function VerificaForcaSenha(ByVal Senha As String, Optional ByVal ComprimentoMinimo As Integer = 4) As Senhas.NiveisForcaSenha

         ' Empty input returns EmBranco before any length rule. Nothing is not handled and throws
         ' on Length.
         If Senha.Length = 0 Then Return Senhas.NiveisForcaSenha.EmBranco
         ' A password shorter than ComprimentoMinimo is MuitoFraca whatever its content.
         If Senha.Length < ComprimentoMinimo Then Return Senhas.NiveisForcaSenha.MuitoFraca

         ' \d matches any Unicode decimal digit, while the letter classes below match only ASCII
         ' letters.
         Dim QtdDigitos As Integer = Text.RegularExpressions.Regex.Matches(Senha, "[\d]").Count
         Dim QtdLetrasMinusculas As Integer = Text.RegularExpressions.Regex.Matches(Senha, "[a-z]").Count
         Dim QtdLetrasMaisculas As Integer = Text.RegularExpressions.Regex.Matches(Senha, "[A-Z]").Count
         Dim QtdAjusteMaiusculas As Integer = Text.RegularExpressions.Regex.Matches(Senha, StringLookup.GetString(-1217740022)).Count
         ' \W counts spaces and punctuation but not the underscore, which is a word character.
         Dim QtdSimbolos As Integer = Text.RegularExpressions.Regex.Matches(Senha, "[\W]").Count
         Dim QtdAjusteSimbolos As Integer = Text.RegularExpressions.Regex.Matches(Senha, StringLookup.GetString(-1217740002)).Count

         ' Letras means that uppercase letters are present.
         Dim Letras As Boolean = (QtdLetrasMaisculas > 0)
         Dim LetrasMinusculas As Boolean = (QtdLetrasMinusculas > 0)
         Dim Digitos As Boolean = (QtdDigitos > 0)
         Dim Simbolos As Boolean = (QtdSimbolos > 0)

#Region "Cálculo da pontuação"

         Dim PontuacaoSenha As Integer

         ' Pontuação inicial com base no comprimento da Senha
         PontuacaoSenha = Senha.Length

         ' Se houver dígitos, soma (comprimento - QtdDigitos) * 2
         If QtdDigitos <> 0 Then
            ' This bonus counts the non-digits. "abc123" adds (6 - 3) * 2 = 6, and an all-digit
            ' password adds 0.
            PontuacaoSenha += (Senha.Length - QtdDigitos) * 2
         End If

         ' Se houver letras minúsculas, soma (comprimento - QtdLetrasMinusculas) * 2
         If QtdLetrasMinusculas <> 0 Then
            PontuacaoSenha += (Senha.Length - QtdLetrasMinusculas) * 2
         End If

         ' Se a Senha contiver letras maiúsculas e outros valores como dígitos, símbolos ou
         ' minúsculas, então soma 4 * QtdLetrasMaisculas
         If Letras = True AndAlso (LetrasMinusculas = True OrElse Digitos = True OrElse Simbolos = True) Then
            ' Uppercase letters alone earn nothing here.
            PontuacaoSenha += (QtdLetrasMaisculas * 4)
         End If

         ' Soma 6 * QtdSimbolos
         PontuacaoSenha += (QtdSimbolos * 6)

         ' This adds 2 for each uppercase letter and symbol not matched by the adjustment patterns
         ' above. The term goes negative when those patterns match more.
         PontuacaoSenha += ((QtdLetrasMaisculas - QtdAjusteMaiusculas + QtdSimbolos - QtdAjusteSimbolos) * 2)

         ' Pontuação pelos requisitos atendidos (tipos de caracteres e comprimento)
         Dim ComprimentoRequerido As Integer = 12
         ' Length earns its requirement point only from 12 characters on, and it only counts when
         ' at least three character kinds are present.
         Dim PontoAprovadoComprimento As Integer = If(Senha.Length < ComprimentoRequerido, 0, 1)
         Dim TotalContagemRequerimentoPonto As Integer = (If(Simbolos = True, 1, 0) + If(Digitos = True, 1, 0) + If(LetrasMinusculas = True, 1, 0) + If(Letras = True, 1, 0))
         ' With three or more kinds the bonus is (length point + kinds) * 2. Twelve or more
         ' characters with all four kinds adds 10, three kinds under 12 characters adds 6, and two
         ' kinds add 0.
         Dim TotalRequerimentoPontuacao As Integer = If(TotalContagemRequerimentoPonto < 3, 0, (PontoAprovadoComprimento + TotalContagemRequerimentoPonto) * 2)
         PontuacaoSenha += TotalRequerimentoPontuacao

         ' Sem letras maiúsculas nem símbolos
         Dim Pontoalphas As Integer = If(Letras = True OrElse Simbolos = True, 0, Senha.Length)

         ' Sem minúsculas, dígitos nem símbolos
         Dim NaoPontoalphas As Integer = If(LetrasMinusculas = True OrElse Digitos = True OrElse Simbolos = True, 0, Senha.Length)

         Dim Pontoconsecdigits As Integer = 0
         Dim regex As String

         For i As Integer = 1 To 9
            ' The pattern needs the same pair repeated, as in "0101" or "050505".
            regex = "(0" & CStr(i) & "){2,}"	   'ex: 01,02,03
            Dim matches = Text.RegularExpressions.Regex.Matches(Senha, regex)
            ' The penalty is (9 - i) once plus (9 - i) for each match. "0101" costs 8 + 8 = 16,
            ' while pairs ending in 9 cost nothing.
            Pontoconsecdigits += (If(matches.Count > 0, (9 - i), 0) + matches.Count * (9 - i))
            matches = Nothing
         Next

         ' Matches do not overlap, so one run of 3 or more letters costs 2 whatever its length:
         ' "abcdefg" costs 2.
         Dim PontuacaoConsecLetrasMinusculas As Integer = (Text.RegularExpressions.Regex.Matches(Senha, "[a-z]{3,}").Count * 2)
         Dim PontuacaoConsecLetrasMaiusculas As Integer = (Text.RegularExpressions.Regex.Matches(Senha, "[A-Z]{3,}").Count * 2)
         ' The class covers all printable ASCII punctuation. The "|" inside it is a literal
         ' character, not an alternation.
         Dim PontuacaoConseSimbolos As Integer = (Text.RegularExpressions.Regex.Matches(Senha, "[!-/|:-@|[-`|{-~]{3,}").Count * 2)

         ' A password with no uppercase and no symbols loses its full length, and so does one with
         ' only uppercase letters. Non-ASCII letters alone trigger both penalties. The score can
         ' fall below zero, which still maps to MuitoFraca.
         PontuacaoSenha -= (Pontoalphas + NaoPontoalphas + Pontoconsecdigits + PontuacaoConsecLetrasMinusculas + PontuacaoConsecLetrasMaiusculas + PontuacaoConseSimbolos)

#End Region

         'Cálculo do nível de segurança do Senha
         Dim ReturnedStrength As Senhas.NiveisForcaSenha = Senhas.NiveisForcaSenha.EmBranco

         ' The bands are: below 20, 20 to 39, 40 to 59, 60 to 79, and 80 and up.
         Select Case PontuacaoSenha
            Case Is < 20
               ReturnedStrength = Senhas.NiveisForcaSenha.MuitoFraca
            Case 20 To 39
               ReturnedStrength = Senhas.NiveisForcaSenha.Fraca
            Case 40 To 59
               ReturnedStrength = Senhas.NiveisForcaSenha.Regular
            Case 60 To 79
               ReturnedStrength = Senhas.NiveisForcaSenha.Forte
            Case Else
               ReturnedStrength = Senhas.NiveisForcaSenha.MuitoForte
         End Select

         ' Se a Senha não possuir símbolos, letras maiúsculas ou ao menos dígitos ou minúsculas,
         ' então a sua força deve ser "regular" independente da pontuação da senha.
         If ReturnedStrength >= Senhas.NiveisForcaSenha.Forte Then
            ' The cap only lowers a result. Forte or above needs symbols, uppercase, and a digit
            ' or lowercase letter, and a lower score is never raised.
            If Simbolos = False OrElse Letras = False OrElse (Digitos = False AndAlso LetrasMinusculas = False) Then
               ReturnedStrength = Senhas.NiveisForcaSenha.Regular
            End If
         End If

         Return ReturnedStrength

      End Function

      ''' <summary>
      ''' Gera um Senha Aleatória
      ''' </summary>
      ''' <param name="Digitos">Número de dígitos restringindo a Senha gerada</param>
      ''' <param name="IncluirNumeros">Se deve incluir números na Senha</param>
      ''' <param name="IncluirSimbolos">Se deve incluir Símbolos na Senha</param>
      ''' <param name="SimbolosPermitidos">Símbolos permitidos na Senha Caso Inclusão de Símbolos = True</param>
      ''' <param name="IncluirLetrasMinusculas">Se deve incluir Letras Minúsculas na Senha</param>
      ''' <param name="IncluirLetrasMaiusculas">Se deve incluir Letras Maiúsculas na Senha</param>
      ''' <returns>Senha Gerado</returns>
      Public Shared Function GeraSenhaAleatoria(Optional ByVal Digitos As Integer = 8, Optional ByVal IncluirNumeros As Boolean = True, Optional ByVal IncluirSimbolos As Boolean = False,
                                                 Optional ByVal SimbolosPermitidos As String = "!@#$%*-_+=-", Optional ByVal IncluirLetrasMinusculas As Boolean = True, Optional ByVal IncluirLetrasMaiusculas As Boolean = True) As String

         ' String of allowable characters that can appear in the Senha
         Dim CaracteresPossiveis As String = (If(IncluirLetrasMinusculas, "abcdefghijklmnopqrstuvwxyz", String.Empty) + If(IncluirLetrasMaiusculas, "ABCDEFGHIJKLMNOPQRSTUVWXYZ", String.Empty) + If(IncluirNumeros, "1234567890", String.Empty) + If(IncluirSimbolos, SimbolosPermitidos, String.Empty))

         ' Gerador de números aleatórios
         Static s_Aleatorio As New Security.Cryptography.RNGCryptoServiceProvider()

         ' Select a random character from the string of possible characters and append to the random string
         Return New String((From caracteres In System.Linq.Enumerable.Repeat(CaracteresPossiveis, Digitos) Select caracteres(IndiceAleatorio(s_Aleatorio, caracteres.Length))).ToArray())

      End Function

      ''' <summary>
      ''' Devolve um índice aleatório entre 0 e (Limite - 1)
      ''' </summary>
      Private Shared Function IndiceAleatorio(ByVal Gerador As Security.Cryptography.RandomNumberGenerator, ByVal Limite As Integer) As Integer

         ' Limite 0 also returns 0. With an empty character pool, GeraSenhaAleatoria then indexes
         ' an empty string and throws.
         If Limite <= 1 Then Return 0

         Dim bytes(3) As Byte
         Dim valor As UInteger
         ' Values from maximo upward are rejected so that every remainder is equally likely. For
         ' Limite 62, 4294967295 Mod 62 = 3 and maximo = 4294967292 = 62 * 69273666, which gives
         ' each index 69273666 accepted values.
         Dim maximo As UInteger = UInteger.MaxValue - (UInteger.MaxValue Mod CUInt(Limite))

         Do
            Gerador.GetBytes(bytes)
            valor = BitConverter.ToUInt32(bytes, 0)
         Loop While valor >= maximo

         ' The remainder is below Limite, so it always fits in Integer.
         Return CInt(valor Mod CUInt(Limite))

      End Function

      ''' <summary>
      ''' Devolve uma descrição padrão do nível de segurança do Senha
      ''' </summary>
      ''' <param name="ForcaSenha">Força do Senha</param>
      ''' <returns>String descrevendo a segurança</returns>
      Public Shared Function DescreveForcaSenha(ByVal ForcaSenha As Senhas.NiveisForcaSenha) As String
         ' Case Else covers EmBranco and any value outside the enum.
         Select Case ForcaSenha
            Case NiveisForcaSenha.Forte
               Return "Senha Segura"
            Case NiveisForcaSenha.Fraca
               Return "Senha Fraca"
            Case NiveisForcaSenha.MuitoForte
               Return "Senha Muito Segura"
            Case NiveisForcaSenha.MuitoFraca
               Return "Senha Muito Fraca"
            Case NiveisForcaSenha.Regular
               Return "Senha Regular"
            Case Else
               Return "Senha em branco"
         End Select
      End Function

      ''' <summary>
      ''' Gera um identificador único de forma próxima à Garantia, TALVEZ com informações adicionais
      ''' </summary>
      ''' <param name="IncluirDataHora">Se inclui Data Hora no id único para garantir que Id único mude a cada segundo</param>
      ''' <param name="IncluirHashDestaString">Se inclui Hash desta string em hexa2 no id unico. Se campo vier vazio, não inclui nada</param>
      ''' <param name="IncluirIdProcessador">Se inclui Id do Processador no id único gerado</param>
      ''' <param name="IncluirMAC">Se inclui MAC do dispositivo no id único gerado</param>
      ''' <param name="SomenteLetrasNumeros">Caso tenha sido solicitada a inclusão de outras informações, se deve mesmo assim manter total id único em Letras e Números</param>
      ''' <param name="Sufixo">String opcional a ser concatenada ao final do Id único gerado. Caso seja nulo ou vazio, não adiciona nada</param>
      ''' <param name="UsarDataHoraUtc">Formata Data/Hora para Formato UTC se IncluirDataHora == True</param>
      Public Shared Function GerarIdExclusivo(Optional ByVal IncluirDataHora As Boolean = True, Optional ByVal IncluirHashDestaString As String = "", Optional ByVal IncluirIdProcessador As Boolean = False, Optional ByVal IncluirMAC As Boolean = False, Optional ByVal SomenteLetrasNumeros As Boolean = True,
                                              Optional ByVal Sufixo As String = "", Optional ByVal UsarDataHoraUtc As Boolean = False) As String

         ' The GUID alone makes the id unique. The other parts are appended after it, separated by
         ' tabs.
         Dim ZvRetorno As String = Guid.NewGuid.ToString

         If IncluirDataHora = True Then
            If UsarDataHoraUtc = True Then
               ZvRetorno &= vbTab & Formatacao.Formata_DataHoraUTC(DateTimeOffset.UtcNow.ToLocalTime)
            Else
               ZvRetorno &= vbTab & Date.Now.ToString("yyyy-MM-dd_HH:mm:ss.ff")
            End If
         End If

         ' A Nothing argument throws here. The current time and a random number are hashed
         ' together with the text, so the same text gives a different hash on each call.
         If IncluirHashDestaString.Length > 0 Then
            ZvRetorno &= vbTab & Conversoes.StringToHexa(Hash.HashMD5(IncluirHashDestaString & Date.Now.ToString("yyyy-MM-dd_HH:mm:ss.ff") & New Random().Next, True, Nothing, String.Empty), False)
         End If

         If IncluirIdProcessador = True Then ZvRetorno &= StringLookup.GetString(-1217740221)

         If IncluirMAC = True Then ZvRetorno &= StringLookup.GetString(-1217740221)

         ' Sufixo must not be Nothing. The suffix is lowercased along with the rest of the id.
         If Sufixo.Length > 0 Then ZvRetorno &= vbTab & Sufixo

         ZvRetorno = ZvRetorno.ToLower
         If SomenteLetrasNumeros = True Then ZvRetorno = Formatacao.So_Letras_eNumeros(ZvRetorno)

         Return ZvRetorno

      End Function

#End Region

   End Class

End Namespace
