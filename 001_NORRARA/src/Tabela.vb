''' <summary>
''' Representação de estrutura de Tabela e seus métodos de manuseio (Struct disfarçada!)
''' </summary>
<Security.SecuritySafeCritical()>
Public NotInheritable Class Tabela

   ''' <summary>
   ''' All content lives in this INI store: column titles under section "ColN" key "Titulo",
   ''' cells under section "LinN" key "ColN", and the counts under section "Tabela".
   ''' </summary>
   Private _zvTabela As ArquivosIni = Nothing

   ''' <summary>
   ''' The counts are kept here and are only copied into the "Tabela" section when the table is
   ''' written out.
   ''' </summary>
   Private _zvLinhas As Integer = 0
   Private _zvColunas As Integer = 0

   Public Sub New()
      _zvTabela = New ArquivosIni
   End Sub

   ''' <summary>
   ''' Total de linhas da Tabela
   ''' </summary>
   Public ReadOnly Property TotalLinhas As Integer
      Get
         Return _zvLinhas
      End Get
   End Property

   ''' <summary>
   ''' Total de Colunas da Tabela
   ''' </summary>
   Public ReadOnly Property TotalColunas As Integer
      Get
         Return _zvColunas
      End Get
   End Property

   ''' <summary>
   ''' Seta ou Recupera o Nome da coluna solicitada em Col
   ''' </summary>
   ''' <param name="Col">Válido de 0 a (TotalColunas - 1)</param>
   ''' <returns>String</returns>
   Default Public Property NomeColuna(ByVal Col As Integer) As String
      Get
         Return _zvTabela.Item("Col" & Col.ToString, "Titulo").Trim
      End Get
      Set(ByVal value As String)
         ' Naming a column grows the count to Col + 1 and never shrinks it, so naming column 4
         ' of an empty table gives 5 columns.
         _zvColunas = Math.Max(_zvColunas, Col + 1)
         _zvTabela.Item("Col" & Col.ToString, "Titulo") = value
      End Set
   End Property

   ''' <summary>
   ''' Seta ou Recupera o Conteúdo da Tabela solicitada em Linha ou Col
   ''' </summary>
   ''' <param name="Linha">Válido de 0 a (TotalLinhas - 1)</param>
   ''' <param name="Col">Válido de 0 a (TotalColunas - 1)</param>
   ''' <returns>String</returns>
   Public Property Dados(ByVal Linha As Integer, ByVal Col As Integer) As String
      Get
         Return _zvTabela.Item("Lin" & Linha.ToString, "Col" & Col.ToString).Trim
      End Get
      Set(ByVal value As String)
         ' Writing a cell grows both counts. Setting row 2, column 3 of an empty table gives 3
         ' rows and 4 columns, and the skipped cells are never stored.
         _zvLinhas = Math.Max(_zvLinhas, Linha + 1)
         _zvColunas = Math.Max(_zvColunas, Col + 1)
         _zvTabela.Item("Lin" & Linha.ToString, "Col" & Col.ToString) = Trim(value)
      End Set
   End Property

   ''' <summary>
   ''' Carrega o Conteúdo de Tabela em conteudoIniTabela (Formato Tabela.ToString)
   ''' </summary>
   ''' <param name="conteudoIniTabela">Conteúdo (Formato do ToString) de Tabela a ser populado</param>
   ''' <param name="ErrosRetorno">Referência opcional de Texto Retorno apontando para String contendo erros encontrados</param>
   ''' <returns>Se conseguiu preencher todos os dados de Tabela sem encontrar erros</returns>
   Public Function CarregarTabela(ByRef conteudoIniTabela As String, Optional ByRef ErrosRetorno As String = "") As Boolean

      ' Lines are split only on CRLF. When loading fails, the previous counts are kept.
      If _zvTabela.CarregarIni(Split(conteudoIniTabela, vbCrLf), ErrosRetorno, True) = True Then
         ' The counts come from the stored header, not from the cells present, and negative
         ' values become 0.
         _zvLinhas = Math.Max(0, Numeros.ValInt(_zvTabela.Item("Tabela", "totallinhas")))
         _zvColunas = Math.Max(0, Numeros.ValInt(_zvTabela.Item("Tabela", "totalcolunas")))

         Return True
      Else
         Return False
      End If

   End Function

   ''' <summary>
   ''' Devolve um String contendo o conteúdo de tabela no formato de Arquivo .Ini
   ''' </summary>
   Public Overrides Function ToString() As String

      ' A table with no rows and no columns yields an empty string rather than an INI holding
      ' only a header.
      If _zvColunas <= 0 AndAlso _zvLinhas <= 0 Then Return String.Empty

      ' The counts must be in the INI before it is serialized, or a later CarregarTabela reads
      ' stale counts.
      Me._zvEncodeParaIni()
      Return _zvTabela.ToString

   End Function

   ''' <summary>
   ''' Devolve um String contendo a tabela no formato de Arquivo .Ini
   ''' </summary>
   ''' <param name="WriteTo">StreamWriter para principal StringBuilder do classe IniFile que está chamando</param>
   Public Sub WriteToString(ByRef WriteTo As System.IO.StreamWriter)

      If _zvColunas > 0 OrElse _zvLinhas > 0 Then
         Me._zvEncodeParaIni()
         _zvTabela.WriteToString(WriteTo)
      End If

   End Sub

   ''' <summary>
   ''' Atualiza as informações internas para String
   ''' </summary>
   Private Sub _zvEncodeParaIni()

      If Me._zvLinhas <> Numeros.ValInt(_zvTabela.Item("Tabela", "totallinhas")) Then
         _zvTabela.Item("Tabela", "totallinhas") = Me._zvLinhas.ToString
      End If

      If Me._zvColunas <> Numeros.ValInt(_zvTabela.Item("Tabela", "totalcolunas")) Then
         _zvTabela.Item("Tabela", "totalcolunas") = Me._zvColunas.ToString
      End If

   End Sub

   ''' <summary>
   ''' Devolve um array de Int contendo a maior largura de cada coluna de Tabela
   ''' </summary>
   Public Function MaiorLarguraColunas() As Integer()

      Dim qCol As Integer
      Dim qLin As Integer

      ' A table with named columns but no rows also returns an empty array.
      If Me._zvLinhas <= 0 OrElse Me._zvColunas <= 0 Then Return New Integer() {}
      Dim ret As New List(Of Integer)
      Dim zvTemp As Integer

      For qCol = 0 To Me._zvColunas - 1
         ' A width is at least 1, even for a blank title. A title "Id" with cells "7" and "123"
         ' gives 3.
         zvTemp = Math.Max(Me.NomeColuna(qCol).Length, 1)
         For qLin = 0 To Me._zvLinhas - 1
            zvTemp = Math.Max(zvTemp, Me.Dados(qLin, qCol).Length)
         Next
         ret.Add(zvTemp)
      Next

      Return ret.ToArray

   End Function

   ''' <summary>
   ''' Devolve se tabela atual é igual (linhas, colunas e cada coluna tem mesmo nome e dados) ao outroTabela
   ''' </summary>
   ''' <param name="outraTabela">Tabela para ser comparada</param>
   Public Function ComparaTabelasIguais(ByRef outraTabela As Tabela) As Boolean

      If outraTabela Is Nothing Then Return False
      If Me.Equals(outraTabela) Then Return True
      If Me.TotalLinhas <> outraTabela.TotalLinhas OrElse Me.TotalColunas <> outraTabela.TotalColunas Then Return False

      Dim qLin, qCol As Integer

      For qCol = 0 To Me.TotalColunas - 1
         If Me.NomeColuna(qCol) <> outraTabela.NomeColuna(qCol) Then Return False
      Next

      For qLin = 0 To Me.TotalLinhas - 1
         For qCol = 0 To Me.TotalColunas - 1

            ' Both getters trim, so cells that differ only in surrounding spaces compare equal.
            If Me.Dados(qLin, qCol) <> outraTabela.Dados(qLin, qCol) Then Return False

         Next
      Next

      Return True

   End Function

End Class
