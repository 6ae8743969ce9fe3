' Breaks SQL text apart by scanning for whole-word keywords rather than by parsing it. DesmontaSql
' splits a script at GO keywords and calls ProcessaSql on each piece. ProcessaSql fills an
' InstrucaoSql with the command type, the table names, the DISTINCT and TOP settings and the text
' of each clause. DescreveWhere splits a WHERE clause at AND and sends each simple condition
' through ProcessaParametroWhere, which can pass the parts to a caller-supplied handler in a
' ProcessaParametroWhereArgs and turns them into readable lines. DesmontaSqlLote splits a batch at
' StringTable.PV, and ModoSql classifies the resulting pieces. Every method is Shared and keeps no
' state between calls.
Imports System.Text.RegularExpressions

Namespace Dados
    ''' <summary>
    ''' Classe de métodos para análise de instruções SQL
    ''' </summary>
    <Security.SecuritySafeCritical()> Public NotInheritable Class SqlAnalisa
        Public Const funCSTREX As String = "cstrex"
        Public Const funCSTRMEMO As String = "cstrmemo"
        Public Const funNOTNULL As String = "asnotnull"

        ''' <summary>
        ''' Descreve a instrução Sql legível
        ''' </summary>
        ''' <param name="Where">Cláusula WHERE a ser descrita</param>
        ''' <param name="IncluirNomeTabela">= True: Inclui o nome da tabela na formação do resultado</param>
        ''' <param name="funcaoPreencher">Se não nulo, a função deve converter o formato do parâmetro de entrada para formatação desejada</param>
        Public Shared Function DescreveWhere(Where As String, Optional IncluirNomeTabela As Boolean = True, Optional ByRef funcaoPreencher As EventHandler(Of ProcessaParametroWhereArgs) = Nothing) As String
            ' Trimming first lets the empty check and the WHERE prefix test see the real start of
            ' the clause; a blank clause returns an empty string before any search runs.
            Where = Where.Trim()
            If Where.Length = 0 Then Return String.Empty

            If Where.StartsWith(StringTable.WHERE, StringComparison.CurrentCultureIgnoreCase) Then
                ' Skips five characters, the length this code takes for the leading WHERE keyword,
                ' so only the conditions remain.
                Where = Where.Substring(5).Trim
            End If

            Dim Tabela, Item As String
            Dim Logico As Boolean
            Dim Pos As Integer
            Dim posStart As List(Of Integer)
            Dim Tam As List(Of String)
            Dim Regs As List(Of Match) = Nothing
            ' posStart gets the start of each AND separator and Regs the matching Match, index for
            ' index. The two lists must stay aligned because the loop reads Regs(n) to jump over
            ' separator n.
            posStart = Texto.LocalizaPalavraInteiraTodas(Where, StringTable.AND, False, 0, True, True, True, True, Regs, False)
            If posStart.Count <= 0 Then
                ' With no AND the clause is a single condition. A zero position paired with a
                ' Nothing match keeps the lists aligned and yields an empty first segment, which
                ' the loop skips.
                posStart.Add(0)
                Regs.Add(Nothing)
            End If
            Tam = New List(Of String)
            Dim Ini As Integer = 0
            If posStart.Last < Where.Length - 1 Then
                ' Adds the end of the string as a final cut point so the text after the last AND
                ' becomes its own segment; its Nothing match means nothing is skipped there.
                posStart.Add(Where.Length)
                Regs.Add(Nothing)
            End If
            ' Set when any segment is dropped as too complex; it makes one BETWEEN line appear at
            ' the end of the result.
            Dim GroupBetween As Boolean = False
            For n As Integer = 0 To posStart.Count - 1
                Pos = posStart(n)
                ' Segment n runs from the end of the previous separator to the start of separator
                ' n. Example: for "a.x=1 AND b.y=2" the first segment is "a.x=1", and Ini then
                ' moves past the whole matched AND text to where "b.y=2" begins.
                Tabela = Where.Substring(Ini, Pos - Ini).Trim()
                Ini = Pos + If(Regs(n) Is Nothing, 0, Regs(n).Length)

                If Tabela.Length > 0 Then
                    ' A segment is treated as logical rather than a plain comparison when it
                    ' starts with NOT, contains an AS word, or opens with a parenthesis and holds
                    ' a second one or a JOIN, SELECT, WHERE or FROM style keyword.
                    Logico = False
                    Item = Texto.LocalizaPrimeiraPalavraInteira(Tabela, 0, StringTable.NOT)
                    If Item.Length > 0 AndAlso Tabela.StartsWith(Item, StringComparison.CurrentCultureIgnoreCase) Then
                        Logico = True
                    ElseIf Texto.LocalizaPalavraInteira(Tabela, StringTable.AS, 0, True, False, True, False) >= 0 Then
                        Logico = True
                    ElseIf Tabela.StartsWith(StringTable.PARENT_ABRE) Then
                        Logico = Tabela.IndexOf(StringTable.PARENT_ABRE, 1) >= 0
                        If Not Logico Then
                            Dim lst() As String = {StringTable.INNER, StringTable.LEFT, StringTable.SELECT, StringTable.FULL, StringTable.WHERE, StringTable.FROM}
                            For Each Palavra In lst
                                If Texto.LocalizaPalavraInteira(Tabela, Palavra, 0, True, False, True, False) >= 0 Then
                                    Logico = True
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                    If Logico Then
                        ' Logical segments are left out of the output instead of being rewritten.
                        Tabela = String.Empty
                        GroupBetween = True
                    Else
                        Dim Prev As String = String.Empty
                        ' The separator text that came before this segment is passed as the
                        ' operator; the first segment gets an empty string.
                        If n > 0 AndAlso Regs(n - 1) IsNot Nothing Then Prev = Regs(n - 1).Value
                        ' Tabela is ByRef and comes back rewritten into its readable form, or
                        ' empty when it should be skipped.
                        ProcessaParametroWhere(Prev, Tabela, IncluirNomeTabela, funcaoPreencher)
                    End If
                End If
                If Tabela.Length > 0 Then Tam.Add(Tabela)
            Next
            If GroupBetween Then
                Tam.Add(StringTable.BETWEEN)
            End If
            Dim Results As New Text.StringBuilder
            For Each Itm In Tam
                Results.Append(Itm & StringTable.CRLF)
            Next
            ' Each kept line ends with StringTable.CRLF. The final Trim removes the trailing
            ' break, and the whole description, values included, is lowercased.
            Return Results.ToString.Trim.ToLower
        End Function
        ''' <summary>
        ''' Processa parâmetro para alimentar a instrução Where
        ''' </summary>
        ''' <param name="Operador">AND, OR etc</param>
        ''' <param name="Tabela">Tabela.campo e seu valor no formato: Tabela.CAMPO=VALOR</param>
        ''' <param name="IncluirNomeTabela">= True: Inclui o nome da tabela também</param>  
        ''' <param name="funcaoPreencher">Se não nulo, a função deve converter o formato do parâmetro de entrada para formatação desejada</param>
        Private Shared Sub ProcessaParametroWhere(Operador As String, ByRef Tabela As String, IncluirNomeTabela As Boolean, ByRef funcaoPreencher As EventHandler(Of ProcessaParametroWhereArgs))
            Dim NomeTabela, Campo, Operacao, Valor As String, Ponto As Boolean
            Tabela = Tabela.Trim()
            If Tabela.Length = 0 Then Return
            Dim Ary() As Char, Ch As Char
            ' A condition containing an AS word is emptied so DescreveWhere leaves it out.
            If Texto.LocalizaPalavraInteira(Tabela, StringTable.AS, 0, True, False, True, False) >= 0 Then
                Tabela = String.Empty
                Return
            End If

            ' Only one parenthesis is removed from each end, so "(a.x=1)" becomes "a.x=1" while
            ' deeper nesting is kept.
            If Tabela.StartsWith(StringTable.PARENT_ABRE) Then
                Tabela = Tabela.Remove(0, 1)
            End If
            If Tabela.EndsWith(StringTable.PARENT_FECHA) Then
                Tabela = Tabela.Remove(Tabela.Length - 1, 1)
            End If
            Tabela = Tabela.Trim()
            If Tabela.Length = 0 Then Return

            Dim TemLike, EmOperador, EmValor As Boolean
            TemLike = Texto.LocalizaPalavraInteira(Tabela, StringTable.LIKE, 0, True, False, True, False) >= 0
            ' Whole-word LIKE occurrences are replaced with StringTable.Str2SQL(StringTable.LIKE),
            ' and '*' is then accepted as a name character in the loop below.
            If TemLike Then Tabela = Texto.TrocaPalavraInteiraTodas(Tabela, StringTable.LIKE, StringTable.Str2SQL(StringTable.LIKE), 0, True, True)

            NomeTabela = String.Empty : Campo = String.Empty : Operacao = String.Empty : Valor = String.Empty
            ' The loop works as a character state machine. Before the operator, name characters go
            ' to NomeTabela until the first '.' and to Campo after it. The first operator
            ' character switches to EmOperador, a following '>', '<' or '=' completes a
            ' two-character operator, and everything after goes to Valor unchanged. Characters
            ' that match no branch are dropped.
            Ary = Tabela.ToCharArray : Ponto = False : EmOperador = False : EmValor = False
            For Each Ch In Ary
                If Not EmOperador AndAlso Not EmValor Then
                    If Char.IsLetterOrDigit(Ch) OrElse Ch.Equals("_"c) OrElse (TemLike AndAlso Ch.Equals("*"c)) Then
                        ' Contains checks the whole text, so "campo=1" fills Campo directly while
                        ' "cli.campo=1" puts "cli" in NomeTabela first.
                        If Ponto OrElse Not Tabela.Contains(StringTable.PONTO) Then
                            Campo &= Ch
                        Else
                            NomeTabela &= Ch
                        End If
                        Continue For
                    End If
                End If
                ' Only the first dot separates table from field. Once Ponto is set, later dots in
                ' the value fall through to the EmValor branch and are kept.
                If Not Ponto AndAlso Ch.Equals("."c) Then
                    Ponto = True
                ElseIf EmValor Then
                    Valor &= Ch
                ElseIf EmOperador AndAlso {">"c, "<"c, "="c}.Contains(Ch) Then
                    Operacao &= Ch : EmValor = True : EmOperador = False
                ElseIf Not EmOperador AndAlso {StringTable.GT, StringTable.LT, StringTable.NE}.Contains(CStr(Ch)) Then
                    EmOperador = True : Operacao &= Ch
                ElseIf EmOperador Then
                    ' Handles a single-character operator: this character already belongs to the
                    ' value, so it is kept and value mode starts.
                    Valor &= Ch : EmValor = True : EmOperador = False
                End If
            Next

            ' Operador holds the separator text from DescreveWhere. An INNER or empty one becomes
            ' StringTable.CRLF_2, FULL becomes a tab followed by AND, and any other value is kept
            ' as given.
            Select Case Operador.Trim.ToLower
                Case StringTable.INNER, String.Empty
                    Operador = StringTable.CRLF_2
                Case StringTable.FULL
                    Operador = vbTab & StringTable.AND
            End Select

            ' The handler is called with a Nothing sender and may replace Tabela, Campo and Valor
            ' and set Tipo; whatever it leaves replaces the parsed parts.
            If funcaoPreencher IsNot Nothing Then
                Dim Ags = New ProcessaParametroWhereArgs(NomeTabela, Campo, Valor, TiposDadosDB.dbUndefined)
                funcaoPreencher.Invoke(Nothing, Ags)
                NomeTabela = Ags.Tabela
                Campo = Ags.Campo
                Valor = Ags.Valor
                ' After the handler runs, one quote character of either kind is stripped from each
                ' end of the value.
                If (Valor.Length > 0 AndAlso Valor.StartsWith(StringTable.ASPAS)) OrElse Valor.StartsWith(StringTable.ASPAS_2) Then Valor = Valor.Remove(0, 1)
                If (Valor.Length > 0 AndAlso Valor.EndsWith(StringTable.ASPAS)) OrElse Valor.EndsWith(StringTable.ASPAS_2) Then Valor = Valor.Remove(Valor.Length - 1, 1)
                ' Only a Tipo of dbDate causes extra formatting, through Formatacao.Formata_Data
                ' with the Padrao format.
                Select Case Ags.Tipo
                    Case TiposDadosDB.dbDate
                        Valor = Formatacao.Formata_Data(Valor, Formatacao.FormatoDatas.Padrao, True)
                End Select
            End If

            ' The table name and its dot are added only when a name was parsed and
            ' IncluirNomeTabela is True; Trim removes any leading whitespace the operator adds.
            Tabela = ((If(NomeTabela.Length = 0 OrElse Not IncluirNomeTabela, String.Empty, NomeTabela & StringTable.PONTO)) & Operador & Campo & Operacao & Valor).Trim
        End Sub
        ''' <summary>
        ''' Extrai os campos a partir da instrução SELECT
        ''' </summary>
        ''' <param name="Campos">instrução Select</param>
        Public Shared Function ExtrairCampos(Campos As String) As List(Of String)
            Campos = Campos.Trim
            ' Blank input gives an empty list, not a list holding one empty item.
            If Campos.Length = 0 Then Return New List(Of String)

            Dim Pos As List(Of Integer)
            Dim Regs As List(Of Match) = Nothing
            ' The position of each comma becomes a cut point between fields.
            Pos = Texto.LocalizaPalavraInteiraTodas(Campos, StringTable.VIRGULA, False, 0, True, True, False, False, Regs, False)
            ' With no comma the whole text is one field.
            If Pos.Count <= 0 Then Pos.Add(Campos.Length) 'O campo todo, é o ultimo

            Dim Lista As New List(Of String), Ini As Integer = 0
            ' The end of the string closes the last field unless the last comma is the final
            ' character, so a trailing comma adds no empty field.
            If Pos.Last < Campos.Length - 1 Then Pos.Add(Campos.Length)
            For Each posEnd In Pos
                Dim Item As String = Campos.Substring(Ini, posEnd - Ini).Trim()
                ' Skips the one-character comma. Example: "a, b" gives cuts at 1 and 4, which
                ' yield "a" and "b".
                Ini = posEnd + 1
                Lista.Add(Item)
            Next
            Return Lista
        End Function
        ''' <summary>
        ''' Builds the description of one statement from its text alone; DesmontaSql replaces each
        ''' list element with the result.
        ''' </summary>
        Private Shared Function ProcessaSql(Sql As String) As InstrucaoSql
            Dim Descricao As InstrucaoSql
            Descricao.ZerarCampos()
            Descricao.Sql = Sql.Trim()
            ' The command type is checked in this order: SELECT only at the start, INSERT INTO
            ' anywhere, UPDATE only at the start, DELETE FROM anywhere. A statement matching none
            ' returns at once as Outros.
            If Sql.StartsWith(StringTable.SELECT, StringComparison.CurrentCultureIgnoreCase) Then
                Descricao.Tipo = TiposComandosSql.Select
                Descricao.Instrucao = StringTable.SELECT
            ElseIf Texto.LocalizaPalavraInteira(Sql, StringTable.INSERT_INTO, 0, True, False, True, False) >= 0 Then
                Descricao.Tipo = TiposComandosSql.Insert
                Descricao.Instrucao = StringTable.INSERT
            ElseIf Sql.StartsWith(StringTable.UPDATE, StringComparison.CurrentCultureIgnoreCase) Then
                Descricao.Tipo = TiposComandosSql.Update
                Descricao.Instrucao = StringTable.UPDATE
            ElseIf Texto.LocalizaPalavraInteira(Sql, StringTable.DELETE_FROM, 0, True, False, True, False) >= 0 Then
                Descricao.Tipo = TiposComandosSql.Delete
                Descricao.Instrucao = StringTable.DELETE
            Else
                Descricao.Tipo = TiposComandosSql.Outros
                Descricao.Instrucao = String.Empty
                Return Descricao
            End If
            Dim DistinctPos As Integer = Texto.LocalizaPalavraInteira(Sql, StringTable.DISTINCT, 0, True, True, True, False)
            ' DISTINCT counts only when it is found after position 0.
            Descricao.Distinct = (DistinctPos > 0)
            ' Marks where the field list starts, just past DISTINCT when it is present. If the
            ' search gives -1 because there is no DISTINCT, this becomes 7, which is just past
            ' "SELECT " in "SELECT a FROM t".
            Dim posAfterSql As Integer = DistinctPos + 8
            Dim TopPos As Integer = Texto.LocalizaPalavraInteira(Sql, StringTable.TOP, 0, True, True, True, False)
            If TopPos > 0 Then
                Dim TopPosFim As Integer
                ' Example "SELECT TOP 10 a FROM t": TopPos is 7 and the scan starts at 10, gathers
                ' "10", skips spaces and stops on "a" at 14, so TopLimit is 10 and the field list
                ' starts at 14.
                TopPosFim = TopPos + 3 : Dim Digitos As String = String.Empty
                While True
                    Dim Ch As Char = Sql.Substring(TopPosFim, 1).ToCharArray()(0)
                    If Char.IsNumber(Ch) Then
                        Digitos &= Ch
                    ElseIf Not Ch.Equals(" "c) Then
                        Exit While
                    End If
                    TopPosFim += 1
                End While
                Descricao.TopLimit = Numeros.ValInt(Digitos)
                posAfterSql = Math.Max(posAfterSql, TopPosFim)
            End If
            Select Case Descricao.Tipo
                Case TiposComandosSql.Select
                    Dim posWhere, posGroup, posFrom, posOrder, Pos, PosAnterior As Integer
                    Dim Tabela As String
                    posFrom = Texto.LocalizaPalavraInteira(Sql, StringTable.FROM, 0, True, True, True, False)
                    posWhere = Texto.LocalizaPalavraInteira(Sql, StringTable.WHERE, 0, True, True, True, False)
                    posGroup = Texto.LocalizaPalavraInteira(Sql, StringTable.GROUP_BY, 0, True, True, True, False)
                    posOrder = Texto.LocalizaPalavraInteira(Sql, StringTable.ORDER_BY, 0, True, True, True, False)
                    If posFrom >= 0 Then
                        ' FROM text ends at the first later clause found. The Where filter drops
                        ' negative not-found positions, and Sql.Length is the fallback, so a query
                        ' with no later clause takes FROM to the end; clauses are expected in the
                        ' order WHERE, GROUP BY, ORDER BY.
                        Descricao.From = Sql.Substring(posFrom, {posWhere, posGroup, posOrder, Sql.Length}.Select(Function(n) n).Where(Function(n) n >= 0).Min - posFrom).Trim()
                        PosAnterior = posFrom
                        If posWhere >= 0 Then
                            Descricao.Where = Sql.Substring(posWhere, {posGroup, posOrder, Sql.Length}.Select(Function(n) n).Where(Function(n) n >= 0).Min - posWhere).Trim()
                        Else
                            Descricao.Where = String.Empty
                        End If
                        If posGroup >= 0 Then
                            Descricao.Group = Sql.Substring(posGroup, {posOrder, Sql.Length}.Select(Function(n) n).Where(Function(n) n >= 0).Min - posGroup).Trim()
                        Else
                            Descricao.Group = String.Empty
                        End If
                        If posOrder >= 0 Then
                            Descricao.Order = Sql.Substring(posOrder, Sql.Length - posOrder).Trim()
                        Else
                            Descricao.Order = String.Empty
                        End If
                        ' The field list is the text between its computed start and the FROM
                        ' keyword.
                        Descricao.Campos = Sql.Substring(posAfterSql, PosAnterior - posAfterSql).Trim()

                        'Pega a(s) tabela(s) na cláusula FROM
                        Dim TabelaTmp As String = Descricao.From.Replace(StringTable.PARENT_ABRE, String.Empty).ToLower.Trim()
                        ' Removes the four-character FROM keyword so the first word is the main
                        ' table.
                        If TabelaTmp.StartsWith(StringTable.FROM) Then TabelaTmp = TabelaTmp.Substring(TabelaTmp.IndexOf(StringTable.FROM) + 4).Trim
                        Descricao.Tabela = Texto.LocalizaPrimeiraPalavraInteira(TabelaTmp, 0, String.Empty)
                        ' Each JOIN adds the word after it as another table. Example: "a inner
                        ' join b on a.id=b.id" gives "a" and then "b", so Tabela becomes "a",
                        ' StringTable.VIRGULA, "b".
                        Pos = Texto.LocalizaPalavraInteira(TabelaTmp, StringTable.JOIN, 0, True, False, True, False)
                        While Pos >= 0
                            Pos += 4
                            Tabela = Texto.LocalizaPrimeiraPalavraInteira(TabelaTmp, Pos, String.Empty)
                            If Tabela.Length > 0 Then
                                Descricao.Tabela &= StringTable.VIRGULA & Tabela
                            End If
                            Pos = Texto.LocalizaPalavraInteira(TabelaTmp, StringTable.JOIN, Pos, True, False, True, False)
                        End While
                        Descricao.Tabela = Descricao.Tabela.Replace(StringTable.CRLF, String.Empty).ToLower
                    Else
                        ' Without FROM every clause field is cleared, Campos included.
                        Descricao.Tabela = String.Empty : Descricao.From = String.Empty : Descricao.Where = String.Empty
                        Descricao.Group = String.Empty : Descricao.Order = String.Empty : Descricao.Campos = String.Empty
                    End If
                Case TiposComandosSql.Insert
                    ' '(' becomes a space so a column list glued to the name, as in "INTO t(a,b)",
                    ' does not merge with the table word.
                    Dim tb As String = Descricao.Sql.Replace("("c, " "c)
                    If tb.Contains(StringTable.INTO) Then
                        Dim Pos As Integer = tb.IndexOf(StringTable.INTO)
                        ' Four characters skip INTO itself.
                        Pos += 4 : tb = Texto.LocalizaPrimeiraPalavraInteira(tb, Pos, String.Empty).ToLower()
                    Else
                        tb = String.Empty
                    End If
                    Descricao.Tabela = tb : Descricao.From = tb

                    Dim WhereInsert As Integer = Texto.LocalizaPalavraInteira(Sql, StringTable.WHERE, 0, True, True, True, False)
                    If WhereInsert >= 0 Then
                        ' The one-element array makes the minimum simply Sql.Length, so the WHERE
                        ' text runs to the end of the statement; UPDATE and DELETE below do the
                        ' same.
                        Descricao.Where = Sql.Substring(WhereInsert, {Sql.Length}.Select(Function(n) n).Where(Function(n) n >= 0).Min - WhereInsert).Trim()
                    Else
                        Descricao.Where = String.Empty
                    End If
                    Descricao.Group = String.Empty : Descricao.Order = String.Empty : Descricao.Campos = String.Empty
                Case TiposComandosSql.Update
                    Dim tb As String = Descricao.Sql
                    If tb.Contains(StringTable.UPDATE) Then
                        Dim anter As Integer = tb.IndexOf(StringTable.UPDATE)
                        ' Six characters skip UPDATE, leaving the table as the next word.
                        anter += 6
                        tb = Texto.LocalizaPrimeiraPalavraInteira(tb, anter, String.Empty).ToLower()
                    Else
                        tb = String.Empty
                    End If
                    Descricao.Tabela = tb : Descricao.From = tb

                    Dim WhereUpdate As Integer = Texto.LocalizaPalavraInteira(Sql, StringTable.WHERE, 0, True, True, True, False)
                    If WhereUpdate >= 0 Then
                        Descricao.Where = Sql.Substring(WhereUpdate, {Sql.Length}.Select(Function(n) n).Where(Function(n) n >= 0).Min - WhereUpdate).Trim()
                    Else
                        Descricao.Where = String.Empty
                    End If
                    Descricao.Group = String.Empty : Descricao.Order = String.Empty : Descricao.Campos = String.Empty
                Case TiposComandosSql.Delete
                    Dim tb As String = Descricao.Sql
                    If tb.Contains(StringTable.FROM) Then
                        Dim Pos As Integer = tb.IndexOf(StringTable.FROM)
                        ' Four characters skip FROM, leaving the table as the next word.
                        Pos += 4 : tb = Texto.LocalizaPrimeiraPalavraInteira(tb, Pos, String.Empty).ToLower()
                    Else
                        tb = String.Empty
                    End If
                    Descricao.Tabela = tb : Descricao.From = tb

                    Dim WhereDelete As Integer = Texto.LocalizaPalavraInteira(Sql, StringTable.WHERE, 0, True, True, True, False)
                    If WhereDelete >= 0 Then
                        Descricao.Where = Sql.Substring(WhereDelete, {Sql.Length}.Select(Function(n) n).Where(Function(n) n >= 0).Min - WhereDelete).Trim()
                    Else
                        Descricao.Where = String.Empty
                    End If
                    Descricao.Group = String.Empty : Descricao.Order = String.Empty : Descricao.Campos = String.Empty
                Case Else
                    Descricao.From = String.Empty : Descricao.Where = String.Empty
                    Descricao.Group = String.Empty : Descricao.Order = String.Empty : Descricao.Campos = String.Empty
            End Select
            Return Descricao
        End Function
        ''' <summary>
        ''' Retorna a instrução Sql legível e seus campos componentes
        ''' </summary>
        ''' <param name="Sql">Instrução Sql</param>
        Public Shared Function DesmontaSql(Sql As String) As List(Of InstrucaoSql)
            ' StringTable.ASPAS_3 becomes a line break. CR and LF are then each turned into a
            ' space when the matching separator text appears, so the keyword searches see a single
            ' line.
            If Sql.Contains(StringTable.ASPAS_3) Then Sql = Sql.Replace(StringTable.ASPAS_3, StringTable.CRLF)
            If Sql.Contains(StringTable.SEP_LINHA_1) Then Sql = Sql.Replace(ControlChars.Cr, " "c)
            If Sql.Contains(StringTable.SEP_LINHA_2) Then Sql = Sql.Replace(ControlChars.Lf, " "c)

            Dim Matches As List(Of Match) = Nothing
            ' Regs gets the position of each GO word; only positions are used here, not the Match
            ' list.
            Dim Regs As List(Of Integer) = Texto.LocalizaPalavraInteiraTodas(Sql, StringTable.GO, False, 0, True, False, True, False, Matches, False)
            Dim lst As New List(Of InstrucaoSql)
            If Regs.Count > 0 Then
                Dim Ini As Integer = 0
                ' The end of the string becomes the final cut so the text after the last GO forms
                ' a statement.
                If Regs.Last < Sql.Length - 1 Then Regs.Add(Sql.Length)
                For Each Pos In Regs
                    Dim Instrucao As New InstrucaoSql : Instrucao.ZerarCampos()
                    Instrucao.Sql = Sql.Substring(Ini, Pos - Ini).Trim()
                    ' One parenthesis is removed from each end of the piece.
                    If Instrucao.Sql.StartsWith(StringTable.PARENT_ABRE) Then Instrucao.Sql = Instrucao.Sql.Remove(0, 1)
                    If Instrucao.Sql.EndsWith(StringTable.PARENT_FECHA) Then Instrucao.Sql = Instrucao.Sql.Remove(Instrucao.Sql.Length - 1, 1)
                    ' The next statement starts just past each GO keyword.
                    Ini = Pos + StringTable.GO.Length
                    lst.Add(Instrucao)
                Next
            Else
                ' Without GO the whole text forms one statement and is not trimmed here.
                Dim Instrucao As New InstrucaoSql : Instrucao.ZerarCampos()
                Instrucao.Sql = Sql
                lst.Add(Instrucao)
            End If
            For n As Integer = 0 To lst.Count - 1
                ' InstrucaoSql is a Structure, so the element is replaced by the new value instead
                ' of being changed in place.
                lst(n) = ProcessaSql(lst(n).Sql)
            Next
            Return lst
        End Function
        ''' <summary>
        ''' Separa o comando Sql em itens de instrução
        ''' </summary>
        ''' <param name="Sql">Instrução Sql</param>
        Public Shared Function DesmontaSqlLote(Sql As String) As String()
            Dim Matches As List(Of Match) = Nothing
            ' Regs gets the position of each StringTable.PV separator as a cut point.
            Dim Regs As List(Of Integer) = Texto.LocalizaPalavraInteiraTodas(Sql, StringTable.PV, False, 0, True, True, False, False, Matches, False)
            Dim lst As New List(Of String)
            If Regs.Count > 0 Then
                Dim Ini As Integer = 0
                If Regs.Last < Sql.Length - 1 Then Regs.Add(Sql.Length)
                For Each Pos In Regs
                    Dim Cmd As String = Sql.Substring(Ini, Pos - Ini).Trim()
                    ' Skips the one-character separator before the next command.
                    Ini = Pos + 1
                    lst.Add(Cmd)
                Next
            Else
                ' Without a separator the text comes back as a single item, untrimmed.
                lst.Add(Sql)
            End If
            Return lst.ToArray()
        End Function
        ''' <summary>
        ''' Retorna o tipo de comando Sql
        ''' </summary>
        ''' <param name="Sql">Instrução Sql</param>
        Public Shared Function ModoSql(Sql As String) As ModosComandosSql
            Dim lst() As String = DesmontaSqlLote(Sql)
            ' TABELAS is returned only when the batch is one piece exactly equal to
            ' StringTable.TABLES.
            If lst.Length = 1 AndAlso lst(0) = StringTable.TABLES Then Return ModosComandosSql.TABELAS
            Dim Ret As ModosComandosSql = ModosComandosSql.SQL
            For Each tmp In lst
                ' Each piece is lowercased and reduced with Formatacao.So_Letras before the
                ' keyword tests.
                Dim item As String = Formatacao.So_Letras(tmp.ToLower()).Trim()
                ' UPDATE, CREATE or DROP marks the batch as CRUD. Any piece starting with none of
                ' these and not SELECT returns DB at once, even after CRUD was seen, so only an
                ' all-SELECT batch stays SQL.
                If item.StartsWith(StringTable.UPDATE) OrElse item.StartsWith(StringTable.CREATE) OrElse item.StartsWith(StringTable.DROP) Then
                    Ret = ModosComandosSql.CRUD
                ElseIf Not item.StartsWith(StringTable.SELECT) Then
                    Return ModosComandosSql.DB
                End If
            Next
            Return Ret
        End Function
        ''' <summary>
        ''' Descrição de instrução Sql
        ''' </summary>
        Public Structure InstrucaoSql
            ''' <summary>
            ''' Tabela holds one or more lowercase table names joined with StringTable.VIRGULA.
            ''' From, Where, Group and Order keep their leading keyword, and TopLimit stays 0 when
            ''' there is no TOP.
            ''' </summary>
            Public Tipo As TiposComandosSql, Tabela, Sql, Instrucao As String, Distinct As Boolean, TopLimit As Integer, Campos, From, Where, Group, Order As String
            ''' <summary>
            ''' Returns True only for Insert, Update and Delete.
            ''' </summary>
            Public Function TipoAlteraDados() As Boolean
                Select Case Tipo
                    Case TiposComandosSql.Insert, TiposComandosSql.Update, TiposComandosSql.Delete
                        Return True
                    Case Else
                        Return False
                End Select
            End Function
            ''' <summary>
            ''' A Structure's string fields start as Nothing; this gives each an empty value so
            ''' later Trim, Length and concatenation calls work.
            ''' </summary>
            Public Sub ZerarCampos()
                Tipo = TiposComandosSql.Outros
                Tabela = String.Empty : Sql = String.Empty : Instrucao = String.Empty
                Distinct = False : TopLimit = 0
                Campos = String.Empty : From = String.Empty : Where = String.Empty : Group = String.Empty : Order = String.Empty
            End Sub
        End Structure
        ''' <summary>
        ''' Carries one parsed condition to the funcaoPreencher handler. ProcessaParametroWhere
        ''' creates it with Tipo dbUndefined and reads all four properties back after the handler
        ''' runs.
        ''' </summary>
        <Security.SecuritySafeCritical()> Public NotInheritable Class ProcessaParametroWhereArgs
            Inherits EventArgs
            Private _Tabela, _Campo, _Valor As String, _Tipo As TiposDadosDB
            Public Sub New(Tabela As String, Campo As String, Valor As String, Tipo As TiposDadosDB)
                ' Stores the values through the public properties.
                Me.Tabela = Tabela : Me.Campo = Campo : Me.Valor = Valor : Me.Tipo = Tipo
            End Sub
            Public Property Tabela As String
                Get
                    Return _Tabela
                End Get
                Set(value As String)
                    _Tabela = value
                End Set
            End Property
            Public Property Campo As String
                Get
                    Return _Campo
                End Get
                Set(value As String)
                    _Campo = value
                End Set
            End Property
            Public Property Valor As String
                Get
                    Return _Valor
                End Get
                Set(value As String)
                    _Valor = value
                End Set
            End Property
            Public Property Tipo As TiposDadosDB
                Get
                    Return _Tipo
                End Get
                Set(value As TiposDadosDB)
                    _Tipo = value
                End Set
            End Property
        End Class
    End Class
End Namespace
