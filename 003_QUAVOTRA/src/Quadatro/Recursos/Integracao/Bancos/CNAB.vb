' Converts numbers and dates to and from the fixed-width text of CNAB bank files, using shared
' functions that keep no state. Decimal fields carry no separator, so extraction splits the last
' Decimais digits off as the fraction. Dates are written as day, month, year and are read back by
' choosing the year width from the text's length.
Namespace Quadatro.Recursos.Integracao.Bancos

    '*****************************************************************************************
    '           Rotina de implementação Criada em: 07/08/2017
    '               Última atualização em: 07/08/2017
    '           Observações: Revisar todos os códigos após a criação
    '*****************************************************************************************


    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class CNAB

        ' Separadores e formatos de data dos arquivos CNAB.
        Private Const D_S As String = "."
        Private Const B As String = "/"
        Private Const BCArquivoRemessa_Data As String = "ddMMyyyy"
        Private Const BCArquivoRemessa_Data_YY As String = "ddMMyy"

#Region " Métodos Públicos "

        Public Shared Function ExtrairDecimalArquivoCNAB(ByVal LinhaArquivo As String, ByVal Posicao As Integer, ByVal Comprimento As Integer, Optional ByVal Decimais As Integer = 2) As Double
            Dim sRet As String = ""
            Dim sDec As String = ""
            Dim sInt As String = ""
            Dim nPos As Integer = 0

            ' Posicao is 1-based. Example: a 7-character field "0001234" with Decimais 2 splits
            ' into "00012" and "34", which reach ValEx as "00012.34". A line that is too short, or
            ' a Comprimento below Decimais, makes Substring throw, and nothing here catches it.
            Posicao = Posicao - 1
            sRet = LinhaArquivo.Substring(Posicao, Comprimento)
            sInt = sRet.Substring(0, sRet.Length - Decimais)
            sDec = sRet.Substring(sRet.Length - Decimais, Decimais)
            Return NORRARA.Numeros.ValEx(sInt & D_S & sDec)
        End Function

        Public Shared Function FormataDecimalArquivoCNAB(ByVal Numero As Double, ByVal Tamanho As Integer, ByVal Decimais As Integer, Optional ByVal IncluirDecimaisNoComprimento As Boolean = True) As String
            If IncluirDecimaisNoComprimento Then
                ' By default Tamanho counts only the integer digits: Tamanho 13 with Decimais 2
                ' gives a 15-character field.
                Tamanho = Tamanho + Decimais
            End If
            Return NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(NORRARA.Formatacao.ImpEsp(Math.Round(Numero, Decimais).ToString, Tamanho, NORRARA.Formatacao.IEsp.Esquerda, Decimais), False), Tamanho, False, True, False)
        End Function

        Public Shared Function FormataDataArquivoCNAB_YY(ByVal Data As Date) As String
            Return Data.ToString(BCArquivoRemessa_Data_YY)
        End Function

        Public Shared Function FormataDataArquivoCNAB(ByVal Data As Date) As String
            Return Data.ToString(BCArquivoRemessa_Data)
        End Function

        Public Shared Function ExtrairDataArquivoCNAB(ByVal Data As String) As Date
            Dim sDia, sMes, sAno As String
            Dim nAt As Integer

            Try
                sDia = NORRARA.Texto.GetLeftText(Data, 2)
                sMes = Data.Substring(2, 2)
                nAt = 2
                ' Only an 8-character text has a four-digit year. Any other length takes its last
                ' two characters as the year.
                If Data.Length = 8 Then
                    nAt = 4
                End If
                sAno = NORRARA.Texto.GetRightText(Data, nAt)
                ' TryParse writes straight into the function's return value, so the empty Then
                ' branch keeps the parsed date. A failed parse returns the fallback below, as does
                ' any exception above, such as one from a null or too-short text.
                If Date.TryParse(sDia & B & sMes & B & sAno, ExtrairDataArquivoCNAB) Then
                Else
                    ExtrairDataArquivoCNAB = CDate("01/01/1900")
                End If
            Catch
                ExtrairDataArquivoCNAB = CDate("01/01/1900")
            End Try
        End Function

#End Region

    End Class

End Namespace
