Imports System.Text
Imports System.Globalization

<System.Security.SecuritySafeCritical>
Partial Public NotInheritable Class Numeros

    Public Enum TiposNumerosValEx
        ValExNumero = 0
        ValExMoeda = 1
        ValExPercentual = 2
        ' Names 003 and 004 use for the plain number parsing.
        Padrao = ValExNumero
        Normal = ValExNumero
        ' Name 004 uses (FiscalItemRules): plain number, sign or not.
        ValExComOuSemSinal = ValExNumero
        ' Names 004's stock screens use: plain number, money.
        Nenhum = ValExNumero
        ConverterVirgulaEmPonto = ValExNumero
        teDDFW_GetValDouble = ValExNumero
        DecimalFinanceiro = ValExMoeda
        Valor = ValExMoeda
        ' Names used by 006_My (RepVendas).
        cnFloat = ValExNumero
        ' Names 004's record editors use: plain number parsing.
        [Decimal] = ValExNumero
        Duplo = ValExNumero
        ' Name 004 uses (RecordEditForm15): plain number parsing.
        CastForcado = ValExNumero
        ' Name 004's report builders use for a quantity: a plain number.
        Quantidade = ValExNumero
        ' Names 004's record and consulta screens use: plain number (integer parsing, no sign).
        Inteiro = ValExNumero
        [Integer] = ValExNumero
        sem_sinal = ValExNumero
    End Enum

    ''' <summary>
    ''' Retorna o Double correspondente a representacao em string com Proteções (teste com TryParse) para erros do System.
    ''' </summary>
    ''' <param name="Numero">A string deve ser um número válido, sem potência ou Hexadecimal</param>
    ''' <returns>Double do System</returns>
    Public Shared Function Val(Numero As String) As Double
        Dim Resultado As Decimal = 0
        ' Decimal.TryParse with the current culture is tried first. The looser ValEx parsing
        ' runs only when that fails. The Decimal is then narrowed to Double.
        If Decimal.TryParse(Numero, Resultado) Then
            Return CType(Resultado, Double)
        Else
            Return ValEx(Numero, TiposNumerosValEx.ValExNumero)
        End If
    End Function

    ''' <summary>
    ''' O número de um valor lido do banco (004: Numeros.valor / CDblEx, added for 004): números passam
    ''' como estão, Nothing e DBNull dão 0, texto passa por Val.
    ''' </summary>
    Public Shared Function Valor(Numero As Object) As Double
        If Numero Is Nothing OrElse IsDBNull(Numero) Then Return 0
        If TypeOf Numero Is String Then Return Val(CStr(Numero))
        If IsNumeric(Numero) AndAlso Not TypeOf Numero Is Boolean Then Return CDbl(Numero)
        Return Val(CStr(Numero))
    End Function

    ''' <summary>Names 004 uses for Valor (added for 004).</summary>
    Public Shared Function ValorDecimal(Numero As Object) As Double
        Return Valor(Numero)
    End Function

    Public Shared Function VntoDecode(Numero As Object) As Double
        Return Valor(Numero)
    End Function

    Public Shared Function CDblEx(Numero As Object) As Double
        Return Valor(Numero)
    End Function

    ''' <summary>
    ''' Retorna o Integer correspondente a representacao em string com Proteções (teste com TryParse) para erros do System.
    ''' </summary>
    ''' <param name="Numero">A string deve ser um número válido, sem potência ou Hexadecimal</param>
    ''' <returns>Integer do System</returns>
    Public Shared Function ValInt(Numero As String) As Integer
        Dim Resultado As Decimal = 0
        If Decimal.TryParse(Numero, Resultado) Then
            ' Truncation goes toward zero, so "-2,7" gives -2 in a comma culture. A value
            ' outside the Int32 range raises OverflowException.
            Return Convert.ToInt32(Math.Truncate(Resultado))
        Else
            Return CType(Math.Truncate(ValEx(Numero, TiposNumerosValEx.ValExNumero)), Integer)
        End If
    End Function

    ''' <summary>
    ''' Retorna o Long correspondente a representacao em string com Proteções (teste com TryParse) para erros do System.
    ''' </summary>
    ''' <param name="Numero">A string deve ser um número válido, sem potência ou Hexadecimal</param>
    ''' <returns>Long do System</returns>
    Public Shared Function ValLong(Numero As String) As Long
        Dim Resultado As Decimal = 0
        If Decimal.TryParse(Numero, Resultado) Then
            Return CType(Math.Truncate(Resultado), Long)
        Else
            Return CType(Math.Truncate(ValEx(Numero, TiposNumerosValEx.ValExNumero)), Long)
        End If
    End Function

    ''' <summary>
    ''' Retorna o Long (Big) correspondente a representacao em string com Proteções (teste com TryParse) para erros do System.
    ''' </summary>
    ''' <param name="Numero">A string deve ser um número válido, sem potência ou Hexadecimal</param>
    ''' <returns>Long (Big) do System</returns>
    Public Shared Function ValBigLong(Numero As String) As Decimal
        Dim Resultado As Decimal = 0
        If Decimal.TryParse(Numero, Resultado) Then
            Return Math.Truncate(Resultado)
        Else
            Return CDec(Math.Truncate(ValEx(Numero, TiposNumerosValEx.ValExNumero)))
        End If
    End Function

    ''' <summary>
    ''' Retorna o Double correspondente a representacao em Double com Proteções para erros do System.
    ''' </summary>
    ''' <param name="Numero">Valor a ser retornado</param>
    ''' <returns>Double garantido de Não ocorrer (e tratados) erros do System</returns>
    Public Shared Function ValEx(Numero As Double) As Double
        Return Numero
    End Function

    ''' <summary>
    ''' Retorna o Double correspondente a representacao em Decimal com Proteções para erros do System.
    ''' </summary>
    ''' <param name="Numero">Valor a ser convertido</param>
    ''' <returns>Double garantido de Não ocorrer (e tratados) erros do System</returns>
    Public Shared Function ValEx(Numero As Decimal) As Double
        Return CType(Numero, Double)
    End Function

    ''' <summary>
    ''' Retorna o Double correspondente a representacao em String com Proteções para erros do System.
    ''' </summary>
    ''' <param name="Numero">Troca separador de milhar por nada e o separador de milhar isolado pelo separador decimal</param>
    ''' <returns>Double garantido de Não ocorrer (e tratados) erros do System</returns>
    Public Shared Function ValEx(Numero As String,
                                 Optional TipoNumero As TiposNumerosValEx = TiposNumerosValEx.ValExNumero) As Double
        ' Returning Nothing from a Double function yields 0, so null or empty input reads as
        ' zero. The other early returns here behave the same way.
        If Numero Is Nothing OrElse Numero.Length = 0 Then Return Nothing
        Dim Config As CultureInfo = Geral.CurrentCulture()
        ' When the chosen format's decimal separator is not ".", every "." is treated as a
        ' thousands mark and removed. In a comma culture "1.234,56" becomes "1234,56", and
        ' "1.5" becomes 15.
        If (TipoNumero = TiposNumerosValEx.ValExNumero AndAlso Config.NumberFormat.NumberDecimalSeparator <> ".") OrElse
            (TipoNumero = TiposNumerosValEx.ValExMoeda AndAlso Config.NumberFormat.CurrencyDecimalSeparator <> ".") OrElse
            (TipoNumero = TiposNumerosValEx.ValExPercentual AndAlso Config.NumberFormat.PercentDecimalSeparator <> ".") Then
            Do While Numero.Contains(".")
                Numero = Numero.Replace(".", String.Empty)
                If Numero.Length = 0 Then Return Nothing
            Loop
        End If

        Select Case TipoNumero
            ' The currency symbol is removed wherever it occurs, so "R$1.234,56" parses as
            ' 1234,56 when the culture's symbol is "R$".
            Case TiposNumerosValEx.ValExMoeda
                ' Retira símbolo de Moeda
                Dim Moeda As String = Config.NumberFormat.CurrencySymbol
                If Moeda <> String.Empty Then
                    Do
                        If Numero.Contains(Moeda) Then
                            Numero = Numero.Replace(Moeda, "")
                            If Numero.Length = 0 Then Return Nothing
                        Else
                            Exit Do
                        End If
                    Loop
                End If
            Case TiposNumerosValEx.ValExPercentual
                ' Retira símbolo de Percentual
                Dim Percentual As String = Config.NumberFormat.PercentSymbol
                If Percentual <> String.Empty Then
                    Do
                        If Numero.Contains(Percentual) Then
                            Numero = Numero.Replace(Percentual, "")
                            If Numero.Length = 0 Then Return Nothing
                        Else
                            Exit Do
                        End If
                    Loop
                End If
        End Select

        Dim SeparadorMilhar As String = Config.NumberFormat.NumberGroupSeparator
        Dim SeparadorDecimal As String = Config.NumberFormat.NumberDecimalSeparator
        Dim QtdMilhar = Texto.CountStr(Numero, SeparadorMilhar, StringComparison.CurrentCultureIgnoreCase, False)
        Dim QtdDecimal = Texto.CountStr(Numero, SeparadorDecimal, StringComparison.CurrentCultureIgnoreCase, False)

        ' Substitui pontos de separador milhar pelo separador decimal da configuração regional
        If QtdDecimal <= 0 AndAlso QtdMilhar > 0 Then
            If QtdMilhar <= 1 Then
                Numero = Numero.Replace(SeparadorMilhar, SeparadorDecimal)
            Else
                Numero = Numero.Replace(SeparadorMilhar, String.Empty)
            End If
        ElseIf QtdDecimal > 1 AndAlso QtdMilhar <= 0 Then
            Numero = Numero.Replace(SeparadorDecimal, String.Empty)
        ElseIf QtdMilhar > 0 AndAlso QtdDecimal > 0 Then
            ' When both marks appear, the more frequent one is taken as the thousands mark. In
            ' a dot-decimal culture "1.234.567,89" becomes "1234567.89", and "1,234.5" becomes
            ' "1234.5".
            If QtdDecimal > QtdMilhar Then
                Numero = Numero.Replace(SeparadorDecimal, String.Empty)
                Numero = Numero.Replace(SeparadorMilhar, SeparadorDecimal)
            Else
                Numero = Numero.Replace(SeparadorMilhar, String.Empty)
            End If
        End If

        ' Retira os outros separadores não pertinentes e demais caracteres a partir do primeiro não pertinente
        Dim Sinal As String = String.Empty
        ' A leading negative sign is captured here. The scan below skips position 0 when it
        ' holds a sign, so the sign appears once. A leading positive sign is accepted but
        ' dropped.
        If Numero.StartsWith(Config.NumberFormat.NegativeSign) Then Sinal = Config.NumberFormat.NegativeSign
        Dim Pertinentes As String = "0123456789" & SeparadorDecimal
        ' Only digits and the decimal separator are kept, and the scan stops at the first
        ' other character. In a comma culture "12,5kg" reads 12,5. Any other character at
        ' position 0 ends the scan at once, so the result is 0.
        For n As Integer = 0 To Numero.Length - 1
            Dim Letra As String = Numero.Substring(n, 1)
            If Pertinentes.Contains(Letra) Then
                Sinal &= Letra
            ElseIf n = 0 Then
                If Not (Letra.Equals(Config.NumberFormat.NegativeSign) OrElse Letra.Equals(Config.NumberFormat.PositiveSign)) Then
                    Exit For
                End If
            Else
                Exit For
            End If
        Next
        Dim Resultado As Decimal = 0
        ' A leftover that still fails to parse, such as a lone sign, yields 0 rather than an
        ' exception.
        If Decimal.TryParse(Sinal, Resultado) Then Return CType(Resultado, Double)
        Return Nothing
    End Function

    ''' <summary>
    ''' Retorna em String o valor numérico com separador decimal padronizado com "."
    ''' </summary>
    ''' <param name="Numero">String a ser convertido em numérico e depois padronizar o separador decimal</param>
    ''' <param name="PontoDecimal">False - Padrão. Converte em numérico utilizando a configuração regional e depois converte o separador decimal com "." sem os separadores de milhar</param>
    Public Shared Function ValExStr(Numero As String, Optional PontoDecimal As Boolean = False) As String
        Dim NumeroStr As String = ValEx(Numero).ToString
        Return If(PontoDecimal, NumeroStr.Replace(Geral.CurrentCulture().NumberFormat.NumberDecimalSeparator, "."),
                   NumeroStr)
    End Function


    ''' <summary>
    ''' Retorna o valor percentual (Double em tempo de projetos dados DbType) inteiros variando de 0 à 100
    ''' </summary>
    ''' <param name="Valor100">Valor 100% à calcular..</param>
    ''' <param name="Percentual">Valor percentual do desconto de 0 à 100</param>
    ''' <param name="RetornarDiferenca">Retorna o valor resultante da diferença de Valor100 - Desconto. Default Sim</param>
    ''' <param name="Somar">Soma Valor100 + Desconto ao invés de subtrair</param>
    Public Shared Function CalculaPercentual(Valor100 As Double,
                                             Percentual As Double,
                                             Optional RetornarDiferenca As Boolean = True,
                                             Optional Somar As Boolean = False) As Double
        If Valor100 = 0 Then Return 0
        ' For Valor100 200 and Percentual 10 the amount is 20. The difference returns 180, and
        ' Somar returns 220. A zero Valor100 returns 0 whatever the other arguments.
        Dim DescontoCalculado As Double = Percentual * Valor100 / 100
        If RetornarDiferenca Then
            If Somar Then
                Return Valor100 + DescontoCalculado
            Else
                Return Valor100 - DescontoCalculado
            End If
        Else
            Return DescontoCalculado
        End If
    End Function

    ''' <summary>
    ''' Calcula o percentual em relação ao 100% indicado.
    ''' </summary>
    ''' <param name="Valor100">Valor à ser calculado como 100%</param>
    ''' <param name="BasePercentual">Valor Base do Percentual apurado dentro da Base 100%</param>
    ''' <returns>Resultado do valor percentual. Deve ser dividido por 100 para a adequação matemática.</returns>
    Public Shared Function CalculaBasePercentual(Valor100 As Double, BasePercentual As Double) As Double
        ' A zero base returns 0 instead of the Infinity or NaN of a Double division. For 50
        ' out of 200 the result is 25, in percentage points.
        Return If(Valor100 = 0, 0, BasePercentual * 100 / Valor100)
    End Function

    ''' <summary>
    ''' Calcula o arredondamento da divisão do Numero1 : Numero2 considerando o maior (no caso da divisão inteira) para o arredondamento.
    ''' </summary>
    ''' <param name="Numero1">Dividendo</param>
    ''' <param name="Numero2">Divisor</param>
    ''' <param name="CasasDecimais">Casas decimais à retornar o número após o arredondamento</param>
    ''' <remarks>Pode ser usado para definir o número máximo/máximo de itens de uma página, dependendo do maior espaço de linhas para uma linha.
    ''' Nestes casos, passar o CasasDecimais 0. O calculo da diferença é acrescentado a fração de Numero2</remarks>
    Public Shared Function CalculaArredondamento(Numero1 As Double,
                                                 Numero2 As Double,
                                                 Optional CasasDecimais As Byte = 2,
                                                 Optional SomarDiferenca As Boolean = False) As Double
        Const Precisao As Integer = 10
        ' Fracao is left out of the rounding and added back afterwards. For 10 and 3, Fracao
        ' is 3, 10/3 - 3 rounds to 0.33, and the result is 3.33.
        Dim Fracao As Double = Numero2 Mod Numero1
        If SomarDiferenca Then
            ' The gap between the 10-place and the CasasDecimais-place rounding is scaled by
            ' Fracao and added before the final rounding. For 10 and 3 with 0 places this
            ' gives Round(3 + 0 + 3 * 0.3333333333) = 4. Math.Round rounds midpoints to even.
            Return Math.Round(Fracao + Math.Round(((Numero1 / Numero2) - Fracao), CasasDecimais) + (Fracao * (Math.Round((Numero1 / Numero2) - Fracao, Precisao) - Math.Round((Numero1 / Numero2) - Fracao, CasasDecimais))), CasasDecimais)
        Else
            Return Fracao + Math.Round(((Numero1 / Numero2) - Fracao), CasasDecimais)
        End If
    End Function

    Public Shared Function ValBigInt(Numero As String) As Long
        Return ValLong(Numero)
    End Function
    Public Shared Function ParteDecimal(Numero As Double) As String
        Return ParteDecimal(Numero.ToString)
    End Function

    ''' <summary>
    ''' Returns the digits after the point as text, so leading zeros survive: 1.05 gives "05".
    ''' With no fractional part, or on any error, it returns "0".
    ''' </summary>
    Public Shared Function ParteDecimal(Numero As String) As String
        Try
            Numero = ValExStr(Numero, True)
            If Not Numero.Contains(".") Then Return "0"
            Dim VetorStr As String() = Numero.Split("."c)
            If VetorStr.Count > 1 Then Return VetorStr(1)
            Return "0"
        Catch
            Return "0"
        End Try
    End Function

    ''' <summary>
    ''' The sign of the input is kept, so -1.5 gives -0.5.
    ''' </summary>
    Public Shared Function ParteDecimalNumero(Numero As Double) As Double
        Return Numero - ParteInteira(Numero)
    End Function

    ''' <summary>
    ''' Truncates toward zero through ValInt. Any failure, including a value beyond the Int32
    ''' range, is caught and returns 0.
    ''' </summary>
    Public Shared Function ParteInteira(Numero As String) As Integer
        Try
            Numero = ValExStr(Numero, True)
            If Not Numero.Contains(".") Then Return ValInt(Numero)
            Dim VetorStr As String() = Numero.Split("."c)
            If VetorStr.Count > 1 Then Return ValInt(VetorStr(0))
            Return Nothing
        Catch
            Return Nothing
        End Try
    End Function

    Public Shared Function ParteInteira(Numero As Double) As Integer
        Return ParteInteira(Numero.ToString)
    End Function

    Public Shared Function CalculaPercDescEquivalente(DescontoComposto As String,
                                                      TotalBase As Double) As Double
        ' Percent signs are stripped, and each "+" term is applied in turn to the remaining
        ' base. For "10+5" on 100 the base becomes 100 * 0.90 * 0.95 = 85.5, giving 14.5.
        ' Terms that read as zero or negative are skipped.
        If DescontoComposto.Trim.Length = 0 Then Return 0
        DescontoComposto = DescontoComposto.Replace("%", String.Empty)
        If DescontoComposto.Trim.Length = 0 Then Return 0
        Dim Base As Double = TotalBase
        For Each Desconto As String In DescontoComposto.Split("+"c)
            If ValEx(Desconto) > 0 Then Base *= (100 - ValEx(Desconto)) / 100
        Next
        Return 100 - CalculaBasePercentual(TotalBase, Base)
    End Function

    ''' <summary>
    ''' Retorna o texto até o primeiro separador encontrado. Se não houver separador, retorna o texto inteiro.
    ''' </summary>
    ''' <param name="Texto">Texto a ser analisado/extraido</param>
    ''' <returns>Texto extraido do inicio da string</returns>
    Public Shared Function ValTexto(Texto As String) As String
        ' Returns the text before the first "/", so "ABC/DEF" gives "ABC". Text without "/"
        ' comes back unchanged.
        Dim Resultado As String = String.Empty
        For Each Letra As String In Texto
            If Letra.Equals("/") Then Return Resultado
            Resultado &= Letra
        Next
        Return Texto
    End Function

    ''' <summary>
    ''' Cuts the fractional digits as text instead of rounding them. Left returns the whole
    ''' string when CasasDecimais exceeds its length.
    ''' </summary>
    Public Shared Function TruncaValor(ValorTruncar As Double, CasasDecimais As Integer) As Double
        Dim Sinal = ParteInteira(ValorTruncar)
        Dim [Decimal] = ParteDecimal(ValorTruncar)
        If [Decimal].Length = 0 Then Return Sinal
        Return ValEx(Sinal & Geral.CurrentCulture().NumberFormat.NumberDecimalSeparator & Left([Decimal], CasasDecimais))
    End Function

    ''' <summary>
    ''' The value cut (not rounded) to CasasDecimais places (added for 004: EntryForm2 shows a
    ''' stored value cut to the two places it then formats). Hands on to TruncaValor.
    ''' </summary>
    Public Shared Function CortaAte(Valor As Object, Optional CasasDecimais As Integer = 2) As Double
        Return TruncaValor(ValEx(CStr(Valor)), CasasDecimais)
    End Function

    ''' <summary>
    ''' ValEx as a Single (added for 004: the record editors read stored hours with it).
    ''' </summary>
    Public Shared Function ValExSng(Valor As Object) As Single
        Return CSng(ValEx(CStr(Valor)))
    End Function

    ''' <summary>
    ''' A stored value as money text (added for 004). Hands on to Formatacao.Formata_Moeda.
    ''' </summary>
    Public Shared Function Moeda(Valor As Object) As String
        Return Formatacao.Formata_Moeda(ValEx(CStr(Valor)))
    End Function

    Public Shared Function RaizCubica(Numero As Double, Optional Decimais As Integer = 4) As Double
        Return Math.Sign(Numero) * (Math.Abs(Numero) ^ (1 / 3))
    End Function

    ''' <summary>
    ''' Retorna o extenso do valor númerico, com padrão de todas as letras em maiúsculo. No caso de Moeda Baseado no Real do Brasil
    ''' </summary>
    ''' <param name="Valor">Valor numérico representado como string. Maior número suportado 999 999 999 999,99</param>
    ''' <param name="Linhas">Número de linhas a serem utilizadas para o preenchimento do texto como bloco.</param>
    ''' <param name="Colunas">Número de colunas à serem utilizados por linha para preenchimentos das linhas</param>
    ''' <param name="RetornaMoeda">Se true (default: true) retornara Moeda no final de cada parte</param>
    ''' <param name="ErrosRetorno">Não utilizado. Em caso de erro é retornada uma string vazia</param>
    ''' <returns>Valor por extenso ou blocos com asteriscos (*) conforme o número de Linhas/Colunas (para cada linha)</returns>
    Public Shared Function Numero_Extenso(Valor As String,
                                          Optional Linhas As Integer = Nothing,
                                          Optional Colunas As Integer = Nothing,
                                          Optional RetornaMoeda As Boolean = True,
                                          Optional ErrosRetorno As String = "") As String
        Try
            ' A value that is zero, negative or above 999999999999.99 gives no words. It gives
            ' a block of asterisks when both Linhas and Colunas are set, otherwise an empty
            ' string.
            If ValEx(Valor) <= 0 OrElse ValEx(Valor) > 999999999999.99 Then
                Dim SemValor As New StringBuilder
                ' An Integer set to Nothing is 0, so the block is built only when both Linhas
                ' and Colunas are nonzero.
                If Linhas <> Nothing AndAlso Colunas <> Nothing Then
                    For I As Integer = 1 To Linhas
                        SemValor.AppendLine(New String("*"c, Colunas))
                    Next
                End If
                Return SemValor.ToString
            End If

            Dim vU As String() = {"", "UM", "DOIS", "TRÊS", "QUATRO", "CINCO", "SEIS", "SETE", "OITO",
                                  "NOVE", "DEZ", "ONZE", "DOZE", "TREZE", "QUATORZE", "QUINZE", "DEZESSEIS",
                                  "DEZESSETE", "DEZOITO", "DEZENOVE"}
            Dim vE As String() = {"", "DEZ", "VINTE", "TRINTA", "QUARENTA", "CINQUENTA", "SESSENTA", "SETENTA", "OITENTA", "NOVENTA"}
            Dim vC As String() = {"", "CENTO", "DUZENTOS", "TREZENTOS", "QUATROCENTOS", "QUINHENTOS",
            "SEISCENTOS", "SETECENTOS", "OITOCENTOS", "NOVECENTOS"}

            Dim Inteiro As Long = CLng(Math.Truncate(ValEx(Valor)))
            Valor = Formatacao.ImpZeros(Inteiro.ToString, 12, False, True, False) & "." & Formatacao.ImpZeros(ParteDecimal(Valor), 2, False, True, True)

            ' The substrings assume 12 integer digits, the point at index 12 and two cent
            ' characters at 13. The groups are billions, millions, thousands, units and cents.
            Dim ex As Integer() = {ValInt(Valor.Substring(0, 3)),
                                   ValInt(Valor.Substring(3, 3)),
                                   ValInt(Valor.Substring(6, 3)),
                                   ValInt(Valor.Substring(9, 3)),
                                   ValInt(Valor.Substring(13, 2))}

            Dim Resultado As String() = {"", "", "", "", ""}
            Dim catP As Integer
            Dim catN As String

            For i = 0 To 4
                catN = Formatacao.ImpZeros(ex(i).ToString, 3, False, True, False)
                ' catP holds how many significant digits the three-digit group has. Words are
                ' appended for hundreds, then tens, then units, and each step lowers catP to
                ' the next one.
                catP = 3

                If Val(catN) < 10 Then
                    catP = 1
                ElseIf Val(catN) < 100 Then
                    catP = 2
                End If

                If catP = 3 Then
                    If Not Texto.RightStr(catN, 2) = "00" Then
                        Resultado(i) &= vC(ValInt(Texto.LeftStr(catN, 1))) & " E "
                        catP = 2
                    Else
                        Resultado(i) &= If(Texto.LeftStr(catN, 1) = "1", "CEM", vC(ValInt(Texto.LeftStr(catN, 1))))
                    End If
                End If

                If catP = 2 Then
                    ' Values below 20 have their own words, so they are looked up whole
                    ' instead of as tens plus units.
                    If Val(Texto.RightStr(catN, 2)) < 20 Then
                        Resultado(i) &= vU(ValInt(Texto.RightStr(catN, 2)))
                    Else
                        Resultado(i) &= vE(ValInt(catN.Substring(1, 1)))
                        If Not Texto.RightStr(catN, 1) = "0" Then
                            Resultado(i) &= " E "
                            catP = 1
                        End If
                    End If
                End If

                If catP = 1 Then
                    Resultado(i) &= vU(ValInt(Texto.RightStr(catN, 1)))
                End If
            Next
            Numero_Extenso = String.Empty
            ' When only cents are present, the result names centavos alone, with no reais
            ' part.
            If ex(0) + ex(1) + ex(2) + ex(3) = 0 And ex(4) <> 0 Then
                Numero_Extenso = Resultado(4)
                If RetornaMoeda Then Numero_Extenso &= If(ex(4) = 1, " CENTAVO", " CENTAVOS")
            Else
                Numero_Extenso = String.Empty
                Numero_Extenso &= If(ex(0) <> 0, Resultado(0) & If(ex(0) > 1, " BILHÕES", " BILHÃO"), String.Empty)
                Numero_Extenso &= If(ex(1) <> 0, Resultado(1) & If(ex(1) > 1, " MILHÕES", " MILHÃO"), String.Empty)
                ' When the thousands and units groups are both zero, " DE " follows millions
                ' or billions, as in "UM MILHÃO DE REAIS".
                If (ex(2) + ex(3)) = 0 Then
                    Numero_Extenso &= " DE "
                Else
                    Numero_Extenso &= If(ex(2) <> 0, Resultado(2) & " MIL", String.Empty)
                End If
                ' " E " joins the units group to a larger group only when there are no cents
                ' and units are below 21 or a round ten or hundred. For example, 1005 reads
                ' "UM MIL E CINCO REAIS".
                If (ex(0) + ex(1) + ex(2)) > 0 And ex(3) > 0 And ex(4) = 0 Then
                    If (ex(3) > 0 And ex(3) < 21) Or If(ex(3) < 100, ex(3) Mod 10, ex(3) Mod 100) = 0 Then
                        Numero_Extenso &= " E "
                    End If
                End If
                Numero_Extenso &= Resultado(3)
                If RetornaMoeda Then Numero_Extenso &= If((ex(0) + ex(1) + ex(2)) = 0 And ex(3) = 1, " REAL", " REAIS")
                Numero_Extenso &= If(ex(4) <> 0, If(RetornaMoeda,
                                               " E " & Resultado(4) & If(ex(4) = 1, " CENTAVO", " CENTAVOS"),
                                               " E " & Resultado(4)),
                                     String.Empty)
            End If
            Numero_Extenso = Formatacao.TextoCaixaAlta(Numero_Extenso)

            ' Ajusta preenchimento de várias linhas
            If Linhas <> Nothing And Colunas <> Nothing Then
                ' The text is padded with asterisks or cut to exactly Linhas * Colunas
                ' characters. It is then split into Linhas lines of Colunas characters, each
                ' ending in a line break. For example, 2 lines of 10 columns take 20
                ' characters.
                Dim QtdeMaxCar As Integer = Linhas * Colunas
                If Numero_Extenso.Length < QtdeMaxCar Then
                    Numero_Extenso &= New String("*"c, QtdeMaxCar - Numero_Extenso.Length)
                ElseIf Numero_Extenso.Length > QtdeMaxCar Then
                    Numero_Extenso = Numero_Extenso.Substring(0, QtdeMaxCar)
                End If
                Dim Inicio As Integer = 0
                With New StringBuilder
                    For I As Integer = 1 To Linhas
                        .Append(Numero_Extenso, Inicio, Colunas).AppendLine()
                        Inicio += Colunas
                    Next
                    Return .ToString
                End With
            Else
                Return Numero_Extenso
            End If
        Catch Er As Exception
            Dim XMessage As String = Er.Message
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Reads the run of digits at the end of the text, so "ABC123" gives 123. Text with no
    ''' trailing digit gives 0.
    ''' </summary>
    Public Shared Function ValRight(sTexto As String) As Integer
        Dim Valores As New List(Of String)
        Dim Resultado As String = String.Empty
        '           0    1    2    3    4    5    6    7    8    9
        Valores.AddRange({"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})

        For I As Integer = sTexto.Length - 1 To 0 Step -1
            Dim Atual As String = sTexto.Substring(I, 1)
            If Valores.Contains(Atual) Then
                Resultado = Atual & Resultado
            Else
                Return ValInt(Resultado)
            End If
        Next
        Return ValInt(Resultado)
    End Function

    ''' <summary>
    ''' Returns the text after the last space, trimmed and in upper case, so "Rua 12b" gives
    ''' "12B". Text without a space comes back whole.
    ''' </summary>
    Public Shared Function ValRightStr(sTexto As String) As String
        Dim Resultado As String = String.Empty
        For I As Integer = sTexto.Length - 1 To 0 Step -1
            Dim Atual As String = sTexto.Substring(I, 1)
            If Atual.Equals(" ") Then
                Exit For
            Else
                Resultado = Atual & Resultado
            End If
        Next
        Return Resultado.Trim.ToUpper
    End Function

    ''' <summary>
    ''' Testa se a string pode ser parseado para Decimal numérico
    ''' </summary>
    ''' <remarks>Usado um Try Parse para parsear numericamente, e não apenas com IsNumeric()</remarks>
    Public Shared Function IsNumeric(Value As String) As Boolean
        ' This shadows the Visual Basic IsNumeric inside this class. It uses the current
        ' culture's separators and rejects currency symbols and exponents.
        Dim ResultParse As Decimal = 0
        Return Decimal.TryParse(Value, ResultParse)
    End Function

    ''' <summary>
    ''' Junta 3 numeros inteiros em um unico numero, podendo opcionalmente testar a funcao.
    ''' </summary>
    ''' <param name="n1">Numero inteiro 1</param>
    ''' <param name="n2">Numero inteiro 2</param>
    ''' <param name="n3">Numero inteiro 3</param>
    ''' <param name="max">
    ''' 256 = Pode ser utilizado com 3 numeros byte (de 0 a 255)
    ''' 1000 = Pode ser utilizado com 3 numeros de 3 digitos (0 a 999)
    ''' </param>
    ''' <param name="testar">Testa o resultado pela funçao Separar3Numeros() e realiza uma exceçao caso esteja inválida. Maior segurança, mas usa mais CPU</param>
    ''' <returns>Long da somatoria dos 3 numeros</returns>
    Public Shared Function Juntar3Numeros(n1 As Integer, n2 As Integer, n3 As Integer, Optional max As Integer = 256, Optional testar As Boolean = True) As Long
        ' The products are computed in Integer before the sum is widened to Long, so each term
        ' must fit Int32. With max 256, the inputs 1, 2, 3 give 1 + 512 + 196608 = 197121.
        Dim total As Long = n1 + (n2 * max) + (n3 * max * max)
        ' The round trip fails when n1 or n2 is at or above max, and InvalidCastException is
        ' thrown.
        If testar Then
            Dim vetor = Separar3Numeros(total, max)
            Dim numeros() As Integer = {n1, n2, n3}
            For x = 0 To 2
                If vetor(x) <> numeros(x) Then
                    Throw New InvalidCastException("Resultado inválido na Juntar3Numeros")
                End If
            Next
        End If
        Return total
    End Function

    ''' <summary>
    ''' Separa 3 numeros de um unico numero, podendo testar a funcao.
    ''' </summary>
    ''' <param name="numero">Numero total (Long)</param>
    ''' <param name="max">
    ''' 256 = Pode ser utilizado com 3 numeros bytes (de 0 a 255)
    ''' 1000 = Pode ser utilizado com 3 numeros de 3 digitos (0 a 999)
    ''' </param>
    ''' <returns>Vetor com 3 numeros inteiros separados do numero passado</returns>
    Public Shared Function Separar3Numeros(numero As Long, Optional max As Integer = 256) As Integer()
        ' "/" is floating division and Fix truncates it. For 197121 with max 256, 197121 Mod
        ' 256 = 1, 770.0039 Mod 256 gives 2, and 197121 / 65536 gives 3.
        Return New List(Of Integer) From {
            CInt(Fix(numero Mod max)),
            CInt(Fix((numero / max) Mod max)),
            CInt(Fix(numero / (max * max)))
        }.ToArray
    End Function

    ''' <summary>
    ''' Names 004's report and query screens use for the number held in a field's value: they hand on to Valor.
    ''' </summary>
    Public Shared Function ValorSngDouble(ByVal Numero As Object) As Double
        Return Valor(Numero)
    End Function

    Public Shared Function ExtrairNumero(ByVal Numero As Object) As Double
        Return Valor(Numero)
    End Function

    Public Shared Function Arredonda(ByVal Numero As Object) As Double
        Return Valor(Numero)
    End Function

    ''' <summary>Name 004's report and query screens use: the number held in a field's value, as text.</summary>
    Public Overloads Shared Function ToString(ByVal Numero As Object) As String
        Return CStr(Valor(Numero))
    End Function

End Class
