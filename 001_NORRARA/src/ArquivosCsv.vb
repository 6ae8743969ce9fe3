''' <summary>
''' Table held in memory: Colunas is the header, cells sit in a Hashtable keyed by row and column
''' index, and TotalLinhas bounds what GravarArquivo writes.
''' </summary>
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class ArquivosCsv
    '
    '   Esta classe permite manipular arquivos CSV (Comma-separated values), que são
    '   arquivos texto onde os dados estão separados por vírgula (CSV) ou pontos-vírgula ou
    '   outro separador. São usados para conversão de dados em aplicações.
    '
    '   Este arquivo conta com um cabeçalho e a partir da linha 2 (primeira linha de dados) até
    '   o fim contêm os dados a serem manipulados
    '
    '   É muito importante definir o separador das colunas, para isso use a propriedade SeparadorColunas,
    '   o padrão é ponto-vírgula (;) 
    '
    Public Property SeparadorColunas As Char = ";"c
    Public Property Colunas As List(Of String) = Nothing

    ''' <summary>
    ''' Sparse store keyed by KeyLinhaColuna; a cell never set reads as an empty string.
    ''' </summary>
    Private mDados As Hashtable = Nothing

    Public Sub New()
        Clear()
    End Sub

    Public Property TotalLinhas As Integer

    Public Sub Clear()
        Colunas = New List(Of String)
        mDados = New Hashtable()
        TotalLinhas = 0
    End Sub

    ''' <summary>
    ''' Grava este conteúdo para um arquivo
    ''' </summary>
    Public Function GravarArquivo(Arquivo As String, Optional ByRef ErrosRetorno As String = "", Optional Encoding As System.Text.Encoding = Nothing) As Boolean
        '
        '   Arquivo texto obedece RFC4180:
        '       https://www.ietf.org/rfc/rfc4180.txt
        '
        Dim mStr As New System.Text.StringBuilder
        Dim mCol As Integer
        Dim mLinha As Integer
        '
        '   Processa cabeçalho
        '
        For mCol = 0 To Colunas.Count - 1
            ' Values holding SeparadorColunas, quotes or line breaks are quoted as in RFC4180.
            mStr.Append(If(mCol = 0, String.Empty, SeparadorColunas) & CampoCsv(Colunas(mCol)))
        Next
        mStr.AppendLine()
        '
        '   Processa conteúdo
        '
        For mLinha = 0 To TotalLinhas - 1
            ' Only Colunas.Count cells per row are written; cells stored beyond the header are
            ' dropped.
            For mCol = 0 To Colunas.Count - 1
                mStr.Append(If(mCol = 0, String.Empty, SeparadorColunas) & CampoCsv(Value(mLinha, mCol)))
            Next
            mStr.AppendLine()
        Next
        '
        '   Grava arquivo e retorna com ou sem erros
        '
        Return Arquivos.GravarArquivoTexto(Arquivo, mStr.ToString(), False, False, Encoding, ErrosRetorno)
    End Function

    ''' <summary>
    ''' Lê o arquivo CSV com separador conforme SeparadorColunas
    ''' </summary>
    Public Function LerArquivo(Arquivo As String, Optional ByRef ErrosRetorno As String = "", Optional PodeDetectarEncoding As Boolean = False, Optional Encoding As System.Text.Encoding = Nothing) As Boolean
        Dim mStrLinha As String
        Dim mLinhas() As String
        Dim mColunas() As String
        Dim mCol As Integer
        Dim mLinha As Integer
        Dim mLinhaDado As Integer
        '
        '   Limpa
        '
        Clear()
        '
        '   Lê arquivo resolvendo encodings
        '
        mLinhas = NORRARA.Arquivos.LerArquivoTextoLinhas(Arquivo, False, Encoding, ErrosRetorno, PodeDetectarEncoding)
        ' A file with only a header and no data lines also returns False.
        If (mLinhas Is Nothing) OrElse (mLinhas.Length <= 1) Then
            Return False
        End If
        '
        '   Processa colunas
        '
        mColunas = mLinhas(0).Split(SeparadorColunas)
        For mCol = 0 To mColunas.Length - 1
            ' Names are stored trimmed and upper-cased; lookups by name ignore case anyway.
            Colunas.Add(mColunas(mCol).Trim().ToUpper())
        Next
        '
        '   Processa dados
        '
        mLinhaDado = 0
        For mLinha = 1 To mLinhas.Length - 1
            mStrLinha = mLinhas(mLinha).Trim()

            ' Removes the U+FEFF byte order mark wherever it appears in the line.
            If mStrLinha.Contains(ChrW(&HFEFF)) Then
                mStrLinha = Replace(mStrLinha, ChrW(&HFEFF), String.Empty)
            End If
            If mStrLinha.Contains(ChrW(65279)) Then
                mStrLinha = Replace(mStrLinha, ChrW(65279), String.Empty)
            End If

            If (mStrLinha.Length > 0) AndAlso (Not mStrLinha.StartsWith("#")) Then
                '
                '   Processa uma linha de dados
                '
                mColunas = mStrLinha.Split(SeparadorColunas)
                ' A row may have more or fewer cells than the header; missing cells read as empty.
                For mCol = 0 To mColunas.Length - 1
                    Value(mLinhaDado, mCol) = mColunas(mCol).Trim()
                Next
                mLinhaDado += 1
            End If
        Next
        TotalLinhas = mLinhaDado
        Return True
    End Function


    Private Function CampoCsv(Valor As String) As String
        If Valor Is Nothing Then
            Return String.Empty
        End If
        If Valor.IndexOfAny(New Char() {SeparadorColunas, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & Valor.Replace("""", """""") & """"
        End If
        Return Valor
    End Function

    Private Function KeyLinhaColuna(Linha As Integer, Coluna As Integer) As String
        ' Row 3, column 12 gives key "3-12"; the dash keeps row 31, column 2 ("31-2") apart from
        ' it.
        Return CStr(Linha) & "-" & CStr(Coluna)
    End Function

    Public Function PosColuna(Nome As String) As Integer
        For mCol As Integer = 0 To Colunas.Count - 1
            ' Empty header names never match, so a blank column can only be reached by index.
            If (Colunas(mCol).Length > 0) AndAlso (Colunas(mCol).Equals(Nome.Trim(), StringComparison.InvariantCultureIgnoreCase)) Then
                Return mCol
            End If
        Next
        ' Returns -1 when absent; the name-based Value throws ArgumentOutOfRangeException instead.
        Return -1
    End Function

    Public Function TemColuna(Nome As String) As Boolean
        Return (PosColuna(Nome) >= 0)
    End Function

    Public Function NomesColunas() As String()
        Return Colunas.ToArray()
    End Function

    Default Public Property Value(Linha As Integer, NomeColuna As String) As String
        Get
            Dim mIndice As Integer = PosColuna(NomeColuna)
            If mIndice < 0 Then
                Throw New ArgumentOutOfRangeException("Coluna Inexistente")
            End If
            Return Me.Value(Linha, mIndice)
        End Get
        Set(NovoValor As String)
            Dim mIndice As Integer = PosColuna(NomeColuna)
            If mIndice < 0 Then
                Throw New ArgumentOutOfRangeException("Coluna Inexistente")
            End If
            Me.Value(Linha, mIndice) = NovoValor
        End Set
    End Property

    Default Public Property Value(Linha As Integer, Coluna As Integer) As String
        Get
            Dim mStr As String

            mStr = CStr(Me.mDados(KeyLinhaColuna(Linha, Coluna)))
            Return If(mStr Is Nothing, String.Empty, mStr)
        End Get
        Set(NovoValor As String)
            ' Setting a cell never changes TotalLinhas.
            Me.mDados(KeyLinhaColuna(Linha, Coluna)) = NovoValor
        End Set
    End Property

    Public Function ValueInt(Linha As Integer, NomeColuna As String) As Integer
        Return Numeros.ValInt(Value(Linha, NomeColuna))
    End Function

    Public Function ValueDec(Linha As Integer, NomeColuna As String) As Double
        Return Numeros.ValEx(Value(Linha, NomeColuna), Numeros.TiposNumerosValEx.ValExNumero)
    End Function

    Public Function ValueData(Linha As Integer, NomeColuna As String, Optional PriorizaAmericanoJapones As Boolean = False) As Date
        Dim mStr As String
        Dim mErrorRetorno As String

        mStr = Value(Linha, NomeColuna)
        mErrorRetorno = String.Empty
        ' Conversion error text is discarded; the caller only gets what CDateEx returns.
        Return DataHora.CDateEx(mStr, mErrorRetorno, PriorizaAmericanoJapones)
    End Function

End Class
