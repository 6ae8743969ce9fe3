' Static helpers that convert between booleans, integers, TriState and S/N flags, parse date text,
' turn strings into bytes and back for Base64 and hex, convert millimetres, inches, pixels and em
' units, and join or split string arrays. The methods keep no shared state. The string Base64 pair
' and StringToHexa go through ConverteStringParaBytes and ConverteBytesParaString, which use
' ISO-8859-1 when no encoding is given. Most conversion methods catch their own exceptions, return
' an empty value and pass the exception back through the ByRef ErrosRetorno argument.
Imports System.Collections.Generic
Imports System.Text

''' <summary>
''' Classe para conversões de unidades e com dados
''' </summary>
<Security.SecuritySafeCritical()>
Public NotInheritable Class Conversoes

    Public Shared Function BooleanToInt(ByVal b As Boolean) As Integer
        If b Then
            Return 1
        Else
            Return 0
        End If
    End Function

    Public Shared Function IntToBoolean(ByVal i As Integer) As Boolean
        Return i <> 0
    End Function

    Public Shared Function StringParaTriState(ByVal s As String) As TriState
        ' An empty string means "no value" and maps to UseDefault; any other text is read by
        ' Numeros.ValInt, and a non-zero result maps to True.
        If s.Length = 0 Then Return TriState.UseDefault
        Return If(Numeros.ValInt(s) <> 0, TriState.True, TriState.False)
    End Function

    Public Shared Function TriStateParaString(ByVal t As TriState) As String
        Select Case t
            Case TriState.True
                Return "S"
            Case TriState.False
                Return "N"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Processa data no formato japonês yyyy-mm-dd e retorna um novo DateTime.
    ''' </summary>
    ''' <param name="sData_yyyymmdd">Formato da data: yyyy-mm-dd, yyyymmdd, yyyy/mm/dd</param>
    Public Shared Function ProcessaDataJapones(ByVal sData_yyyymmdd As String) As Date

        ' An empty or missing input returns the fixed 1753-01-01 value, which is also returned
        ' when parsing fails below.
        If sData_yyyymmdd Is Nothing OrElse sData_yyyymmdd.Equals(String.Empty) Then Return New Date(1753, 1, 1)
        sData_yyyymmdd = sData_yyyymmdd.Replace("/"c, "-"c)
        ' An eight-character value with no separator is split by position, so yyyymmdd becomes
        ' yyyy-mm-dd before splitting.
        If Not sData_yyyymmdd.Contains("-") AndAlso sData_yyyymmdd.Length = 8 Then sData_yyyymmdd = sData_yyyymmdd.Substring(0, 4) & "-" & sData_yyyymmdd.Substring(4, 2) & "-" & sData_yyyymmdd.Substring(sData_yyyymmdd.Length - 2, 2)
        Dim aData = sData_yyyymmdd.Split("-"c)
        ' Pads the array to three elements so indexes 0 to 2 are safe; the added parts are Nothing
        ' and usually make TryParse fail.
        If aData.Count < 3 Then ReDim Preserve aData(2)
        Dim novaData As Date
        ' Reassembles the parts as day/month/year and parses them with the current culture's
        ' settings.
        If Date.TryParse(aData(2) & "/" & aData(1) & "/" & aData(0), novaData) Then
            Return novaData
        End If
        Return New Date(1753, 1, 1)

    End Function

#Region " Algoritmo de Base64 e conversão de Bytes-String "

    ''' <summary>
    ''' SEMPRE ler o comentário em: Codificação BASE64 em Strings comuns e fórmula de conversão para VB
    ''' </summary>
    ''' <param name="ErrosRetorno">[Opcional] Caso falhe a conversão de objetos customizados<c>Nothing</c>,
    '''     capture o erro em uma instância de Exception para informá-lo aqui.</param>
    ''' <param name="Encoding">[Opcional] Codificação a ser utilizada na conversão de objetos customizados para Array de bytes. Se <c>Nothing</c> o padrão será utilizado.</param>
    Public Overloads Shared Function ConverteParaBase64(ByVal sTextoASCII As String, _
                                                        Optional ByRef ErrosRetorno As Exception = Nothing, _
                                                        Optional ByRef Encoding As Encoding = Nothing) As String
        Try
            ' Empty or missing text gives no bytes and so an empty Base64 string. Encoding is
            ' ByRef, so when it is Nothing the caller gets back the ISO-8859-1 instance chosen
            ' inside.
            Return Convert.ToBase64String(ConverteStringParaBytes(sTextoASCII, ErrosRetorno, Encoding))
        Catch ex As Exception
            ErrosRetorno = ex
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' SEMPRE ler o comentário em: Codificação BASE64 em Strings comuns e fórmula de conversão para VB
    ''' </summary>
    ''' <param name="sTextoBASE64">Texto codificado em BASE64.</param>
    ''' <param name="ErrosRetorno">[Opcional] Caso falhe a conversão de objetos customizados<c>Nothing</c>,
    '''     capture o erro em uma instância de Exception para informá-lo aqui.</param>
    Public Overloads Shared Function ConverteDeBase64(ByVal sTextoBASE64 As String, _
                                                      Optional ByRef ErrosRetorno As Exception = Nothing, _
                                                      Optional ByRef Encoding As Encoding = Nothing) As String
        Try
            ' Invalid Base64 makes FromBase64String throw; the exception goes to ErrosRetorno and
            ' the result is empty.
            Return ConverteBytesParaString(Convert.FromBase64String(sTextoBASE64), ErrosRetorno, Encoding)
        Catch ex As Exception
            ErrosRetorno = ex
            Return String.Empty
        End Try
    End Function

    Public Shared Function ConverteStringParaBytes(ByVal Texto As String, _
                                                   Optional ByRef ErrosRetorno As Exception = Nothing, _
                                                   Optional ByRef Encoding As Encoding = Nothing) As Byte()
        ' Null or empty text returns an empty array before any encoding is resolved, so Encoding
        ' stays as passed.
        If Texto Is Nothing OrElse Texto.Length < 1 Then Return New Byte() {}
        Try
            If Encoding Is Nothing Then Encoding = Encoding.GetEncoding("ISO-8859-1")
            Return Encoding.GetBytes(Texto)
        Catch ex As Exception
            ErrosRetorno = ex
            Return New Byte() {}
        End Try
    End Function

    Public Shared Function ConverteBytesParaString(ByVal ArrayBytes As Byte(), _
                                                   Optional ByRef ErrosRetorno As Exception = Nothing, _
                                                   Optional ByRef Encoding As Encoding = Nothing) As String
        Try
            If Encoding Is Nothing Then Encoding = Encoding.GetEncoding("ISO-8859-1")
            ' A null array throws here and is reported through ErrosRetorno with an empty result.
            Return Encoding.GetString(ArrayBytes, 0, ArrayBytes.Count)
        Catch ex As Exception
            ErrosRetorno = ex
            Return String.Empty
        End Try
    End Function

    Public Shared Function JuntarArrayStr(ByVal ParamArray arrays As String()()) As String()
        Dim lista As New List(Of String)
        For Each array As String() In arrays
            ' Arrays are appended in argument order and duplicates are kept.
            lista.AddRange(array)
        Next
        Return lista.ToArray
    End Function

    Public Shared Function ConverteMMEmPolegadas(ByVal ValorMM As Double) As Double
        ' Uses 25.4 mm per inch, rounded to three decimals; for example, 10 mm gives 0.394.
        Return Math.Round(ValorMM / 25.4, 3)
    End Function

    Public Shared Function ConvertePolegadasEmMM(ByVal ValorPolegadas As Double) As Double
        Return Math.Round(ValorPolegadas * 25.4, 3)
    End Function

    Public Shared Function ConvertePolegadasEmFracao(ByVal ValorPolegadas As Double) As String
        Dim intDivisor As Integer
        Dim dblResto As Double
        Dim intNumerador As Integer
        Dim parteInteira = Numeros.ParteInteira(ValorPolegadas)
        ' Expresses the fractional part in 128ths, so 0.375 becomes 48.
        dblResto = Numeros.ParteDecimalNumero(ValorPolegadas) * 128

        intNumerador = 128
        Do
            intDivisor = 1
            ' Tries the numbers from 9 down to 2 and picks the largest one that divides both
            ' terms. Because the denominator starts at 128 and is only divided by its own
            ' divisors, only 8, 4 and 2 can match.
            For i As Integer = 9 To 2 Step -1
                If intNumerador Mod i = 0 Then
                    If dblResto Mod i = 0 Then
                        intDivisor = i
                        Exit For
                    End If
                End If
            Next
            ' Stops when no common divisor remains or when the numerator reaches 1. Trace for
            ' 1.375: 48/128 is divided by 8 to give 6/16, then by 2 to give 3/8, so the result is
            ' "1 3/8". A whole number ends as "0/1".
            If intDivisor = 1 OrElse intDivisor = 0 OrElse dblResto = 1 Then Exit Do
            dblResto /= intDivisor
            intNumerador /= intDivisor
        Loop

        Return If(parteInteira > 0, parteInteira & " ", String.Empty) & dblResto & "/" & intNumerador

    End Function

    ''' <summary>
    ''' Retorna a quantidade em pixels, tendo como base 0,2mm por pixel
    ''' </summary>
    Public Shared Function ConverteMMEmPixels(ByVal ValorMM As Double) As Double
        ' Assumes 0.2 mm per pixel; for example, 10 mm gives 50 pixels.
        Return Math.Round(ValorMM / 0.2, 4)
    End Function

    ''' <summary>
    ''' Retorna a quantidade em milímetro, tendo como base 0,2mm por pixel
    ''' </summary>
    Public Shared Function ConvertePixelsEmMM(ByVal ValorPixels As Double) As Double
        Return Math.Round(ValorPixels * 0.2, 4)
    End Function

    Public Overloads Shared Function ConverteParaBase64(ByVal sTextoASCII As Byte(), _
                                                        Optional ByRef ErrosRetorno As Exception = Nothing) As String
        Try
            ' A null array throws ArgumentNullException, which is caught and gives an empty
            ' string.
            Return Convert.ToBase64String(sTextoASCII)
        Catch ex As Exception
            ErrosRetorno = ex
            Return String.Empty
        End Try
    End Function

    Public Shared Function StringToHexa(ByVal s As String, _
                                        Optional ByVal lower As Boolean = False) As String

        Dim result As String = String.Empty
        For Each c As Byte In Conversoes.ConverteStringParaBytes(s)
            ' Each ISO-8859-1 byte becomes two hex digits, so "A" gives "41"; empty text gives an
            ' empty string.
            result &= c.ToString("x2")
        Next
        Return If(lower, result.ToLower, result.ToUpper)

    End Function

    Public Shared Function ColecaoParaString(ByVal ListaColecao As List(Of String), _
                                             Optional ByVal Separador As String = ", ") As String
        ' Joins the items in list order; the default separator is a comma followed by a space.
        Return String.Join(Separador, ListaColecao)
    End Function

    Public Shared Function ConvertePxToEm(ByVal Pixel As Short) As Integer
        ' Uses 16 pixels per em. The outer Math.Round uses banker's rounding, so 24 px (1.5) gives
        ' 2 and 40 px (2.5) also gives 2.
        Return Math.Round(Math.Round(Pixel / 16, 2))
    End Function

    Public Shared Function ConverteEmToPx(ByVal Em As Integer) As Integer
        Return Em * 16
    End Function

    Public Shared Function QuebrarLista(ByVal Lista As String(), ByVal EmPartesDe As Integer) As List(Of String())
        Dim quebrado As New List(Of String())
        Dim parte As New List(Of String)
        For x As Integer = 0 To Lista.Count - 1
            ' Starts a new part every EmPartesDe items; the x > 0 check stops an empty first part.
            If x > 0 AndAlso x Mod EmPartesDe = 0 Then
                quebrado.Add(parte.ToArray)
                parte = New List(Of String)
            End If
            parte.Add(Lista(x))
        Next
        ' Keeps the last, shorter part; for example, five items in parts of 2 give parts of 2, 2
        ' and 1. An empty list gives an empty result.
        If parte.Count > 0 Then quebrado.Add(parte.ToArray)
        Return quebrado
    End Function

#End Region

End Class
