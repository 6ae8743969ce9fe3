' Builds an HTML report for one account and every account listed beneath it. BuildReportHtml reads
' the account's own record and writes its header fields. It can add a feature-gated total and an
' optional weighted total with its method label. It then opens a table and asks BuildBranchHtml
' for the body rows, adds a footer, and wraps everything in a paginated page. BuildBranchHtml
' calls itself once per child, lengthening its level string each time so rows get deeper dot
' prefixes and indentation. Both methods work out the table width the same way, as 5 + 1 (map) + 2
' (space), so header, separator and footer rows span matching columns.
Imports System.Text
Imports Microsoft.VisualBasic.CompilerServices
Imports NORRARA
Imports NORRARA.Dados

Partial Public NotInheritable Class ReportBuilder2

#Region "Lista Competences"

    ''' <summary>
    ''' Returns the complete report page for one account, or an empty string if the account query
    ''' returns no rows or anything throws. Expande and Filtro are passed through to the branch
    ''' rows. MontaMapa adds one map column and MontaSpace adds two weighted-total columns.
    ''' </summary>
    Public Function BuildReportHtml(ByVal Conta As String, _
                                    ByVal Expande As Boolean, _
                                    ByVal Filtro As Boolean, _
                                    ByVal MontaMapa As Boolean, _
                                    ByVal MontaSpace As Boolean) As String

        Dim Html As String
        Dim Rst As Recordset
        Dim Texto As String
        Dim MetodoTxt As String
        Dim Tipo As Double
        ' Column count shared by the header row and the two footer rows.
        Dim QtColunas As Short
        Dim Estado As Double
        Dim Total As Double
        Dim Nivel As String
        ' Starts at None before each weighted-total call. If it is still None afterwards, no Case
        ' matches and the method label stays empty.
        Dim Metodo As PriceRecalculator.CalcMethod
        Dim Recalculado As Boolean

        Try
            Rst = Nothing
            Nivel = String.Empty
            ' Single quotes in the account are doubled so it stays inside the SQL literal, e.g.
            ' A'B becomes A''B.
            Dim sSql As String = StringResources.GetCachedString(1276882991) & Replace(Conta, "'", "''") & StringResources.GetCachedString(1276645316)
            Dim ErroSql As String = String.Empty
            ' A result of zero or less stops here before any HTML is built. ErroSql is not
            ' inspected.
            If AppSession.GetDatabase().TBExecutaSql(sSql, Rst, ErroSql, True, String.Empty, False) <= 0 Then Return String.Empty

            'aqui gero o html
            Html = String.Empty
            ' Every header value comes from the current row of Rst, so only the first returned row
            ' is ever shown.
            Html &= StringResources.GetCachedString(1276883438) & Conta & StringResources.GetCachedString(1276883233) & Rst.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276679588)
            ' Late-bound call into Formatacao with the record value and format code 3 cast to
            ' FormatoDatas.
            Html &= StringResources.GetCachedString(1276883255) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {Rst.Value(StringResources.GetCachedString(1276824611)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276679749)
            Html &= StringResources.GetCachedString(1276883213) & Rst.Value(StringResources.GetCachedString(1276645010)) & StringResources.GetCachedString(1276679749)
            Html &= StringResources.GetCachedString(1276842996) & Rst.Value(StringResources.GetCachedString(1276842962)) & StringResources.GetCachedString(1276679749)
            Html &= StringResources.GetCachedString(1276838951)
            Html &= StringResources.GetCachedString(1276844015) & Rst.Value(StringResources.GetCachedString(1276685207)) & StringResources.GetCachedString(1276641789) & Rst.Value(StringResources.GetCachedString(1276844030)) & StringResources.GetCachedString(1276679749)
            Html &= StringResources.GetCachedString(1276842184) & Rst.Value(StringResources.GetCachedString(1276842207)) & StringResources.GetCachedString(1276679749)

            ' Val turns a blank or non-numeric value into 0, which falls to Case Else below.
            Tipo = Val(Rst.Value(StringResources.GetCachedString(1276843665)))
            Select Case Tipo
                Case 2
                    Texto = StringResources.GetCachedString(1276843748)
                Case 1
                    Texto = StringResources.GetCachedString(1276684478)
                Case 3
                    Texto = StringResources.GetCachedString(1276843715)
                Case 4
                    Texto = StringResources.GetCachedString(1276843739)
                Case 5
                    Texto = StringResources.GetCachedString(1276843562)
                Case Else
                    Texto = StringResources.GetCachedString(1276843576)
            End Select
            Html &= StringResources.GetCachedString(1276883297) & Texto & StringResources.GetCachedString(1276679749)

            Estado = Val(Rst.Value(StringResources.GetCachedString(1276650324)))
            ' Only 0, 1 and 2 produce text. Any other state value appends nothing for this field.
            Select Case Estado
                Case 0
                    Html &= StringResources.GetCachedString(1276843548)
                Case 1
                    Html &= StringResources.GetCachedString(1276843646)
                Case 2
                    Html &= StringResources.GetCachedString(1276883315)
            End Select

            Html &= StringResources.GetCachedString(1276886702) & Rst.Value(StringResources.GetCachedString(1276843879)) & StringResources.GetCachedString(1276679749)
            Html &= StringResources.GetCachedString(1276842231) & Rst.Value(StringResources.GetCachedString(1276826705)) & StringResources.GetCachedString(1276843182)
            ' The raw value is formatted by a late-bound Numeros call first, then passed through
            ' FormatUnitCell.
            Html &= StringResources.GetCachedString(1276886719) & ReportHelper.FormatUnitCell(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Rst.Value(StringResources.GetCachedString(1276842868))}, Nothing, Nothing, Nothing)), String.Empty, False) & StringResources.GetCachedString(1276886684)

            ' This summed cell is added only when the session's feature level is 3 or higher.
            If AppSession.Session.FeatureFlags.GetLevel() >= 3 Then
                Html &= StringResources.GetCachedString(1276886764) & ReportHelper.FormatUnitCell(CStr(AppHelpers.SumRecordValues(Conta, 1)), String.Empty, False) & StringResources.GetCachedString(1276886684)
            End If

            If MontaSpace Then
                Metodo = PriceRecalculator.CalcMethod.None
                Recalculado = False
                ' For the top account the weighted total is computed with a quantity of 1. Branch
                ' rows pass their own quantity field instead.
                Total = AppHelpers.ComputeWeightedTotal(Conta, 1, Metodo, Recalculado)
                MetodoTxt = String.Empty
                ' A zero or negative total always gets the same fixed label, whatever the method
                ' is.
                If Total <= 0 Then
                    MetodoTxt = StringResources.GetCachedString(1276886733)
                Else
                    Select Case Metodo
                        Case PriceRecalculator.CalcMethod.Markup
                            MetodoTxt = StringResources.GetCachedString(1276886749)
                        Case PriceRecalculator.CalcMethod.AverageCost
                            MetodoTxt = StringResources.GetCachedString(1276886569)
                        Case PriceRecalculator.CalcMethod.LastPurchase
                            MetodoTxt = StringResources.GetCachedString(1276886591)
                        Case PriceRecalculator.CalcMethod.Fixed
                            MetodoTxt = StringResources.GetCachedString(1276886536)
                    End Select
                End If
                ' When Total is zero or less, a fixed cached string replaces the formatted number.
                Html &= StringResources.GetCachedString(1276886552) & If(Total <= 0, StringResources.GetCachedString(1276641573), ReportHelper.FormatQuantityCell(CStr(Total), String.Empty, False)) & StringResources.GetCachedString(1276641359) & MetodoTxt & StringResources.GetCachedString(1276886604)
            End If

            Html &= StringResources.GetCachedString(1276679749)

            ' Example: MontaMapa True and MontaSpace False gives 5 + 1 + 0 = 6. With both True it
            ' gives 8. BuildBranchHtml repeats this sum for its separator rows.
            QtColunas = CShort(5 + If(MontaMapa, 1, 0) + If(MontaSpace, 2, 0))

            Html &= StringResources.GetCachedString(1276886622)
            Html &= StringResources.GetCachedString(1276886979) & CStr(QtColunas) & StringResources.GetCachedString(1276886821)
            Html &= StringResources.GetCachedString(1276886899)
            Html &= StringResources.GetCachedString(1276886049)
            ' These optional header cells must follow the same order as the Space then Mapa cells
            ' written into each branch row.
            If MontaSpace Then Html &= StringResources.GetCachedString(1276886080)
            Texto = If(MontaMapa, StringResources.GetCachedString(1276886508), String.Empty)
            Html &= Texto & StringResources.GetCachedString(1276680144)

            ' Nivel is still empty here, so the first branch call works at level one and starts
            ' with no dot prefix.
            Html &= BuildBranchHtml(Conta, Nivel, Expande, Filtro, MontaMapa, MontaSpace)

            Html &= StringResources.GetCachedString(1276883162)
            Html &= StringResources.GetCachedString(1276886622)
            Html &= StringResources.GetCachedString(1276886979) & CStr(QtColunas) & StringResources.GetCachedString(1276886318)
            ' The record's text field has one substring replaced by another before being placed in
            ' a footer cell spanning all QtColunas columns.
            Html &= StringResources.GetCachedString(1276886382) & CStr(QtColunas) & StringResources.GetCachedString(1276679189) & Replace(CStr(Rst.Value(StringResources.GetCachedString(1276886354))), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)) & StringResources.GetCachedString(1276885665)
            Html &= StringResources.GetCachedString(1276883162)

            Dim Cabecalho As ReportHelper.ReportHeader = Nothing
            ' The accumulated table body is passed in as the content argument, and the returned
            ' page replaces Html. The same title choice depending on Expande is passed to both the
            ' page and the header builder.
            Html = XHtml.GeraHtmlPaginadoTabela(StringResources.GetCachedString(1276885688), _
                                                If(Expande, StringResources.GetCachedString(1276885745), StringResources.GetCachedString(1276885655)), _
                                                String.Empty, _
                                                Html, _
                                                ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276885688), If(Expande, StringResources.GetCachedString(1276885745), StringResources.GetCachedString(1276885655)), True, -1, True, True, True, False, False, Cabecalho), _
                                                1, True, False, String.Empty, 8, String.Empty, String.Empty, _
                                                StringResources.GetCachedString(1276679601), _
                                                StringResources.GetCachedString(1276679558), _
                                                String.Empty)

            Return Html

        Catch ex As Exception
            ' Errors are handed to Geral.ExibeErros, and the caller gets the same empty string as
            ' when no account is found.
            Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Returns the table rows for the direct children of Conta, followed in place by each child's
    ''' own rows when recursion applies. An empty child query returns an empty string, which is what
    ''' ends the recursion. Nivel is ByVal, so lengthening it here affects only this call and the
    ''' calls it makes.
    ''' </summary>
    Private Function BuildBranchHtml(ByVal Conta As String, _
                                     ByVal Nivel As String, _
                                     ByVal Expande As Boolean, _
                                     ByVal Filtro As Boolean, _
                                     ByVal MontaMapa As Boolean, _
                                     ByVal MontaSpace As Boolean) As String
        Dim Rst As Recordset
        Dim Linha As String = String.Empty
        Dim Mapa As String
        Dim RstItens As Recordset
        Dim Sb As StringBuilder
        Dim MetodoTxt As String
        Dim MaeAbert As Boolean
        Dim Pontos As String = String.Empty
        Mapa = String.Empty
        Dim Recuo As String = String.Empty
        Rst = Nothing
        RstItens = Nothing
        Sb = New StringBuilder()
        Dim Total As Double
        Dim Space As String
        Dim ErroSql As String = String.Empty

        ' Children are selected by concatenating the parent account, with quotes doubled, between
        ' two cached SQL fragments.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276885711) & Replace(Conta, "'", "''") & StringResources.GetCachedString(1276885945), Rst, ErroSql, True, String.Empty, False) > 0 Then
            ' One step is appended per recursion depth, so Len(Nivel) grows with depth.
            Nivel &= StringResources.GetCachedString(1276641373)
            If Len(Nivel) > 1 Then
                ' Pontos holds Len(Nivel) - 1 dots; for example, a Nivel of length 3 gives "..".
                Pontos = New String("."c, Len(Nivel) - 1)
            Else
                Pontos = String.Empty
            End If
            ' Recuo is the indentation text built from Pontos and placed before both the code and
            ' the name cells.
            Recuo = Replace(Pontos, StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276838507))

            While Not Rst.EOF
                Mapa = String.Empty
                ' MaeAbert holds only when the type field equals 1 and a lookup in another table
                ' by this row's code returns a non-blank value.
                MaeAbert = Val(Rst.Value(StringResources.GetCachedString(1276843665))) = 1
                MaeAbert = MaeAbert AndAlso Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843739), StringResources.GetCachedString(1276751985), StringResources.GetCachedString(1276645115) & Replace(Rst.Value(StringResources.GetCachedString(1276843739)) & "", "'", "''") & StringResources.GetCachedString(1276885992), False)) <> String.Empty

                If MaeAbert Then
                    ' Such rows are preceded by a separator row whose span uses the same column
                    ' formula as BuildReportHtml.
                    Sb.Append(StringResources.GetCachedString(1276885954) & CStr(5 + If(MontaMapa, 1, 0) + If(MontaSpace, 2, 0)) & StringResources.GetCachedString(1276885978))
                End If

                ' The map cell is built only for rows that are not MaeAbert.
                If Not MaeAbert And MontaMapa Then
                    Mapa = CStr(AccountingRules.GetIdByCode(CStr(Rst.Value(StringResources.GetCachedString(1276843739)))))
                    ' The map id goes through Val before the existence check, so a non-numeric id
                    ' is looked up as 0.
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(Mapa)), True, StringResources.GetCachedString(1276682617)) Then
                        Mapa = Mapa & StringResources.GetCachedString(1276641789) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(Mapa)), False)
                    Else
                        Mapa = String.Empty
                    End If
                    ' The cell wrapper is added even when Mapa was cleared, so the row still has
                    ' its map column.
                    Mapa = StringResources.GetCachedString(1276885811) & Mapa & StringResources.GetCachedString(1276885822)
                End If

                Space = String.Empty
                If MontaSpace Then
                    Dim Metodo As PriceRecalculator.CalcMethod = PriceRecalculator.CalcMethod.None
                    Dim Recalculado As Boolean = False
                    ' Metodo and Recalculado are declared inside the loop, so each row starts
                    ' again from None and False.
                    Total = AppHelpers.ComputeWeightedTotal(CStr(Rst.Value(StringResources.GetCachedString(1276843739))), Rst.ValueDouble(StringResources.GetCachedString(1276847112), 9), Metodo, Recalculado)
                    MetodoTxt = String.Empty
                    If Total <= 0 Then
                        MetodoTxt = StringResources.GetCachedString(1276886733)
                    Else
                        Select Case Metodo
                            Case PriceRecalculator.CalcMethod.Markup
                                MetodoTxt = StringResources.GetCachedString(1276886749)
                            Case PriceRecalculator.CalcMethod.AverageCost
                                MetodoTxt = StringResources.GetCachedString(1276886569)
                            Case PriceRecalculator.CalcMethod.LastPurchase
                                MetodoTxt = StringResources.GetCachedString(1276886591)
                            Case PriceRecalculator.CalcMethod.Fixed
                                MetodoTxt = StringResources.GetCachedString(1276886536)
                        End Select
                    End If
                    ' Same label rules as the top-level weighted cell, but wrapped in row-cell
                    ' fragments.
                    Space = StringResources.GetCachedString(1276885771) & If(Total <= 0, StringResources.GetCachedString(1276641573), ReportHelper.FormatQuantityCell(CStr(Total), String.Empty, False)) & StringResources.GetCachedString(1276885856) & MetodoTxt & StringResources.GetCachedString(1276679197)
                End If

                Linha = StringResources.GetCachedString(1276885885) & If(MaeAbert, StringResources.GetCachedString(1276885832), String.Empty)
                ' Optional suffix is appended to the name only when the integer field is non-zero.
                Linha = Linha & StringResources.GetCachedString(1276885154) & Pontos & StringResources.GetCachedString(1276885856) & Recuo & Rst.Value(StringResources.GetCachedString(1276843739)) & StringResources.GetCachedString(1276884544) & Recuo & Rst.Value(StringResources.GetCachedString(1276650351)) & If(Rst.ValueInteger(StringResources.GetCachedString(1276845635)) <> 0, StringResources.GetCachedString(1276845644), String.Empty) & StringResources.GetCachedString(1276679197)
                ' Cells are written as unit, text field, then Space and Mapa, matching the
                ' optional header cell order.
                Linha = Linha & StringResources.GetCachedString(1276885771) & ReportHelper.FormatUnitCell(CStr(Rst.Value(StringResources.GetCachedString(1276847112))), String.Empty, False) & StringResources.GetCachedString(1276884544) & Rst.Value(StringResources.GetCachedString(1276843879)) & StringResources.GetCachedString(1276679197) & Space & Mapa & StringResources.GetCachedString(1276680144)
                Sb.Append(Linha)

                ' At level one the length test is true even when Expande is False, so the top
                ' account's children are always expanded. Recursive calls pass True for Expande,
                ' so once a branch is entered every deeper level is listed too.
                If Expande OrElse Len(Nivel) <= Len(StringResources.GetCachedString(1276641373)) Then
                    Sb.Append(BuildBranchHtml(CStr(Rst.Value(StringResources.GetCachedString(1276843739))), Nivel, True, Filtro, MontaMapa, MontaSpace))
                End If

                If Filtro Then
                    ' Item rows are selected by both the parent account and this child's code,
                    ' each with quotes doubled.
                    Dim sSqlItens As String = StringResources.GetCachedString(1276885181) & Replace(Conta, "'", "''") & StringResources.GetCachedString(1276885065) & Replace(Rst.Value(StringResources.GetCachedString(1276843739)) & "", "'", "''") & StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1276885389)
                    ErroSql = String.Empty
                    If AppSession.GetDatabase().TBExecutaSql(sSqlItens, RstItens, ErroSql, True, String.Empty, False) > 0 Then
                        While Not RstItens.EOF
                            Linha = StringResources.GetCachedString(1276885451) & RstItens.Value(StringResources.GetCachedString(1276885271)) & StringResources.GetCachedString(1276884544) & RstItens.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276679197)
                            ' Item rows carry an empty map cell when MontaMapa is set but never a
                            ' Space cell.
                            Linha = Linha & StringResources.GetCachedString(1276885349) & ReportHelper.FormatUnitCell(CStr(RstItens.Value(StringResources.GetCachedString(1276847112))), String.Empty, False) & StringResources.GetCachedString(1276884544) & RstItens.Value(StringResources.GetCachedString(1276843879)) & StringResources.GetCachedString(1276679197) & If(MontaMapa, StringResources.GetCachedString(1276885372), String.Empty) & StringResources.GetCachedString(1276680144)
                            Sb.Append(Linha)
                            If Expande Or Len(Nivel) <= Len(StringResources.GetCachedString(1276641373)) Then
                                ' Recursion continues from the item's own code field, not the
                                ' child account's code.
                                Sb.Append(BuildBranchHtml(CStr(RstItens.Value(StringResources.GetCachedString(1276885271))), Nivel, True, Filtro, MontaMapa, MontaSpace))
                            End If
                            RstItens.MoveNext()
                        End While
                    End If
                    ' Cleared after each child so the next child's item query starts from Nothing.
                    RstItens = Nothing
                End If

                Rst.MoveNext()
            End While
        End If

        Rst = Nothing
        Return Sb.ToString()

    End Function

#End Region

End Class
