Imports System.Text.RegularExpressions

''' <summary>
''' Holds only Shared methods and nested enums, and keeps no state between calls.
''' </summary>
<Security.SecuritySafeCritical>
Partial Public NotInheritable Class Formatacao

    ''' <summary>
    ''' Formata um CNPJ, colocando os pontos, a barra e o traço.
    ''' </summary>
    ''' <param name="CNPJ">String a ser formatada.</param>
    ''' <returns>CNPJ formatado. Se o mesmo for inválido, então retorna as sequências retiradas da mesma.</returns>
	Public Shared Function Formata_CNPJ(ByVal CNPJ As String) As String

		' Nothing returns empty, and inputs with fewer than 14 digits return just their digits,
		' unformatted.
		If CNPJ Is Nothing Then Return String.Empty

        'Séries de números.
        CNPJ = So_Numeros(CNPJ)

        'Se não tiver 14 dígitos, então retorno os números encontrados.
        If CNPJ.Length < 14 Then Return CNPJ

        'Números de controle do CNPJ.
        Dim Par1 As String = CNPJ.Substring(CNPJ.Length - 2, 2).Trim()
        ' The groups are cut from the right: "11222333444455" gives 55, 4444, 333, 222 and 11,
        ' formatted as "11.222.333/4444-55".
        Dim Par2 As String = CNPJ.Substring(CNPJ.Length - 6, 4).Trim()
        Dim Par3 As String = CNPJ.Substring(CNPJ.Length - 9, 3).Trim()
        Dim Par4 As String = CNPJ.Substring(CNPJ.Length - 12, 3).Trim()
        ' Digits past 14 all go into this first group, so longer input is not cut.
        Dim Par5 As String = CNPJ.Substring(0, CNPJ.Length - 12).Trim()

		'Retorna o CNPJ formatado.
		Return Par5 & "." & Par4 & "." & Par3 & "/" & Par2 & "-" & Par1
	End Function

    ''' <summary>
    ''' Formata um CPF, colocando os pontos e o traço.
    ''' </summary>
    ''' <param name="CPF">String a ser formatada.</param>
    ''' <returns>CPF formatado. Se o mesmo for inválido, então retorna as sequências retiradas da mesma.</returns>
	Public Shared Function Formata_CPF(ByVal CPF As String) As String

		If CPF Is Nothing Then Return String.Empty

        'Séries de números.
        CPF = So_Numeros(CPF)

        'Se não tiver 11 dígitos, então retorno os números encontrados.
        If CPF.Length < 11 Then Return CPF

        'Números de controle do CPF.
        Dim Par1 As String = CPF.Substring(CPF.Length - 2, 2).Trim()
        ' "11122233344" gives "111.222.333-44". Digits past 11 go into the first group.
        Dim Par2 As String = CPF.Substring(CPF.Length - 5, 3).Trim()
        Dim Par3 As String = CPF.Substring(CPF.Length - 8, 3).Trim()
        Dim Par4 As String = CPF.Substring(0, CPF.Length - 8).Trim()

		'Retorna o CPF formatado.
		Return Par4 & "." & Par3 & "." & Par2 & "-" & Par1
	End Function

    ''' <summary>
    ''' Formata um CEP, colocando o ponto e o traço.
    ''' </summary>
    ''' <param name="CEP">String a ser formatada.</param>
    ''' <returns>CEP formatado.</returns>
    ''' <param name="SeparadorPrimeiroGrupo">Se o CEP usará separador no primeiro grupo de número.</param>
	Public Shared Function Formata_CEP(ByVal CEP As String, Optional ByVal SeparadorPrimeiroGrupo As Boolean = False) As String

		If CEP Is Nothing Then Return String.Empty

        'Séries de números.
        CEP = So_Numeros(CEP)

        'Se não tiver 8 dígitos, então retorno os números encontrados.
        If CEP.Length < 8 Then Return CEP

        'Números de controle do CEP.
        Dim Par1 As String = CEP.Substring(CEP.Length - 3, 3).Trim()
        ' "12345678" gives "12345-678", or "12.345-678" with SeparadorPrimeiroGrupo. Digits past 8
        ' go into the first group.
        Dim Par2 As String = CEP.Substring(CEP.Length - 6, 3).Trim()
        Dim Par3 As String = CEP.Substring(0, CEP.Length - 6).Trim()

		'Retorna o CEP formatado.
		Return Par3 & If(SeparadorPrimeiroGrupo, ".", String.Empty) & Par2 & "-" & Par1
	End Function

    ''' <summary>
    ''' Retira todos os não-números de um Texto.
    ''' </summary>
    ''' <param name="Texto">Objeto a ser formatado.</param>
    ''' <returns>Objeto formatado.</returns>
    ''' <param name="PermiteSinalMenos">Se deve permitir o sinal -.</param>
	Public Shared Function So_Numeros(ByVal Texto As String, Optional ByVal PermiteSinalMenos As Boolean = False) As String
		If Texto Is Nothing Then Return String.Empty

        Dim PadraoRegex As String = "[^0-9"
		' The "-" is added just before "]", so it is read as a literal rather than a range. Every
		' "-" in the text is kept, not only a leading one: "-1.234,5" becomes "-12345" with
		' PermiteSinalMenos and "12345" without.
		If PermiteSinalMenos Then PadraoRegex &= "-"
		PadraoRegex &= "]"

        Return Regex.Replace(Texto.Trim, PadraoRegex, String.Empty)
    End Function

    ''' <summary>
    ''' Retira todas as não-letras de um Texto.
    ''' </summary>
    ''' <param name="Texto">Objeto a ser formatado.</param>
    ''' <returns>Objeto formatado.</returns>
	Public Shared Function So_Letras(ByVal Texto As String) As String
		If Texto Is Nothing Then Return String.Empty

		' Only ASCII letters are kept, so accented letters such as "ç" and "é" are removed too.
		Dim PadraoRegex As String = "[^a-zA-Z]"
		Return Regex.Replace(Texto.Trim, PadraoRegex, String.Empty)
	End Function

    ''' <summary>
    ''' Retira todos os caracteres especiais de um Texto.
    ''' </summary>
    ''' <param name="Texto">Objeto a ser formatado.</param>
    ''' <returns>Objeto formatado.</returns>
	Public Shared Function So_Letras_eNumeros(ByVal Texto As String) As String
		If Texto Is Nothing Then Return String.Empty

		' Only ASCII digits and letters are kept, so spaces and accented letters are removed.
		Dim PadraoRegex As String = "[^0-9a-zA-Z]"
		Return Regex.Replace(Texto.Trim, PadraoRegex, String.Empty)
	End Function

    ''' <summary>
    ''' Formata um determinado Valor para Moeda.
    ''' </summary>
    ''' <param name="Valor">Valor a ser formatado.</param>
    ''' <returns>String formatada.</returns>
    Public Shared Function Formata_Moeda(ByVal Valor As Double) As String
        Return Valor.ToString(StringLookup.nw(-1217753010), Geral.CurrentCulture())
    End Function

    ''' <summary>
    ''' Imprime ZEROS a determinada quantidade de zeros à esquerda, assim: 00002. Se o objeto recebido já possuir a quantidade de caracteres, então não insere zeros.
    ''' </summary>
    ''' <param name="Numero">Número que será formatado.</param>
    ''' <param name="QuantZeros">Quantidade de caracteres a completar com zero.</param>
    ''' <param name="SoNumeros">Trata a String enviada com sos_numeros.</param>
    ''' <param name="SeExcedeCortarNaDireita">Se o texto a ser formatado possuir mais caracteres que o exigido, então se este valor for True, o texto será cortado na direita. Se False, o texto será cortado na esquerda.</param>
    ''' <param name="ZerosADireita">Se True os zeros serão inseridos a direita ao invés da esquerda.</param>
    ''' <returns>Retorna uma String formatada com os números de zeros definidos.</returns>
	Public Shared Function ImpZeros(ByVal Numero As String, ByVal QuantZeros As Integer, Optional ByVal SoNumeros As Boolean = False,
                                    Optional ByVal SeExcedeCortarNaDireita As Boolean = True, Optional ByVal ZerosADireita As Boolean = False) As String
		' Nothing is treated as empty, and empty or whitespace-only input returns QuantZeros
		' zeros. A negative QuantZeros there throws ArgumentOutOfRangeException from the String
		' constructor.
		If Numero Is Nothing Then Numero = String.Empty

		'Se deve tirar as demais formatações.
        If SoNumeros Then Numero = So_Numeros(Numero)

        '-- PROCESSAMENTO --

        'Se a String estiver nula, então retorna a quantidade de zeros pedido.
        If Numero Is Nothing OrElse Numero.Trim.Equals(String.Empty) Then Return New String("0", QuantZeros)

        'Se a quantidade de caracteres solicitados for maior, então complemento a String.
		If QuantZeros > Numero.Length Then
            If ZerosADireita Then
                Return Numero.Trim.PadRight(QuantZeros, "0")
            Else
                ' For example, "7" with QuantZeros 3 gives "007", or "700" with ZerosADireita.
                Return Numero.Trim.PadLeft(QuantZeros, "0")
			End If

		Else
            ' Equal length also lands here and returns the text unchanged. For example, "12345"
            ' with QuantZeros 3 gives "123", or "345" when cutting on the left.
            If SeExcedeCortarNaDireita Then
                Return Numero.Substring(0, QuantZeros)
            Else
                Return Numero.Substring(Numero.Length - QuantZeros, QuantZeros)
			End If
		End If
	End Function

    ''' <summary>
    ''' Formata uma data para a formatação japonesa.
    ''' </summary>
    ''' <param name="TextoData">String com a data a converter.</param>
    ''' <param name="AdCarData">Adiciona no início e no final uma String de caractere que servirá para marcar a data.</param>
    ''' <param name="CarData">String de caractere que será anexa a data.</param>
    ''' <returns>Data formatada.</returns>
    Public Shared Function CDataJapones(ByVal TextoData As String, Optional ByVal AdCarData As Boolean = False, Optional ByVal CarData As String = "#") As String

        'Retiro o Caracteres já existentes na String.
        TextoData = TextoData.Replace(CarData, String.Empty)

        'Se não deve adicionar o Caractere de data, então define o mesmo como String Vazia.
        If Not AdCarData Then CarData = String.Empty

        'Retorna o método que trata o restante.
        Return CarData & Formata_Data(TextoData, FormatoDatas.Japones) & CarData
    End Function

    ''' <summary>
    ''' Formata uma data para a formatação americana.
    ''' </summary>
    ''' <param name="TextoData">String com a data a converter.</param>
    ''' <param name="AdCarData">Adiciona no início e no final uma String de caractere que servirá para marcar a data.</param>
    ''' <param name="CarData">String de caractere que será anexa a data.</param>
    ''' <returns>Data formatada.</returns>
    Public Shared Function CDataEua(ByVal TextoData As String, Optional ByVal AdCarData As Boolean = True, Optional ByVal CarData As String = "'") As String

        'Retiro o Caracteres já existentes na String.
        TextoData = TextoData.Replace(CarData, String.Empty)

        'Se não deve adicionar o Caractere de data, então define o mesmo como String Vazia.
        If Not AdCarData Then CarData = String.Empty

        'Retorna o método que trata o restante.
        Return CarData & Formata_Data(TextoData, FormatoDatas.American) & CarData
    End Function


    ''' <summary>
    ''' Formata uma data para a formatação brasileira.
    ''' </summary>
    ''' <param name="TextoData">String com a data a converter.</param>
    ''' <param name="AdCarData">Adiciona no início e no final uma String de caractere que servirá para marcar a data.</param>
    ''' <param name="CarData">String de caractere que será anexa a data.</param>
    ''' <returns>Data formatada.</returns>
    Public Shared Function CDataBrasil(ByVal TextoData As String, Optional ByVal AdCarData As Boolean = False, Optional ByVal CarData As String = "#") As String

        'Retiro o Caracteres já existentes na String.
        TextoData = TextoData.Replace(CarData, String.Empty)

        'Se não deve adicionar o Caractere de data, então define o mesmo como String Vazia.
        If Not AdCarData Then CarData = String.Empty

        'Retorna o método que trata o restante.
        Return CarData & Formata_Data(TextoData, FormatoDatas.Brasil) & CarData
    End Function

    ''' <summary>
    ''' Formata uma data para a formatação brasileira.
    ''' </summary>
    ''' <param name="ValorData">Valor do tipo Date ou DateTime a ser convertido para Formatação Brasileira.</param>
    ''' <param name="AdCarData">Adiciona no início e no final uma String de caractere que servirá para marcar a data.</param>
    ''' <param name="CarData">String de caractere que será anexa a data.</param>
    ''' <returns>Data formatada.</returns>
    Public Shared Function CDataBrasil(ByVal ValorData As Date, Optional ByVal AdCarData As Boolean = False, Optional ByVal CarData As String = "#") As String

        'Usa como base o método com String.
        Return CDataBrasil(ValorData.ToString, AdCarData, CarData)
    End Function


    ''' <summary>
    ''' Imprime um objeto em um tamanho especificado. If precisar, insere espaços à direita ou esquerda, ou então corta o mesmo.
    ''' </summary>
    ''' <param name="Texto">Número que será formatado.</param>
    ''' <param name="Tamanho">Tamanho em que o texto será formatado.</param>
    ''' <param name="Tipo">Se terminará com espaços à direita, esquerda, ou então outra formatação.</param>
    ''' <returns>Retorna uma String formatada com os número de caracteres determinado.</returns>
	Public Shared Function FormatAligned(ByVal Texto As String, Optional ByVal Tamanho As Integer = Nothing, Optional ByVal Tipo As DisplayFormat = DisplayFormat.Direita, Optional ByVal Decimais As Integer = 2) As String
		' Tamanho defaults to 0, so with Direita or Esquerda any non-empty text is cut to an empty
		' string unless a width is passed.
		If Texto Is Nothing Then Texto = String.Empty

		Select Case Tipo

			'Imprime com Espaços à Direita
			Case DisplayFormat.Direita
                If Tamanho > Texto.Length Then
                    Texto = Texto.PadRight(Tamanho)
                ElseIf Tamanho < Texto.Length Then
                    Texto = Texto.Substring(0, Tamanho)
                End If


			'Imprime com Espaços à Esquerda
			Case DisplayFormat.Esquerda
                If Tamanho > Texto.Length Then
                    Texto = Texto.PadLeft(Tamanho)
                ElseIf Tamanho < Texto.Length Then
                    ' Left-aligned text keeps its rightmost characters when cut: "ABCDEFG" in 4
                    ' columns gives "DEFG", while Direita gives "ABCD".
                    Texto = Texto.Substring(Texto.Length - Tamanho, Tamanho)
                End If


			'Imprime Valores
			Case DisplayFormat.Moeda
                ' Moeda is Formata_Numeros with group separators, right-aligned. No currency
                ' symbol is added here.
                Texto = Formata_Numeros(Texto, Decimais, True)
                If Tamanho > Texto.Length Then
                    Texto = Texto.PadLeft(Tamanho)
                ElseIf Tamanho < Texto.Length Then
                    Texto = Texto.Substring(Texto.Length - Tamanho, Tamanho)
                End If


			' Percentual formats like Decimal_: the value is neither scaled nor given a "%" sign.
			Case DisplayFormat.Decimal_, DisplayFormat.Percentual
                Texto = Formata_Numeros(Texto, Decimais)
                If Tamanho > Texto.Length Then
                    Texto = Texto.PadLeft(Tamanho)
                ElseIf Tamanho < Texto.Length Then
                    Texto = Texto.Substring(Texto.Length - Tamanho, Tamanho)
                End If


			' Tamanho is not applied to dates. CDate throws InvalidCastException for text that is
			' not a date, and dates on or before 1/1/1753 give an empty string.
			Case DisplayFormat.Datas
				'Quando for Data.
                If CDate(Texto) <= #1/1/1753# Then Texto = String.Empty Else Texto = Formatacao.Formata_Data(Texto, FormatoDatas.Brasil)

		End Select

		Return Texto
    End Function


    ''' <summary>
    ''' Esquerda is -1, so Direita is 0, the default of both the type and the FormatAligned
    ''' parameter. Decimal_ ends with an underscore because Decimal is a keyword.
    ''' </summary>
    Public Enum DisplayFormat
        Esquerda = -1
        Direita
        Decimal_
        Percentual
        Datas
        Moeda
    End Enum

    ''' <summary>
    ''' Alinhamentos de ImpEsp: os mesmos de DisplayFormat (Esquerda = espaços à esquerda, Direita = espaços à direita),
    ''' mais Centro; Texto, Normal, Nenhum e left escrevem o texto à esquerda (espaços à direita).
    ''' </summary>
    Public Enum IEsp
        Esquerda = DisplayFormat.Esquerda
        Direita = DisplayFormat.Direita
        Numero = DisplayFormat.Decimal_
        Data = DisplayFormat.Datas
        Centro = 100
        Es = Esquerda
        Texto = Direita
        Normal = Direita
        Nenhum = Direita
        left = Direita
    End Enum

    ''' <summary>
    ''' Imprime o texto no tamanho dado (FormatAligned), ou centralizado nele com IEsp.Centro.
    ''' </summary>
    Public Shared Function ImpEsp(ByVal Texto As String, ByVal Tamanho As Integer, Optional ByVal Tipo As IEsp = IEsp.Direita, Optional ByVal Decimais As Integer = 2) As String
        If Tipo = IEsp.Centro Then
            If Texto Is Nothing Then Texto = String.Empty
            Return CentralizaTexto(Texto, Tamanho).PadRight(Tamanho).Substring(0, Math.Max(Tamanho, 0))
        End If
        Return FormatAligned(Texto, Tamanho, CType(Tipo, DisplayFormat), Decimais)
    End Function

    ''' <summary>
    ''' Formata um Número, tais como 2000 seria formatada para 2.000 e afins.
    ''' </summary>
    ''' <param name="Numero">Número a converter.</param>
    ''' <param name="Decimais">Quantidade de decimais.</param>
    ''' <param name="SeparadorGrupos">Se  separador de grupos será endicionado.</param>
    ''' <param name="ErrosRetorno">Histórico de erros encontrados.</param>
    ''' <returns>String formatada.</returns>
    Public Shared Function Formata_Numeros(ByVal Numero As Decimal, Optional ByVal Decimais As Integer = 2, Optional ByVal SeparadorGrupos As Boolean = False, Optional ByRef ErrosRetorno As String = "") As String
        ' CStr uses the current culture, so the text handed on carries that culture's decimal
        ' separator.
        Return Formata_Numeros(CStr(Numero), Decimais, SeparadorGrupos, ErrosRetorno)
    End Function

    ''' <summary>
    ''' Formata um Número, tais como 2000 seria formatada para 2.000 e afins.
    ''' </summary>
    ''' <param name="Numero">Número a converter.</param>
    ''' <param name="Decimais">Quantidade de decimais.</param>
    ''' <param name="SeparadorGrupos">Se  separador de grupos será endicionado.</param>
    ''' <param name="ErrosRetorno">Histórico de erros encontrados.</param>
    ''' <returns>String formatada.</returns>
    Public Shared Function Formata_Numeros(ByVal Numero As Double, Optional ByVal Decimais As Integer = 2, Optional ByVal SeparadorGrupos As Boolean = False, Optional ByRef ErrosRetorno As String = "") As String
        ' As in the Decimal overload, the text handed on follows the current culture.
        Return Formata_Numeros(CStr(Numero), Decimais, SeparadorGrupos, ErrosRetorno)
    End Function

    ''' <summary>
    ''' Formata uma String de Número, tais como 2000 seria formatada para 2.000 e afins.
    ''' </summary>
    ''' <param name="Texto">String do número a converter.</param>
    ''' <param name="Decimais">Quantidade de decimais.</param>
    ''' <param name="SeparadorGrupos">Se  separador de grupos será endicionado.</param>
    ''' <param name="ErrosRetorno">Histórico de erros encontrados.</param>
    ''' <returns>String formatada.</returns>
    Public Shared Function Formata_Numeros(ByVal Texto As String, Optional ByVal Decimais As Integer = 2, Optional ByVal SeparadorGrupos As Boolean = False, Optional ByRef ErrosRetorno As String = "") As String

		Try
            If Texto Is Nothing Then Texto = String.Empty

            ' # Só exibirá na quantidade de casas decimais especificadas
            ' 0 Exibirá zeros de preenchimento até a quantidade de casas decimais especificadas
            Dim Formato As String = If(SeparadorGrupos, "###,##0", StringLookup.nw(-1217746070))

            ' For example, Decimais 2 with SeparadorGrupos gives "###,##0.00", so 1234.5 prints as
            ' 1,234.50 under the invariant culture and 1.234,50 under pt-BR, since ToString below
            ' passes no provider. Decimais of 0 or less leaves no fractional part and rounds the
            ' value.
            If Decimais > 0 Then Formato &= "." & New String("0", Decimais)

            'Retorna a String solicitada.
            Return Numeros.ValEx(Texto, Numeros.TiposNumerosValEx.ValExNumero).ToString(Formato)

        Catch vEx As Exception
            ' ErrosRetorno is overwritten with the last message, not appended to.
            ErrosRetorno = vEx.Message
            ' An exception raised by ValEx here leaves the method.
            Return Numeros.ValEx(Texto, Numeros.TiposNumerosValEx.ValExNumero).ToString()

        End Try
    End Function

    ''' <summary>
    ''' Formats a date read from a record set (a Date or its text); the name 004's finance screens
    ''' use for Formata_Data.
    ''' </summary>
    Public Shared Function FormataData(ByVal Data As Object, Optional ByVal Tipo As FormatoDatas = FormatoDatas.Padrao) As String
        If TypeOf Data Is Date Then
            Return Formata_Data(CDate(Data), Tipo)
        End If
        Return Formata_Data(CStr(Data), Tipo)
    End Function

    ''' <summary>
    ''' O número com separador de milhar ("pontos") e as decimais dadas (004: Formatacao.F_Pontos,
    ''' added for 004); entrega a Formata_Numeros.
    ''' </summary>
    Public Shared Function F_Pontos(ByVal Numero As Double, Optional ByVal Decimais As Integer = 2) As String
        Return Formata_Numeros(Numero, Decimais, True)
    End Function

    ''' <summary>
    ''' Formata a data de acordo com cada tipo de formatação.
    ''' </summary>
    ''' <param name="Data">Data que será formatada.</param>
    ''' <param name="Tipo">Tipo de formatação a ser aplicada.</param>
    ''' <returns>Formatação solicitada.</returns>
    ''' <summary>
    ''' A stored date written in the given format (added for 004, whose record editors pass the
    ''' field value as it comes from the recordset). Hands on to Formata_Data.
    ''' </summary>
    Public Shared Function DataExtenso(ByVal Data As Object, Optional ByVal Tipo As FormatoDatas = FormatoDatas.DataLonga) As String
        Return Formata_Data(CDate(Data), Tipo)
    End Function

    Public Shared Function Formata_Data(ByVal Data As Date, Optional ByVal Tipo As FormatoDatas = FormatoDatas.Padrao) As String

		' Padrao and any value not listed fall to Case Else.
		Select Case Tipo

			Case FormatoDatas.Brasil
				' Brasil, Japones and American build the text with literal separators, so they do
				' not follow the culture. Years are not padded, so a year below 1000 prints with
				' fewer than four digits.
				Return ImpZeros(Data.Day.ToString, 2) & "/" & ImpZeros(Data.Month.ToString, 2) & "/" & Data.Year


			Case FormatoDatas.Japones
				Return Data.Year & "-" & ImpZeros(Data.Month.ToString, 2) & "-" & ImpZeros(Data.Day.ToString, 2)

			Case FormatoDatas.American
				Return ImpZeros(Data.Month.ToString, 2) & "/" & ImpZeros(Data.Day.ToString, 2) & "/" & Data.Year

			Case FormatoDatas.MonthYear
				Return ImpZeros(Data.Month.ToString, 2) & "/" & Data.Year

			Case FormatoDatas.dd_mm_aa
				Return ImpZeros(Data.Day.ToString, 2) & "/" & ImpZeros(Data.Month.ToString, 2) & "/" & ImpZeros(Right(Data.Year.ToString, 2), 2)

			Case FormatoDatas.ddmmyyyy
				Return ImpZeros(Data.Day.ToString, 2) & "-" & ImpZeros(Data.Month.ToString, 2) & "-" & Data.Year

            Case FormatoDatas.DataLonga
                Return Data.ToString(StringLookup.nw(-1217753006)) & " de " & Data.Year

            Case Else
                ' In a custom pattern "/" is the culture's date separator, so this result follows
                ' Geral.CurrentCulture() rather than always showing "/".
                Return Data.ToString("dd/MM/yyyy", Geral.CurrentCulture())

        End Select

    End Function

    ''' <summary>
    ''' Formata uma String de data para o tipo de formatação.
    ''' </summary>
    ''' <param name="Texto">String da data a converter.</param>
    ''' <param name="Tipo">Tipo de formatação a ser aplicada.</param>
    ''' <param name="PriorizaAmericanoJapones">Se, em caso de ambiguidade, priorizará os métodos americano e japonês no lugar do padrão.</param>
    ''' <returns>Formatação solicitada.</returns>
    Public Shared Function Formata_Data(ByVal Texto As String, Optional ByVal Tipo As FormatoDatas = FormatoDatas.Padrao, Optional ByVal PriorizaAmericanoJapones As Boolean = False) As String
        ' Nothing returns empty before CDateEx is called.
        If Texto Is Nothing Then Return String.Empty

        'Converte a data para o tipo Data.
        Dim Data As Date = DataHora.CDateEx(Texto, , PriorizaAmericanoJapones)

        ' Same cases as the Date overload; keep the two in step.
        Select Case Tipo

            Case FormatoDatas.Brasil
                Return ImpZeros(Data.Day.ToString, 2) & "/" & ImpZeros(Data.Month.ToString, 2) & "/" & Data.Year

            Case FormatoDatas.Japones
                Return Data.Year & "-" & ImpZeros(Data.Month.ToString, 2) & "-" & ImpZeros(Data.Day.ToString, 2)

            Case FormatoDatas.American
                Return ImpZeros(Data.Month.ToString, 2) & "/" & ImpZeros(Data.Day.ToString, 2) & "/" & Data.Year

            Case FormatoDatas.MonthYear
                Return ImpZeros(Data.Month.ToString, 2) & "/" & Data.Year

            Case FormatoDatas.ddmmyyyy
                Return ImpZeros(Data.Day.ToString, 2) & "-" & ImpZeros(Data.Month.ToString, 2) & "-" & Data.Year

            Case FormatoDatas.DataLonga
                Return Data.ToString(StringLookup.nw(-1217753006)) & " de " & Data.Year

            Case Else
                Return Data.ToString("dd/MM/yyyy", Geral.CurrentCulture())

        End Select

    End Function


    ''' <summary>
    ''' Retorna uma formatação de Data e Hora seguindo o padrão UTC : dd/MM/yyyy HH:mm:ss.
    ''' </summary>
    ''' <param name="DataHora">DataHora que será formatada.</param>
    ''' <returns>String formatada.</returns>
    Public Shared Function Formata_DataHoraUTC(ByVal DataHora As Date) As String
        ' No time-zone conversion is made; the value is printed as given. With no provider, "/"
        ' and ":" become the current culture's date and time separators.
        Return DataHora.ToString("dd/MM/yyyy HH:mm:ss")
    End Function

    ''' <summary>
    ''' Retorna uma formatação de Data e Hora seguindo o padrão UTC : dd/MM/yyyy HH:mm:ss.
    ''' </summary>
    ''' <param name="DataHora">DataHora que será formatada.</param>
    ''' <returns>String formatada.</returns>
    Public Shared Function Formata_DataHoraUTC(ByVal DataHora As DateTimeOffset) As String
        ' Prints the offset's own clock time; the offset itself is left out.
        Return DataHora.ToString("dd/MM/yyyy HH:mm:ss")
    End Function


    ''' <summary>
    ''' Retorna uma formatação de Data e Hora seguindo o padrão UTC : dd/MM/yyyy HH:mm:ss.
    ''' </summary>
    ''' <param name="Data">Dada que será utilizada. OBS: Sua hora será desconsiderada.</param>
    ''' <param name="Hora">Hora que será formatada.</param>
    ''' <returns>String formatada.</returns>
    Public Shared Function Formata_DataHoraUTC(ByVal Data As Date, ByVal Hora As String) As String

        'Capturo as variáveis.
        Dim Fat As String() = Hora.Split(":")

        'Redimensiono para que tenha 3 fatores.
        ReDim Preserve Fat(2)

        'Converto os valores.
        Dim DataHora As New Date(Data.Year, Data.Month, Data.Day, Numeros.ValInt(Fat(0)), Numeros.ValInt(Fat(1)), Numeros.ValInt(Fat(2)))

        'Retorno a hora.
        Return DataHora.ToString("dd/MM/yyyy HH:mm:ss")

    End Function

    ''' <summary>
    ''' Formata a hora em um padrão exato.
    ''' </summary>
    ''' <param name="DataHora">Objeto de Data e Hora que será formatado.</param>
    ''' <param name="ComSegundos">Se segundos serão exibidos. Senão o separador será considerado 00.</param>
    ''' <returns>String formatada.</returns>
    Public Shared Function Formata_Hora(ByVal DataHora As Date, Optional ByVal ComSegundos As Boolean = False) As String

        'Retorna a String contendo os dados solicitados.
        Dim Resp As String = String.Empty

        ' Hour is on the 24-hour clock, and a single digit gets a leading zero, so "7" becomes
        ' "07".
        Dim Hora As String = DataHora.Hour.ToString
        If Hora.Length < 2 Then Hora = ImpZeros(Hora, 2)
        Resp &= Hora

        Dim Minuto As String = DataHora.Minute.ToString
        If Minuto.Length < 2 Then Minuto = ImpZeros(Minuto, 2)
        Resp &= ":" & Minuto

        ' Without ComSegundos the seconds are left out entirely, not shown as ":00".
        If ComSegundos Then
            Dim Segundo As String = DataHora.Second.ToString
            If Segundo.Length < 2 Then Segundo = ImpZeros(Segundo, 2)
            Resp &= ":" & Segundo
        End If

        Return Resp
    End Function

    ''' <summary>
    ''' Formata a hora em um padrão exato.
    ''' </summary>
    ''' <param name="Hora">Hora que será formatada.</param>
    ''' <param name="ComSegundos">Se segundos serão exibidos. Senão o separador será considerado 00.</param>
    ''' <returns>String formatada.</returns>
    Public Shared Function Formata_Hora(ByVal Hora As String, Optional ByVal ComSegundos As Boolean = False) As String

        'Capturo as variáveis.
        Dim Fat As String() = Hora.Split(":")

        'Redimensiono para que tenha 3 fatores.
        ReDim Preserve Fat(2)

        'Retorna a String contendo os dados solicitados.
        Dim Resp As String = String.Empty

        ' Hora must not be Nothing. Parts missing from "HH:mm" come from the Nothing slots added
        ' by ReDim Preserve, and parts past the third are dropped. Values are only converted and
        ' padded, with no range check.
        Dim vHora As String = Numeros.Val(Fat(0))
        If vHora.Length < 2 Then vHora = ImpZeros(vHora, 2)
        Resp &= vHora

        Dim Minuto As String = Numeros.Val(Fat(1))
        If Minuto.Length < 2 Then Minuto = ImpZeros(Minuto, 2)
        Resp &= ":" & Minuto

        If ComSegundos Then
            Dim Segundo As String = Numeros.Val(Fat(2))
            If Segundo.Length < 2 Then Segundo = ImpZeros(Segundo, 2)
            Resp &= ":" & Segundo
        End If

        Return Resp
    End Function

    ''' <summary>
    ''' Pega um texto qualquer e reescreve o texto com quebra de texto no limite de colunas informado.
    ''' </summary>
    ''' <param name="Texto">Texto a ser reescrito.</param>
    ''' <param name="MaxColunas">Máximo de colunas para cada linha.</param>
    ''' <param name="Margem">Margem à esquerda que será aplicada em cada linha.</param>
    ''' <param name="NaoQuebrarPalavras">Se deve tentar não quebrar as palavras, deixando o Texto ligeiramente menos justificado.</param>
    ''' <returns>String com o texto.</returns>
    Public Shared Function QuebraTexto(ByVal Texto As String, ByVal MaxColunas As Integer, Optional ByVal Margem As String = "", Optional ByVal NaoQuebrarPalavras As Boolean = False) As String

        'Capturo todos os textos dividindo por linha.
        Dim Linhas As String() = Texto.Trim.Split(vbLf)

        'Trato linha por linha pegando o número máximo de colunas.
        Dim I As Integer

        'StringBuilder opera mais Strings.
        Dim Retorno As New Text.StringBuilder()
        ' The margin is written only before the first character of each output line and is not
        ' counted in MaxColunas. Input is split on LF only, so the CR of CRLF text stays at the
        ' end of its line and counts as a column.
        Dim MargemLocal As String = Margem

        'Adiciono cada linha em ordem.
        For Each Palavra As Char() In Linhas

            'Percorre as colunas.
            For I = 0 To Palavra.Count() - 1

                'Adiciona o caractere.
                Retorno.Append(MargemLocal & Palavra(I))

				'A partir da primeira linha, então começa a pular várias linhas.
				MargemLocal = String.Empty

                'Verifica se atingiu o limite de colunas, então quebra.
                If I > 0 AndAlso I Mod (MaxColunas - 1) = 0 Then

                    'Verifica se deve quebrar sempre ou não, no caso da palavra.
                    If Not NaoQuebrarPalavras OrElse Not Char.IsLetterOrDigit(Palavra(I)) Then
                        ' A break is made after column indexes that are multiples of MaxColunas -
                        ' 1, so the first output line holds MaxColunas characters and each later
                        ' one holds MaxColunas - 1. With MaxColunas 5 the breaks fall after
                        ' indexes 4, 8 and 12. MaxColunas must be at least 2, because 1 makes the
                        ' Mod divisor zero and throws DivideByZeroException. With
                        ' NaoQuebrarPalavras, a break that lands on a letter or digit is skipped
                        ' rather than moved, so that line runs on to the next multiple.
                        Retorno.Append(vbLf)

                        'Força a margem.
                        MargemLocal = Margem
                    End If

                End If
            Next

            'Se não terminar com a quebra de linha, então adiciono o vbLf automático.
            If Not Retorno.ToString.EndsWith(vbLf) Then
                ' Every input line ends with an LF, so the result always ends with one. An empty
                ' input line adds nothing, because the text already ends with LF, so blank lines
                ' are not kept. An empty Texto returns a single LF, and Texto must not be Nothing.
                Retorno.Append(vbLf)

                'Força a margem.
                MargemLocal = Margem
            End If
        Next

        'Retorno o texto.
        Return Retorno.ToString

    End Function


    ''' <summary>
    ''' Providencia centralização de texto dentro da página, conforme o tamanho apropriado. As etapas de alinhamento inserem as quantidades de espaço à esquerda ou direita para a centralização.
    ''' </summary>
    ''' <param name="TextoEsquerda">Texto que será utilizado para a construção da margem.</param>
    ''' <param name="TextoCentralizar">Texto que será centralizado.</param>
    ''' <param name="Comprimento">Tamanho da página [Default: 72]</param>
    ''' <returns>Retorna uma String com o comprimento pedido, tendo o Texto a ser alinhado no meio, e o restante de acordo com a margem.</returns>
    Public Shared Function CentralizaTexto(ByVal TextoEsquerda As String, ByVal TextoCentralizar As String, Optional ByVal Comprimento As Integer = 72) As String

        'Inicializa a variável de retorno.
        Dim Retorno As String

        'ETAPA 1:
        If Comprimento - TextoEsquerda.Length - CInt(TextoCentralizar.Length / 2) < 1 Then
            ' When no space would fit, the texts are joined directly and the result may pass
            ' Comprimento. Neither text may be Nothing.
            Retorno = TextoEsquerda & TextoCentralizar
        Else
            ' Comprimento is the column where the middle of TextoCentralizar lands, not the page
            ' width. For example, "Pag" (3) and "TITULO" (6) with Comprimento 20 give 20 - 3 - 3 =
            ' 14 spaces, so the title fills 0-based columns 17 to 22. CInt rounds halves to even,
            ' so a length of 5 counts as 2 and a length of 7 as 4.
            Retorno = TextoEsquerda & New String(" ", Comprimento - TextoEsquerda.Length - CInt(TextoCentralizar.Length / 2)) & TextoCentralizar
        End If

        Return Retorno
    End Function

    ''' <summary>
    ''' Alinha o texto ao meio da página, conforme o comprimento apropriado. Se o mesmo possuir mais de uma linha, então a função realiza o alinhamento ao meio visando todas as linhas. Caso o texto possua mais do tamanho informado, então ele é mantido e aumenta a página. Para centralizar um texto em relação ao outro, ver CentralizaTexto().
    ''' </summary>
    ''' <param name="Texto">Texto que será alinhado no meio.</param>
    ''' <param name="Comprimento">Tamanho da página [Default: 72]</param>
    ''' <returns>Retorna uma String com o comprimento pedido, tendo o texto a ser alinhado no meio, e o restante de acordo com a margem.</returns>
    Public Shared Function AlinhaTextoCentro(ByVal Texto As String, ByVal Comprimento As Integer) As String
        'EXEMPLO 1:
        'Texto = "*** Página # ***"
        'Comprimento = 29

        'EXEMPLO 2:
        'Texto = "Página Multilinear" & vbLf & "Segunda Página"
        'Comprimento = 20

        'Centraliza por linha começando com a primeira.
        Dim Linhas As String() = Split(Texto, vbLf)

        'Variáveis a serem utilizadas.
        Dim QuantEsp As Integer
        Dim FillEsquerda As Integer
        Dim EspEsquerda As String
        Dim EspDireita As String
        Dim Resp As New System.Text.StringBuilder
        Dim Linha As String

        ' Lines as long as Comprimento or longer are copied unchanged. For example 1 above, 16
        ' characters in 29 columns give QuantEsp = 13 \ 2 = 6, which is even, so 6 spaces go on
        ' each side.
        For Each Linha In Linhas

            'Se a linha for maior ou igual o comprimento...
            If Linha.Length >= Comprimento Then

                'Apenas retorna ela.
                Resp.AppendLine(Linha)

            Else
                'Por exemplo, quando a linha tiver 13 caracteres, seriam 11 espaços, dividindo por 2 pois deve-se ter utilizado só uma margem, morda 5 para cada lado.
                QuantEsp = (Comprimento - Linha.Length) \ 2

                'Defino o coeficiente.
                FillEsquerda = 0

                'Caso o texto possua espaços que não podem ser utilizados, como comprimento 134 e string 45, arredondando para 5 e deixando um resto.
                'No caso do resto ímpar, então têm-se que ele não pode ser utilizado de nenhuma forma, portanto deve-se adicionar a um espaço da direita ou esquerda (nesse caso à esquerda).
                If QuantEsp Mod 2 <> 0 Then

                    'Defino o espaço delta.
                    FillEsquerda = Comprimento - Linha.Length - (QuantEsp * 2)

                    'Retiro também o Esquerda inválido.
                    If FillEsquerda < 0 Then FillEsquerda = 0
                End If

                'Defino os espaços que realmente valem.

                EspEsquerda = If(QuantEsp <= 0, String.Empty, Space(QuantEsp))
                EspDireita = If(QuantEsp + FillEsquerda <= 0, String.Empty, Space(QuantEsp + FillEsquerda))

                ' AppendLine ends each line with Environment.NewLine, while the input was split on
                ' LF. A CR left from CRLF input stays inside the line and counts toward its
                ' length.
                Resp.AppendLine(EspEsquerda & Linha & EspDireita)

            End If

        Next

        ' The result always ends with a line break, including after the last line.
        Return Resp.ToString
    End Function

    ''' <summary>
    ''' Alinha o texto à Direita da página, conforme o comprimento apropriado. Se o mesmo possuir mais de uma linha, então a função realiza o alinhamento visando todas as linhas. Caso o texto possua mais do tamanho informado, então ele é mantido e aumenta a página.
    ''' </summary>
    ''' <param name="Texto">Texto que será alinhado à direita.</param>
    ''' <param name="Comprimento">Tamanho da página [Default: 72]</param>
    ''' <returns>Retorna uma String com o comprimento pedido, tendo o texto alinhado à direita, e o restante de acordo com a margem.</returns>
    Public Shared Function AlinhaTextoDireita(ByVal Texto As String, ByVal Comprimento As Integer) As String

        'Alinha por linha começando com a primeira.
        Dim Linhas As String() = Split(Texto, vbLf)

        'Variáveis a serem utilizadas.
        Dim QuantEsp As Integer
        Dim EspEsquerda As String
        Dim Resp As New System.Text.StringBuilder
        Dim Linha As String

        ' As in AlinhaTextoCentro, longer lines pass unchanged and each line gets
        ' Environment.NewLine. A 5-character line with Comprimento 8 gets 3 spaces in front.
        For Each Linha In Linhas

            'Se a linha for maior ou igual o comprimento...
            If Linha.Length >= Comprimento Then

                'Apenas retorna ela.
                Resp.AppendLine(Linha)

            Else
                'Defino a quantidade de espaços.
                QuantEsp = Comprimento - Linha.Length

                'Defino os espaços que realmente valem.
                EspEsquerda = If(QuantEsp <= 0, String.Empty, Space(QuantEsp))

                'Adiciono a linha.
                Resp.AppendLine(EspEsquerda & Linha)

            End If

        Next

        Return Resp.ToString
    End Function


	''' <summary>
	''' Providencia centralização de texto dentro da página automaticamente a partir de um comprimento padrão.
	''' </summary>
	''' <param name="Texto">Texto que será alinhado no meio.</param>
	''' <param name="Comprimento">Tamanho da página [Default: 72]</param>
	''' <returns>Retorna uma String com o comprimento pedido, tendo o texto a ser alinhado no meio, e o restante de acordo com a margem.</returns>
	Public Shared Function CentralizaTexto(ByVal Texto As String, ByVal Comprimento As Integer) As String

		'Se o texto já tiver um tamanho maior ou igual ao tamanho da página, então retorno-a.
		If Texto.Length >= Comprimento Then Return Texto

		'Calculo o tamanho da margem à esquerda.
		Dim Margem As Short = Numeros.ParteInteira(CStr((Comprimento - Texto.Length) / 2))

		'Crio uma instância de margem e retorno a String.
		Return New String(" ", Margem) & Texto
	End Function


    ''' <summary>
    ''' Troca os caracteres Aspas Duplas Especiais e Aspas Simples Especiais por versões normais.
    ''' </summary>
    ''' <param name="Texto">Texto a limpar.</param>
    ''' <returns>Texto com as substituições feitas.</returns>
    Public Shared Function Trocar_AspasEspeciais(ByVal Texto As String) As String
        If Not Texto Is Nothing AndAlso Texto.Trim.Length > 0 Then
            ' ChrW 8216 and 8217 are the Unicode curly single quotes, and 8220 and 8221 the curly
            ' double quotes.
            Texto = Texto.Replace(ChrW(8216), "'").Replace(ChrW(8217), "'").Replace(ChrW(8220), ChrW(34)).Replace(ChrW(8221), ChrW(34))
        End If

        ' Nothing comes back as Nothing, unlike most methods here, which return an empty string.
        Return Texto
    End Function

    ''' <summary>
    ''' Retira todos os símbolos padrão do ASCII do Texto.
    ''' </summary>
    ''' <param name="Texto">Texto a tratar.</param>
    ''' <param name="RemovePercentual">Se deve remover símbolo percentual (%).</param>
    ''' <param name="PermiteArroba">Se deve permitir símbolo arroba (@).</param>
    ''' <param name="TrocarPor">Se definido, esse será o texto que será trocado no lugar dos seus encontrados. Por exemplo, se quiser que o parâmetro % seja trocado pelo texto "X", basta definir o mesmo como tal.</param>
    ''' <param name="TrocarAspasEspeciais">Se deve trocar aspas duplas especiais por aspas-duplas normais, bem como aspas-simples especiais por aspas simples normais.</param>
    ''' <param name="PermiteSinalMenos">Se deve PERMITIR o símbolo NEGATIVO. Caso essa opção esteja ligada, não pode ser usada a opção TrocarPor.</param>
    ''' <param name="PermiteAsterisco">Se deve PERMITIR o símbolo ASTERISCO.</param>
    ''' <param name="PermitePipe">Se deve PERMITIR o símbolo PIPE.</param>
    ''' <param name="PermiteCifrao">Se deve PERMITIR o símbolo CIFRÃO ($).</param>
    ''' <returns>Texto tratado</returns>
    Public Shared Function Tira_Simbolos(ByVal Texto As String, Optional ByVal RemovePercentual As Boolean = False, Optional ByVal PermiteArroba As Boolean = False, Optional ByVal PermiteSinalMenos As Boolean = True, Optional ByVal TrocarPor As String = "", Optional ByVal PermiteAsterisco As Boolean = False, Optional ByVal PermitePipe As Boolean = False, Optional ByVal TrocarAspasEspeciais As Boolean = True, Optional PermiteCifrao As Boolean = False) As String

        ' Nothing and the empty string return empty. Whitespace-only text still goes through the
        ' replacements.
        If Texto Is Nothing OrElse Texto.Equals(String.Empty) Then Return String.Empty


        'Troca pontuação.
        Formatacao.TrocaTexto(Texto, New String() {StringLookup.nw(-1217752959)}, If(TrocarPor.Length = 0, StringLookup.nw(-1217746078), TrocarPor))
		' With TrocarPor set, every replaced symbol becomes that same text, brackets included.
		' With it empty, each group gets its own default. TrocarPor must not be Nothing, since its
		' Length is read on every call.
		Formatacao.TrocaTexto(Texto, New String() {"["}, If(TrocarPor.Length = 0, "(", TrocarPor))
		Formatacao.TrocaTexto(Texto, New String() {"]"}, If(TrocarPor.Length = 0, ")", TrocarPor))
		Formatacao.TrocaTexto(Texto, New String() {"{", "}", "'"}, If(TrocarPor.Length = 0, ".", TrocarPor))

        'Se não permitir o símbolo do Cifrão...
        If Not PermiteCifrao Then Formatacao.TrocaTexto(Texto, New String() {"$"}, If(TrocarPor.Length = 0, ".", TrocarPor))

        'Troca a sexta-parte dos símbolos para vazio.
        Formatacao.TrocaTexto(Texto, New String() {"ª", StringLookup.nw(-1217746906), "!", ChrW(34), "+", StringLookup.nw(-1217756185), "\", StringLookup.nw(-1217752879), "&", ",", "^", "~", ">", StringLookup.nw(-1217752863)}, If(TrocarPor.Length = 0, String.Empty, TrocarPor))

		Formatacao.TrocaTexto(Texto, New String() {"§"}, If(TrocarPor.Length = 0, StringLookup.nw(-1217752847), TrocarPor))
		' "©" expands to three characters, so the result can be longer than the input.
		Formatacao.TrocaTexto(Texto, New String() {"©"}, If(TrocarPor.Length = 0, "(C)", TrocarPor))

        'Se deve trocar por aspas normal.
        If TrocarAspasEspeciais Then
            ' This runs after ChrW(34) and "'" were replaced above, so curly quotes turned into
            ' straight ones here stay in the result. Moving it before those replacements would
            ' change them as well.
            Texto = Trocar_AspasEspeciais(Texto)
        End If

		'Se não deve permitir o asterisco, remove.
		If Not PermiteAsterisco Then Formatacao.TrocaTexto(Texto, New String() {"*"}, If(TrocarPor.Length = 0, String.Empty, TrocarPor))
        If Not PermitePipe Then Formatacao.TrocaTexto(Texto, New String() {"|"}, If(TrocarPor.Length = 0, String.Empty, TrocarPor))
		' Must stay before the next line, so the characters mapped to "-" here are also removed
		' when PermiteSinalMenos is False.
		Formatacao.TrocaTexto(Texto, New String() {StringLookup.nw(-1217752303)}, If(TrocarPor.Length = 0, "-", TrocarPor))
        If Not PermiteSinalMenos Then Formatacao.TrocaTexto(Texto, New String() {"-"}, If(TrocarPor.Length = 0, String.Empty, TrocarPor))

        'Se não deve permitir o arroba, remove.
        If Not PermiteArroba Then Formatacao.TrocaTexto(Texto, New String() {"@"}, If(TrocarPor.Length = 0, String.Empty, TrocarPor))

        'Se deve remover o Percentual ou caracteres inválidos.
        If RemovePercentual Then Formatacao.TrocaTexto(Texto, New String() {"%"}, If(TrocarPor.Length = 0, String.Empty, TrocarPor))

        'Retorna o Texto.
        Return Texto
    End Function

    ''' <summary>
    ''' Retira todas as acentuações de letras de uma String.
    ''' </summary>
    ''' <param name="Texto">String a ser formatada.</param>
    ''' <returns>Retorna um Texto formatado.</returns>
    Public Shared Function Tira_Acentos(ByVal Texto As String) As String
        ' An empty TrocarPor selects the per-letter defaults of the overload.
        Return Tira_Acentos(Texto, String.Empty)
    End Function

    ''' <summary>
    ''' Retira todas as acentuações de letras de uma String.
    ''' </summary>
    ''' <param name="Texto">String a ser formatada.</param>
    ''' <param name="TrocarPor">String por qual ela será trocada.</param>
    ''' <returns>Retorna um Texto formatado.</returns>
    Public Shared Function Tira_Acentos(ByVal Texto As String, ByVal TrocarPor As String) As String

        'Não permite conteúdo nulo.
        If Texto Is Nothing OrElse Texto.Equals(String.Empty) Then Return String.Empty

        ' Matching is ordinal and case-sensitive, so only the exact characters listed are mapped.
        ' An accent written as a separate combining mark is left in place.
        Formatacao.TrocaTexto(Texto, New String() {"Ã", "Â", "Á", "À"}, If(TrocarPor.Length = 0, StringLookup.nw(-1217752248), TrocarPor))
        ' "Ä" expands to two letters, so the result can be longer than the input.
        Formatacao.TrocaTexto(Texto, New String() {"Ä"}, If(TrocarPor.Length = 0, "AE", TrocarPor))
        Formatacao.TrocaTexto(Texto, New String() {StringLookup.nw(-1217752240), StringLookup.nw(-1217752216), StringLookup.nw(-1217752224)}, If(TrocarPor.Length = 0, StringLookup.nw(-1217752200), TrocarPor))
		Formatacao.TrocaTexto(Texto, New String() {StringLookup.nw(-1217752208), StringLookup.nw(-1217752184), StringLookup.nw(-1217752192), StringLookup.nw(-1217752168), StringLookup.nw(-1217752192)}, If(TrocarPor.Length = 0, StringLookup.nw(-1217752176), TrocarPor))
		Formatacao.TrocaTexto(Texto, New String() {StringLookup.nw(-1217752152), StringLookup.nw(-1217752160), StringLookup.nw(-1217752136)}, If(TrocarPor.Length = 0, StringLookup.nw(-1217752144), TrocarPor))
        Formatacao.TrocaTexto(Texto, New String() {StringLookup.nw(-1217752120), StringLookup.nw(-1217752128), StringLookup.nw(-1217752104)}, If(TrocarPor.Length = 0, StringLookup.nw(-1217752112), TrocarPor))
		Formatacao.TrocaTexto(Texto, New String() {"Ú", "Û", "Ü", "Ù"}, If(TrocarPor.Length = 0, "U", TrocarPor))
		Formatacao.TrocaTexto(Texto, New String() {"Ģ"}, If(TrocarPor.Length = 0, StringLookup.nw(-1217753010), TrocarPor))
		Formatacao.TrocaTexto(Texto, New String() {StringLookup.nw(-1217752552), StringLookup.nw(-1217752560), StringLookup.nw(-1217752536)}, If(TrocarPor.Length = 0, StringLookup.nw(-1217752544), TrocarPor))
		Formatacao.TrocaTexto(Texto, New String() {StringLookup.nw(-1217752520), StringLookup.nw(-1217752528), StringLookup.nw(-1217752504), StringLookup.nw(-1217752512), StringLookup.nw(-1217752504)}, If(TrocarPor.Length = 0, StringLookup.nw(-1217752488), TrocarPor))
		Formatacao.TrocaTexto(Texto, New String() {StringLookup.nw(-1217752496), StringLookup.nw(-1217752472), StringLookup.nw(-1217752480)}, If(TrocarPor.Length = 0, StringLookup.nw(-1217752456), TrocarPor))
		Formatacao.TrocaTexto(Texto, New String() {StringLookup.nw(-1217752464), StringLookup.nw(-1217752440), StringLookup.nw(-1217752448)}, If(TrocarPor.Length = 0, StringLookup.nw(-1217752424), TrocarPor))
		' With a non-empty TrocarPor, the punctuation on this line and the next is replaced by the
		' same text as the letters.
		Formatacao.TrocaTexto(Texto, New String() {","}, If(TrocarPor.Length = 0, StringLookup.nw(-1217752200), TrocarPor))
		Formatacao.TrocaTexto(Texto, New String() {"+", StringLookup.nw(-1217756185), "!", StringLookup.nw(-1217741187), "\", StringLookup.nw(-1217752863)}, If(TrocarPor.Length = 0, " ", TrocarPor))

		Return Texto

    End Function

    ''' <summary>
    ''' Retira sinais de uma String.
    ''' </summary>
    ''' <param name="Texto">Objeto where the transformation must be done.</param>
    ''' <param name="Trocar">Array of strings to be changed.</param>
    ''' <param name="Por">String that will be changed in place of the changes.</param>
	Public Shared Sub TrocaTexto(ByRef Texto As String, ByVal Trocar() As String, ByVal Por As String)

		' A Nothing or empty Texto is left as it is, and Trocar is not read.
		If Texto Is Nothing OrElse Texto.Length < 1 Then Exit Sub


		' Replacements run in array order, each over the result of the last, so a replacement text
		' that contains a later search string is replaced again. Each entry must be a non-empty
		' string: String.Replace throws ArgumentException for an empty search string, and Contains
		' throws for Nothing.
		For Each Palavra As String In Trocar
			' Contains and Replace compare ordinally, so matching is case-sensitive and a letter
			' written with a combining accent does not match its precomposed form.
			If Texto.Contains(Palavra) Then Texto = Texto.Replace(Palavra, Por)
		Next

	End Sub


    ''' <summary>
    ''' Transforma um texto para Caixa Alta, sendo que a primeira letra de cada preposição é em caixa alta (Exceto para preposição e conjunções que ficarão em caixa baixa).
    ''' </summary>
    ''' <param name="TextoAjustar">Texto que será ajustado.</param>
    ''' <returns>Texto Ajustado</returns>
    Public Shared Function TextoCaixaAlta(ByVal TextoAjustar As String) As String

        ' Preposições, artigos e conjunções que serão mantidos em minúsculas.
        Dim Preposicoes() As String = {StringLookup.nw(-1217752432), StringLookup.nw(-1217752406), StringLookup.nw(-1217752412), StringLookup.nw(-1217752385), StringLookup.nw(-1217752394), StringLookup.nw(-1217752144), StringLookup.nw(-1217752383), StringLookup.nw(-1217752360), StringLookup.nw(-1217752366), StringLookup.nw(-1217752200), StringLookup.nw(-1217752248), StringLookup.nw(-1217752339), StringLookup.nw(-1217752348)}
        ' TextoAjustar must not be Nothing. Splitting on a single space keeps empty entries for
        ' repeated spaces, so inner spacing survives and only the ends are trimmed.
        Dim Letras() As String = TextoAjustar.Split(" ")

        Dim Builder As New System.Text.StringBuilder
        Dim Posicao As String

        ' A word is looked up in lower case, but a listed word is kept exactly as typed, not
        ' lowered. This applies to the first word too.
        For Each vLetrinha In Letras

            'Texto de Fato.
            Posicao = vLetrinha

            'Se no aray não possui nenhuma preposição, então altero o valor original que é DE. 
            If Posicao.Length > 0 AndAlso Not Preposicoes.Contains(vLetrinha.ToLower) Then
                ' Only the first character is raised; the rest of the word is left as typed.
                Posicao = Texto.LeftStr(Posicao, 1).ToUpper & Texto.RightStr(Posicao, Posicao.Length - 1)
            End If

            'Adiciona a palavra.
            Builder.Append(Posicao & " ")
        Next

        'Retorno o Texto.
        Return Builder.ToString.Trim()
    End Function


    ''' <summary>
    ''' Formata um texto com base no seu mascaramento.
    ''' </summary>
    ''' <param name="Texto">Texto a ser formatado.</param>
    ''' <param name="Formato">Formatação a ser aplicada.</param>
    ''' <param name="ExibirErros">Se deve exibir erros na tela.</param>
    ''' <returns>String formatada.</returns>
    Public Shared Function FormatEx(ByVal Texto As String, Optional ByVal Formato As String = "", Optional ByVal ExibirErros As Boolean = False, Optional ByVal AvaliarTamanhos As Boolean = True, Optional ByVal UsarTrimRetorno As Boolean = False, Optional ZeroIgualNada As Boolean = False) As String

        ' On any exception the current Texto is returned. When the conversion itself throws, this
        ' is the input unchanged.
        Try
            'Se o formato for inválido, então retorna a String normal.
            If Formato Is Nothing OrElse Formato.Trim.Length = 0 Then Return Texto

            'Variáveis a serem utilizadas.
            Dim PodeCortar As Boolean = True
            ' The pattern is trimmed and lowered before any test, so the tests below see only
            ' lower-case text. Each branch then restores the case its format letters need.
            Formato = Formato.Trim.ToLower
            Dim ModoNumerico As Boolean = False

            'Datas
            If (Formato.Contains("dd/MM/yyyy") OrElse Formato.Contains(StringLookup.nw(-1217752321)) OrElse Formato.Contains("dd/mm/aaaa") OrElse Formato.Contains(StringLookup.nw(-1217729265))) AndAlso Not Formato.Contains(StringLookup.nw(-1217729273)) Then

                'Adequa a formatação.
                Formato = Formato.Replace("m"c, "M"c)
                ' After lowering, "m" must become "M" here, since in .NET date patterns "mm" means
                ' minutes and "MM" means months.
                Formato = Formato.Replace("D"c, "d"c)
                Formato = Formato.Replace("Y"c, "y"c)

                'Faz o tratamento
                Texto = DataHora.CDateEx(Texto, , False).ToString(Formato)
                If ZeroIgualNada AndAlso Texto.Equals("00/00/0000") Then
                    Texto = String.Empty
                Else
                    ' Formatted dates are never cut by the width check below, only padded.
                    PodeCortar = False
                End If

            'Horas
            ElseIf Formato.Contains(StringLookup.nw(-1217729273)) OrElse Formato.Contains(StringLookup.nw(-1217752321)) OrElse Formato.Contains(StringLookup.nw(-1217729249)) Then

                'Adequa a formatação.
                Formato = Formato.Replace("M"c, "m"c)
                ' In time patterns, "M" goes back to "m" for minutes and "h" becomes "H" for the
                ' 24-hour clock.
                Formato = Formato.Replace("h"c, "H"c)
                Formato = Formato.Replace("S"c, "s"c)

                'Faz o tratamento.
                Texto = CDate(Texto).ToString(Formato)
                PodeCortar = False

            ElseIf Formato.Contains(StringLookup.nw(-1217746906)) OrElse Formato.Contains(StringLookup.nw(-1217746070)) Then
                ' No provider is passed, so the current thread culture decides the separators.
                Texto = Numeros.ValEx(Texto, Numeros.TiposNumerosValEx.ValExNumero).ToString(Formato)
                ' ModoNumerico right-aligns: shorter results are padded on the left.
                ModoNumerico = True
                If ZeroIgualNada AndAlso Texto.Equals(StringLookup.nw(-1217746070)) Then
                    Texto = String.Empty
                Else
                    PodeCortar = False
                End If

            ElseIf Formato.Contains("@") Then

                'Remove o marcador adicional, se houver.
                If Formato.Contains(StringLookup.nw(-1217752879)) Then Formato = Formato.Replace(StringLookup.nw(-1217752879), String.Empty)

            End If

            'Ajusta as configs.
            If AvaliarTamanhos Then

                'Salvaguarda o tamanho.
                Dim Tamanho As Integer = Texto.Length
                ' Formato.Length, after the branch edits, is the target width. With "@@@@@",
                ' "ABCDEFG" becomes "ABCDE" and "AB" becomes "AB" plus three spaces. Numeric
                ' results are padded on the left instead.
                If Tamanho > Formato.Length Then
                    If PodeCortar Then
                        If ModoNumerico Then
                            Texto = Texto.RightStr(Formato.Length)
                        Else
                            Texto = Texto.Substring(0, Formato.Length)
                        End If
                    End If
                ElseIf Tamanho < Formato.Length Then
                    If ModoNumerico Then
                        Texto = Texto.PadLeft(Formato.Length)
                    Else
                        Texto = Texto.PadRight(Formato.Length)
                    End If
                End If
            End If

            'Forço a eliminação dos espaços brancos e retorno.
            If UsarTrimRetorno Then
                ' Trimming here also removes the padding added above, so UsarTrimRetorno cancels
                ' the width padding.
                Return Texto.Trim
            Else
                Return Texto
            End If

        Catch vEx As Exception
            'Se deve exibir erros, então exibe o erro.
            If ExibirErros Then Geral.ExibeErros(vEx, String.Empty)

            'Retorna o texto.
            Return Texto

        End Try

    End Function


    ''' <summary>
    ''' Formata um código de acordo com a formatação definida.
    ''' </summary>
    ''' <param name="Expression">Expressão a ser formatada.</param>
    ''' <param name="Style">String de formatação.</param>
    ''' <param name="Truncate">Se deve truncar, caso o tamanho da formatação seja menor que a expressão fornecida.</param>
    ''' <returns>Retorna o valor formatado, de acordo com a String de formatação.</returns>
    Public Shared Function Format(ByVal Expression As String, Optional ByVal Style As String = "", Optional ByVal Truncate As Boolean = False) As String
        Try

            'Se o formato for inválido, então retorna a String normal.
            If Style Is Nothing OrElse Style.Trim.Length = 0 Then Return Expression

            'Formato simplificado.
            Style = Style.Trim.ToLower

            'Texto de Data
            If Style.Contains("dd/MM/yyyy") OrElse Style.Contains(StringLookup.nw(-1217752321)) OrElse Style.Contains("dd/mm/aaaa") OrElse Style.Contains(StringLookup.nw(-1217729265)) Then
                ' A date pattern that also contains the text excluded here falls through to the
                ' next test. That test is a separate If so it can take such a pattern.
                If Not Style.Contains(StringLookup.nw(-1217729273)) Then
                    'Adequa a formatação.
                    Style = Style.Replace("m"c, "M"c)
                    Style = Style.Replace("D"c, "d"c)
                    Style = Style.Replace("Y"c, "y"c)

                    'Faz o tratamento
                    Return DataHora.CDateEx(Expression, , False).ToString(Style)
                End If
            End If

            If Style.Contains(StringLookup.nw(-1217729273)) OrElse Style.Contains(StringLookup.nw(-1217752321)) OrElse Style.Contains(StringLookup.nw(-1217729249)) Then

                'Adequa a formatação.
                Style = Style.Replace("M"c, "m"c)
                Style = Style.Replace("h"c, "H"c)
                Style = Style.Replace("S"c, "s"c)

                'Faz o tratamento
                Return CDate(Expression).ToString(Style)

            ElseIf Style.Contains(StringLookup.nw(-1217746906)) OrElse Style.Contains(StringLookup.nw(-1217746070)) Then
                'Retorna a String solicitada.
                Return Numeros.ValEx(Expression, Numeros.TiposNumerosValEx.ValExNumero).ToString(Style)

            ElseIf Style.Contains("@") Then

                ' The extra marker is removed before Style.Length is taken as the width, so it
                ' does not count.
                If Style.Contains(StringLookup.nw(-1217752879)) Then Style = Style.Replace(StringLookup.nw(-1217752879), String.Empty)

                'Determina o tamanho da String.
                Dim Comprimento As Integer = Expression.Length

                ' Pattern length sets the width: with "@@@@", "AB" becomes "AB" plus two spaces.
                ' Longer text is cut to 4 characters only when Truncate is True.
                If Comprimento > Style.Length Then
                    If Truncate Then Return Expression.Substring(0, Style.Length) Else Return Expression
                ElseIf Comprimento < Style.Length Then
                    Return Expression.PadRight(Style.Length)
                Else
                    Return Expression
                End If

            End If

            ' A pattern that matches none of the tests returns Expression unchanged.
            Return Expression

            'Erros de conversão são ignorados.
        Catch
            ' Any conversion error returns Expression unchanged, with no message.
            Return Expression

        End Try
    End Function

    ''' <summary>
    ''' Ajusta o texto de quebras de linha para que o mesmo acompanhe uma Margem Direita. A margem será puxada com espaços literais caso seu tamanho seja menor do que o especificado utilizando Comprimento.
    ''' </summary>
    ''' <param name="Texto">Texto a ajustar a margem à direita.</param>
    ''' <param name="MargemDireita">Texto de margem direita.</param>
    ''' <param name="Comprimento">Comprimento limite do texto. Se o Texto tiver mais do que o especificado, então a margem não buscará ajustar com avanço de espaços literais na String.</param>
    ''' <returns>Texto ajustado.</returns>
    Public Shared Function AjustaMargemDireita(ByVal Texto As String, ByVal MargemDireita As String, Optional ByVal Comprimento As Integer = 134) As String

        'Desfaço a última quebra de linha caso exista.
        If Texto.EndsWith(vbLf) Then Texto = Texto.LeftStr(Texto.Length - 1)

        'Pego as linhas originais.
        Dim SplitText As String() = Texto.SplitStr(vbLf, StringComparison.CurrentCultureIgnoreCase)
        Dim I As Integer

        'Varre para processar

        For I = 0 To SplitText.Count - 1
            ' For example, with Comprimento 10, margin "|" and line "abc", 4 < 10, so 6 spaces go
            ' in and the line becomes 10 characters ending in "|". A line of 9 or more characters
            ' gets the margin with no spaces, so it can reach or pass Comprimento. Texto must not
            ' be Nothing.
            Dim Linha As String = SplitText(I)

            'Se o tamanho da String + tamanho da margem for menor que o especificado em Comprimento, então pode preencher com espaços em branco.
            If (Linha & MargemDireita).Length < Comprimento Then

                'Adiciono a margem direita com os espaços.
                Linha &= New String(" ", Comprimento - (Linha & MargemDireita).Length) & MargemDireita
            Else

                'Adiciono sem espaços literais.
                Linha &= MargemDireita

            End If

            'Coloco de fato na linha original.
            SplitText(I) = Linha

        Next

        'Retorno a String original juntando as linhas novamente.
        Return SplitText.JoinStr(vbLf)

    End Function

    ''' <summary>
    ''' Converte um Número Inteiro para uma String de Romano. Os Números Romanos suportados são até 4999, ou seja, V vírgula S M, IV vírgula CM, XC vírgula XL. Caso o número seja menor ou igual a zero, então retorna zero. Caso seja negativo, uma pontuação negativa é adicionada no início da String.
    ''' </summary>
    ''' <param name="Numero">Inteiro do número.</param>
    ''' <returns>String do número romano correspondente.</returns>
    Public Shared Function NumeroInteiroEmRomano(ByVal Numero As Integer) As String
        ' Zero and every negative value return here, before the absolute value is taken.
        If Numero <= 0 Then Return StringLookup.nw(-1217746070)

        'Valor absoluto.
        Dim NumeroAbs As Integer = Math.Abs(Numero)

        'Variável de retorno.
        Dim Resp As String = String.Empty

        ' Conversão para Arábico I Ou X Ou C Ou M 
        Dim Contador As Integer = 1, Digito As Integer, Valor As Integer

        Do
            ' Pega o dígito usando o Aritmético de Módulo. 
            Valor = NumeroAbs Mod 10

            ' Retira o dígito do número a ser convertido. 
            NumeroAbs \= 10

            'Constrói uma String de trás pra frente. 
            ' Verifica qual o valor para Romanos. 
            ' Usa a seguinte base : I, V, X, L, C, D, M 
            Digito = Valor

            If Digito >= 0 AndAlso Digito <= 3 Then
                ' 0, 1, 2, 3 
                Resp = Resp.PadLeft(Valor + Len(Resp), Mid("IVXLCDM", Contador, 1))

            ElseIf Digito = 4 Then

                ' 4 = 5 - 1 
                Resp = Mid("IVXLCDM", Contador, 2) & Resp

            ElseIf Digito >= 5 AndAlso Digito <= 8 Then

                ' 5, 6, 7, 8 
                Resp = Mid("IVXLCDM", Contador + 1, 1) & Resp.PadLeft((Digito - 5) + Len(Resp), Mid("IVXLCDM", Contador, 1))

            ElseIf Digito = 9 Then

                ' 9 = 10 - 1 
                Resp = Mid("IVXLCDM", Contador, 1) & Mid("IVXLCDM", Contador + 2, 1) & Resp
            End If

            'Incrementa o Contador.
            Contador = Contador + 2

            'Até o laço terminar.
        Loop While Contador <= 5

        ' Se houver Sobra, então coloca pontos. 
        Resp = Resp.PadLeft(NumeroAbs + Len(Resp), "M")

        'Coloca o negativo.
        If Numero < 0 Then Resp = "-" & Resp

        'Retorna.
        Return Resp
    End Function

    ''' <summary>
    ''' Converte um Número Inteiro para uma String de Letras. Os Números em Letras suportados são iguais aos digitos da base alfabética, como a, b, c...aa, ab (numero 27) e afins.
    ''' </summary>
    ''' <param name="Numero">Inteiro do número.</param>
    ''' <param name="SubniveisEmMinusculas">Se os níveis e sub-níveis devem ser retornados em minúsculas.</param>
    ''' <returns>String das letras correspondentes.</returns>
    Public Shared Function NumeroInteiroEmLetras(ByVal Numero As Integer, Optional ByVal SubniveisEmMinusculas As Boolean = True) As String

        'Resultado da conversão.
        Dim Result As Integer = Numero
        Dim ColumnName As String = String.Empty
        Dim CurrentLetterNumber As Integer

        ' Letters are built from the right, as in spreadsheet column names: 1 is "A", 26 is "Z",
        ' 27 is "AA", 28 is "AB" and 52 is "AZ". Result - CurrentLetterNumber is always one more
        ' than a multiple of 26, so the division gives q + 1/26 and CInt rounds it down to q =
        ' (Result - 1) \ 26. For 28 that is (28 - 1) / 26 = 1.04, which becomes 1. Zero or a
        ' negative Numero skips the loop and returns an empty string.
        Do While Result > 0

            'Find out current alphabet character code (add 1 as it starts from 0)
            CurrentLetterNumber = (Result - 1) Mod 26

            'Turn it into an alphabet character
            ColumnName = Convert.ToChar(65 + CurrentLetterNumber).ToString() + ColumnName

            'Remove last character added
            Result = CInt((Result - CurrentLetterNumber) / 26)
        Loop

        'Sub-Níveis.
        If SubniveisEmMinusculas AndAlso ColumnName.Length > 1 Then
            ' Only results of two or more letters are lowered, so 1 stays "A" while 27 becomes
            ' "aa".
            ColumnName = ColumnName.ToLower
        End If

        'Retorna o número
        Return ColumnName

    End Function

    ''' <summary>
    ''' Completa um Link com Protocolo para que estejam aptos a serem convertidos em Arquivo para escrita.
    ''' </summary>
    ''' <param name="Link">Link a avaliar e receber a formatação completa.</param>
    ''' <returns>Retorna o link com o protocolo na frente, de acordo com o padrão de links.</returns>
    Public Shared Function CompletaLink(ByVal Link As String) As String

        'SPACE TRIM + Minúsculas.
        Link = Trim(Link).ToLower

        ' VB Trim returns an empty string for Nothing, so Nothing also returns here. The whole
        ' link is lowered, path and query included.
        If Link.Length <= 0 Then Return String.Empty

        'Se conter algum dos protocolos, então mantém, do contrário, então insere o protocolo padrão.
        Dim Prots As String() = {StringLookup.nw(-1217729243), "http://", "ftp://"}

        'Percorre cada protocolo.
        For Each Prot As String In Prots
            ' A link with a listed prefix is returned as is. Anything else gets the default
            ' prefix, even if it holds another scheme.
            If Link.StartsWith(Prot, StringComparison.InvariantCultureIgnoreCase) Then Return Link
        Next

        'Se não estiver aqui, então deve ser inserido o protocolo padrão.
        Return StringLookup.nw(-1217729191) & Link
    End Function


    ''' <summary>
    ''' Recebe um ARRAY de TEXTOS e enumera eles em um único texto, em que os textos são identificados por um separador. Textos que estão vazios ou são nulos não terão os separadores acionados.
    ''' </summary>
    ''' <param name="Textos">Array de texos.</param>
    ''' <param name="Separador">String que servirá de separador (inclusive entre os textos). Exemplo: a, b, c ou a e b e c.</param>
    Public Shared Function EnumerarTexto(ByVal Textos As String(), Optional ByVal Separador As String = ", ") As String
        Dim Texto As String = String.Empty

        ' Textos must not be Nothing.
        For Each Txt As String In Textos
            ' Nothing, empty and whitespace-only entries are skipped and add no separator: {"a",
            ' "", "b"} gives "a, b".
            If Not String.IsNullOrWhiteSpace(Txt) Then
                Texto &= If(Texto.Length > 0, Separador, String.Empty) & Txt
            End If
        Next

        ' Only the ends of the joined text are trimmed; entries keep their inner spaces.
        Return Texto.Trim
    End Function

    ''' <summary>
    ''' Formata um endereço eletrônico (email) para o formato reconhecido por qualquer serviço.
    ''' </summary>
    ''' <param name="Email">Endereço eletrônico a ser formatado.</param>
    ''' <param name="Nome">Nome a ser exibido como um título para o endereço eletrônico.</param>
    ''' <returns>String com o endereço formatado.</returns>
    Public Shared Function Formata_Email(ByVal Email As String, Optional ByVal Nome As String = "") As String
        ' With a non-blank Nome the result is "Nome <Email>" with both parts trimmed; otherwise
        ' only the trimmed Email. VB Trim accepts Nothing, so a Nothing Email gives an empty part.
        Return If(Not String.IsNullOrWhiteSpace(Nome), Trim(Nome) & " <" & Trim(Email) & ">", Trim(Email))
    End Function

    ''' <summary>
    ''' Padrao is 0, the default for both Formata_Data overloads, and is served by Case Else.
    ''' </summary>
    Public Enum FormatoDatas
        Padrao
        American
        Japones
        Brasil
        MonthYear
        DataLonga
        DD_Slash_MM_Slash_YYYY = Brasil
        ' Nomes usados por 002/005: dia-mês-ano em dígitos, sem barra (vão em nomes de arquivo).
        ddmmyyyy = 7
        BR_Numerico = ddmmyyyy
        Personalizado_06 = Japones
        ' Names 003 uses: year-month-day (as in the NF-e XML) and day/month/two-digit year.
        FormatoAmericano = Japones
        ISO8601 = Japones
        dd_mm_aa = 6
        ' Names 004 uses: day/month/year, the SQL (year-month-day) forms, the long date.
        DD_MM_YYYY = Brasil
        FormatoSQL = Japones
        FormatoDecimalSQL = Japones
        AAAA_MM_DD = Japones
        AnoMesDia = Japones
        Completa = DataLonga
        ' Names 004's finance screens use: day/month/year.
        DDMMAAAA = Brasil
        DD_MM_AAAA = Brasil
        DiaMesAno = Brasil
        ' Names 004's report engine uses: day/month/year, year first, the long date.
        Data = Brasil
        DataCurta = Brasil
        fmd_Padrao = Padrao
        Data_YYYYMMDD_Barra = Japones
        fdDataCompleta = DataLonga
        fmd_dd_de_MMMM_de_aaaa = DataLonga
        DataCompleta = DataLonga
        DataNormal = Brasil
        fdDDMMAAAA = Brasil
        DDMMAA = dd_mm_aa
        AAAAMMDD = Japones
        ' Date and time: no such form here; the default form, as DataHoraSemSeg.
        DataHora = Padrao
        EF = Padrao
        ' Names used by 006_My (RepVendas).
        DataHoraSemSeg = Padrao
        ' Names 004's record editors use.
        Extenso = DataLonga
        ' Format 004's record editors name that matches none above: a value of its own (Formata_Data gives it its default).
        Vetorial = 8
        ' Names 004's report and query screens use: month/year.
        dsdt = Brasil
        MesAno = MonthYear
        ' Names 004's record and consulta screens use: year-month-day and day/month/two-digit year (time not shown).
        AAMMDD = Japones
        DD_MM_AA_HH_MM = dd_mm_aa
        ' Name 004 uses (ReportForm's monthly report): month/year.
        fdMes = MonthYear
        ' Name 004's ReportForm3 uses in its period captions: the abbreviated date.
        DataAbreviada = dd_mm_aa
        ' Name 004's ReportGridForm2 uses: day/month/year, as Data.
        Datas = Brasil
    End Enum

    ''' <summary>Names 004's report and query screens use: the date of a field as text, plain or in a given format.</summary>
    Public Shared Function FormataData(ByVal Texto As Object) As String
        Return Formata_Data(CStr(Texto))
    End Function

    Public Shared Function DataPorExtenso(ByVal Texto As Object, Optional ByVal Tipo As FormatoDatas = FormatoDatas.DataLonga) As String
        Return Formata_Data(CStr(Texto), Tipo)
    End Function

End Class
