' Lets the user pick rows from database queries in a modal selection dialog and copy the choices
' into this form's item grid or into another form's results grid. It also handles deleting the
' current record, saving the tab state when the form closes and two lookup actions.
' ImportSelectedItems builds and runs a query, shows the rows in frmSelecionar, then groups the
' marked rows into ItemGrid by their schedule label, using MergeDelimitedValues to accumulate
' column 6. EditGridQuantity is attached to that dialog's grid double click and opens an editor
' for the clicked row's code. SelectItemsByCode lists items for a code and either returns them or
' pushes the marked ones into SelectionForm as a new record.
#Region " Imports "

Imports NORRARA.Dados
Imports NORRARA.Visual

#End Region

Partial Public NotInheritable Class RecordForm8
    Inherits System.Windows.Forms.Form

#Region " Métodos "

    ''' <summary>
    ''' Does nothing unless the feature flag is on. pMarcar changes the query filter and the dialog
    ''' caption, pDataRef switches on the dated criteria, and pFiltrarApenasConta keeps only rows
    ''' whose column value exactly matches one of two cached strings. pLimparGrid empties ItemGrid
    ''' before merging; otherwise the new selections merge into the existing rows.
    ''' </summary>
    Public Sub ImportSelectedItems(ByVal pMarcar As Boolean, ByVal pDataRef As Date, ByVal pFiltrarApenasConta As Boolean, ByVal pLimparGrid As Boolean)

        If Not AppSession.Session.FeatureFlags.IsEnabled() Then Exit Sub

        Dim oForm As NORRARA.Visual.Telas.frmSelecionar
        Dim oRS As Recordset
        Dim nRow As Integer
        Dim nLinhaGrid As Integer
        Dim nLinha As Integer
        Dim nIdx As Integer

        ' Dates on or before 1/1/1753 count as no reference date, and 1753 is also passed wherever
        ' a date slot should stay unset. Any later pDataRef sets lFutura, which goes to every
        ' BuildCriteriaSql call.
        Dim lFutura As Boolean = (pDataRef > #1/1/1753#)

        ' The client code goes through Val, so text such as "12abc" yields "12" and non-numeric
        ' text yields "0". The middle fragment is added only when pMarcar is False.
        Dim sFiltro As String = StringResources.GetCachedString(1277034737) & _
                                CStr(Val(ClientBox.Text)) & _
                                If(pMarcar, String.Empty, StringResources.GetCachedString(1277035723)) & _
                                StringResources.GetCachedString(1277034577)

        Dim sOrdem As String = StringResources.GetCachedString(1276156781)

        ' The three criteria fragments differ only in their boolean switches and final number.
        ' Only the first one gets sFiltro appended and passes through MontaCriteriosSql. The other
        ' two are spliced into the query as they are.
        Dim sSqlTit As String = QueryForm8.BuildCriteriaSql(#1/1/1753#, #1/1/1753#, lFutura, pDataRef, True, True, True, False, True, False, True, 20)
        Dim sSqlDicPag As String = QueryForm8.BuildCriteriaSql(#1/1/1753#, #1/1/1753#, lFutura, pDataRef, True, True, False, False, True, False, False, 3)
        Dim sSqlTitDic As String = QueryForm8.BuildCriteriaSql(#1/1/1753#, #1/1/1753#, lFutura, pDataRef, True, False, True, False, True, False, False, 3)

        ' The order of concatenation is the query's structure. sOrdem comes last so its ordering
        ' applies to the combined result.
        Dim sSql As String = StringResources.GetCachedString(1276156147) & _
                             QueryForm8.BuildHeaderHtml(True) & _
                             StringResources.GetCachedString(1276644857) & _
                             NORRARA.Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) & _
                             StringResources.GetCachedString(1276155973) & _
                             NORRARA.Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) & _
                             StringResources.GetCachedString(1276156316) & _
                             sSqlTitDic & _
                             StringResources.GetCachedString(1277041343) & _
                             sSqlDicPag & _
                             StringResources.GetCachedString(1276156273) & _
                             AppSession.GetDatabase().MontaCriteriosSql(sSqlTit & sFiltro, True) & _
                             StringResources.GetCachedString(1276644595) & _
                             sOrdem

        Dim sContas() As LookupKey
        Dim oLinha As GridRow
        Dim hDuploClique As EventHandler
        Dim lista As List(Of GridRow)
        Dim aLinhas() As GridRow
        Dim lNCC As Boolean
        Dim lNPC As Boolean
        Dim sValores As String
        Dim nQtd As Integer

        oRS = Nothing
        Dim sErro As String = String.Empty

        ' The dialog opens only when the query returns at least one row. On zero rows or an error
        ' the method ends silently and sErro is not shown.
        If AppSession.GetDatabase().TBExecutaSql(sSql, oRS, sErro, True, String.Empty, False) > 0 Then

            oForm = New NORRARA.Visual.Telas.frmSelecionar()
            ' The delegate is kept in a variable so the same instance can be detached at the end,
            ' before the dialog is disposed.
            hDuploClique = AddressOf EditGridQuantity
            AddHandler oForm.GridSelecao.DoubleClick, hDuploClique

            Call oForm.ConfiguraForm(StringResources.GetCachedString(1276159510), _
                                     StringResources.GetCachedString(1276159614) & _
                                     If(pMarcar, StringResources.GetCachedString(1276159927), String.Empty) & _
                                     If(pDataRef > #1/1/1753#, StringResources.GetCachedString(1276159889) & NORRARA.Formatacao.CDataBrasil(pDataRef, False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1276644587), String.Empty), _
                                     False, True)

            ' Seven columns are defined, and the row loop below writes data to columns 1 to 7.
            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1277058852), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1276644508), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1276159975), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1277006748), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1276821868), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1276159994), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1276843576), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)

            oForm.ObrigarSelecionarUmItem = True

            While Not oRS.EOF

                ' The column is trimmed and lowercased before the exact comparison, so case and
                ' surrounding spaces in the data do not matter.
                If Not pFiltrarApenasConta OrElse (New String() {StringResources.GetCachedString(1277077449), StringResources.GetCachedString(1277077503)}).Contains(oRS.ValueStr(StringResources.GetCachedString(1276159941)).Trim().ToLower()) Then

                    nLinha = oForm.GridSelecao.AddRow()
                    oForm.GridSelecao.TextMatrix(nLinha, 1) = oRS.ValueStr(StringResources.GetCachedString(1277011479))
                    oForm.GridSelecao.TextMatrix(nLinha, 2) = oRS.ValueStr(StringResources.GetCachedString(1276159956))
                    oForm.GridSelecao.TextMatrix(nLinha, 3) = NORRARA.Formatacao.Formata_Data(oRS.ValueDate(StringResources.GetCachedString(1276159784)), NORRARA.Formatacao.FormatoDatas.AAMMDD)
                    oForm.GridSelecao.TextMatrix(nLinha, 4) = NORRARA.Formatacao.Formata_Data(oRS.ValueDate(StringResources.GetCachedString(1276159801)), NORRARA.Formatacao.FormatoDatas.AAMMDD)
                    oForm.GridSelecao.TextMatrix(nLinha, 5) = oRS.ValueStr(StringResources.GetCachedString(1276159941))
                    oForm.GridSelecao.TextMatrix(nLinha, 6) = oRS.ValueStr(StringResources.GetCachedString(1276650624))

                    ' These two flags use a substring test on the same column, not the exact match
                    ' used by the filter above, and they are passed to BuildInstallmentSchedule.
                    lNCC = oRS.ValueStr(StringResources.GetCachedString(1276159941)).Trim().ToLower().Contains(StringResources.GetCachedString(1277077503))
                    lNPC = oRS.ValueStr(StringResources.GetCachedString(1276159941)).Trim().ToLower().Contains(StringResources.GetCachedString(1277077449))

                    ' Only the first schedule entry is used. Column 7 gets its Label, or a
                    ' fallback cached text when the schedule is Nothing or empty. Column 7 later
                    ' becomes the grouping key in ItemGrid.
                    sContas = InstallmentData.BuildInstallmentSchedule(oRS.ValueStr(StringResources.GetCachedString(1277077196)), CInt(Val(ClientBox.Text)), False, lNCC, lNPC, pDataRef, oRS.ValueInteger(StringResources.GetCachedString(1276650624)))

                    oForm.GridSelecao.TextMatrix(nLinha, 7) = If(sContas IsNot Nothing AndAlso sContas.Length > 0, sContas(0).Label, StringResources.GetCachedString(1277081044))

                End If

                oRS.MoveNext()

            End While

            ' The recordset reference is dropped before the modal dialog is shown.
            oRS = Nothing

            oForm.imgLogo.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276646869), 0)

            oForm.ShowDialog()

            If oForm.Ok Then

                lista = New List(Of GridRow)

                ' Every dialog row is scanned, and only marked rows become GridRow objects. Title
                ' comes from column 1, Code from column 2, Index is Val of column 6 (0 when not
                ' numeric), and Description comes from column 7.
                For nRow = 0 To oForm.GridSelecao.Rows - 1
                    If oForm.LinhaMarcada(nRow) Then
                        lista.Add(New GridRow With {.Code = oForm.GridSelecao.TextMatrix(nRow, 2), _
                                                    .Status = 1, _
                                                    .Index = CInt(Val(oForm.GridSelecao.TextMatrix(nRow, 6))), _
                                                    .Title = oForm.GridSelecao.TextMatrix(nRow, 1), _
                                                    .Description = oForm.GridSelecao.TextMatrix(nRow, 7)})
                    End If
                Next

                aLinhas = GridRow.FromList(lista)
                lista = Nothing

                If pLimparGrid Then

                    ItemGrid.ClearRows()

                End If

                ItemGrid.AutoRedraw = False

                ' Each selection is grouped into the ItemGrid row whose column 0 equals its
                ' Description, and a new row is appended when none matches. Selections that share
                ' a schedule label therefore accumulate in one row.
                For Each oLinha In aLinhas

                    nLinhaGrid = -1

                    ' Linear search, so the cost grows with ItemGrid rows times selections. The
                    ' first match wins if column 0 holds duplicates.
                    For nIdx = 0 To ItemGrid.Rows - 1
                        If ItemGrid.TextMatrix(nIdx, 0) = oLinha.Description Then
                            nLinhaGrid = nIdx
                            Exit For
                        End If
                    Next

                    If nLinhaGrid < 0 Then
                        nLinhaGrid = ItemGrid.AddRow()
                        ItemGrid.TextMatrix(nLinhaGrid, 0) = oLinha.Description
                    End If

                    ' Column 6 holds the row's delimited list of titles and column 5 its count.
                    ' For example, "A|C" merged with title "B" becomes "A|B|C" and the count
                    ' becomes "3".
                    sValores = ItemGrid.TextMatrix(nLinhaGrid, 6)
                    nQtd = 0

                    ' Both columns are written only when the merge added something. A title
                    ' already present leaves the row text untouched.
                    If MergeDelimitedValues(sValores, oLinha.Title, nQtd) Then
                        ItemGrid.TextMatrix(nLinhaGrid, 6) = sValores
                        ItemGrid.TextMatrix(nLinhaGrid, 5) = CStr(nQtd)
                    End If

                    ' The line total is recalculated for every processed row, whether or not the
                    ' merge changed it.
                    Call UpdateLineTotal(nLinhaGrid)

                Next

                ' Redrawing was switched off for the batch, and switching it back on refreshes the
                ' grid once.
                ItemGrid.AutoRedraw = True

            End If

            ' The handler is detached before Dispose so the dialog grid holds no delegate back to
            ' this form.
            RemoveHandler oForm.GridSelecao.DoubleClick, hDuploClique
            oForm.Dispose()
            oForm = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Merges the pipe-separated items of sNovos into sAtual without duplicates and returns True
    ''' only when at least one item was added. Only then are sAtual and nQtd rewritten. Example:
    ''' sAtual "A|C" with sNovos "B|C" adds B, skips C, sorts to A, B, C, sets nQtd to 3 and returns
    ''' True. With sNovos "C" it returns False and leaves both ByRef arguments unchanged.
    ''' </summary>
    Private Function MergeDelimitedValues(ByRef sAtual As String, ByVal sNovos As String, ByRef nQtd As Integer) As Boolean

        Dim lista As List(Of String)
        Dim sResultado As String
        Dim lAlterou As Boolean

        ' Empty or whitespace-only input counts as nothing to merge, and the caller's values are
        ' untouched.
        If String.IsNullOrWhiteSpace(sNovos) Then

            MergeDelimitedValues = False

        Else

            lista = Nothing

            If String.IsNullOrWhiteSpace(sAtual) Then
                lista = New List(Of String)
            Else
                ' Existing items are taken as they are, so duplicates already in sAtual survive
                ' and count toward nQtd.
                lista = sAtual.Split("|"c).ToList()
            End If

            Dim aNovos() As String = sNovos.Split("|"c)

            lAlterou = False

            For Each sItem As String In aNovos
                ' Incoming duplicates collapse as well: in "B|B" the first B is added and the
                ' second is then found in the list.
                If Not lista.Contains(sItem) Then
                    lista.Add(sItem)
                    lAlterou = True
                End If
            Next

            If Not lAlterou Then

                MergeDelimitedValues = False

            Else

                ' Sorting uses the default string comparer and runs only when the list changed.
                lista.Sort()

                sResultado = String.Empty

                For Each sValor As String In lista
                    ' Items are split on "|" but joined with the separator from the cached
                    ' resource, placed only between items.
                    sResultado = sResultado & If(sResultado.Length = 0, String.Empty, StringResources.GetCachedString(1276851965)) & sValor
                Next

                sAtual = sResultado
                nQtd = lista.Count
                lista = Nothing

                MergeDelimitedValues = True

            End If

        End If

    End Function

    ''' <summary>
    ''' Wired to the selection dialog's grid double click and also to this form's FormClosed. In the
    ''' FormClosed case the sender is the form, not a FlexGrid, so the type test skips all the work.
    ''' </summary>
    Private Sub EditGridQuantity(ByVal sender As Object, ByVal e As Object) Handles Me.FormClosed

        If TypeOf sender Is FlexGrid Then

            Dim nCodigo As Integer = 0
            Dim oGrid As FlexGrid = CType(sender, FlexGrid)

            ' A negative Row means no current row, and the code then stays 0 so nothing opens.
            ' Column 6 is read through Val, so non-numeric text also gives 0.
            If oGrid.Row >= 0 Then
                nCodigo = CInt(Val(oGrid.TextMatrix(oGrid.Row, 6)))
            End If

            ' The editor opens only for a positive code, and only after the access check for view
            ' mode passes.
            If nCodigo > 0 AndAlso AccessControl.CheckAccess(StringResources.GetCachedString(1276646869), StringResources.GetCachedString(1276644140), DialogMode.View, True, String.Empty, False) Then

                Dim oForm As RecordEditForm2 = New RecordEditForm2()
                oForm.Initialize(False)
                ' The code is placed in the editor's quick search box before the form is shown,
                ' with this form as owner.
                oForm.GetQuickSearchTextBox.Text = CStr(nCodigo)
                oForm.ShowDialog(Me)

                If oForm IsNot Nothing Then
                    oForm.Dispose()
                End If

                oForm = Nothing

            End If

            oGrid = Nothing

        End If

    End Sub

    ''' <summary>
    ''' When pSemSelecao is True there is no dialog or prompt, and the sorted item list is returned.
    ''' Otherwise the items are shown for selection, the marked ones are loaded into SelectionForm
    ''' as a new record, and an empty array is returned whatever the user chose.
    ''' </summary>
    Public Shared Function SelectItemsByCode(ByVal nCodigo As Integer, ByVal pSemSelecao As Boolean) As ItemRecord()

        Dim oForm As NORRARA.Visual.Telas.frmSelecionar
        Dim oSelecao As SelectionForm
        Dim oRS As Recordset
        Dim nRow As Integer
        Dim lista As List(Of ItemRecord)
        Dim nLinha As Integer
        Dim aValores() As String
        Dim oRSDados As Recordset
        Dim lMultiplos As Boolean
        Dim nModo As InstallmentData.PaymentMode
        Dim lImportou As Boolean
        Dim nLimite As Integer
        Dim nQuantidadeCfg As Integer
        Dim nDocumento As Integer
        Dim sErro As String
        Dim sCodigo As String
        Dim sDescricao As String
        Dim sUnidade As String
        Dim nValor4 As Double
        Dim nValor5 As Double
        Dim nQtd As Integer
        Dim nPosicao As Short

        ' The prompt appears only when pSemSelecao is False and a related record exists for the
        ' code. Its default button is the second one, and declining returns an empty array before
        ' any query runs.
        If Not pSemSelecao AndAlso _
           AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1277083469) & CStr(nCodigo), True, StringResources.GetCachedString(1276682617)) AndAlso _
           Not NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276159756), MsgBoxStyle.DefaultButton2, String.Empty) Then

            SelectItemsByCode = New ItemRecord() {}
            Exit Function

        End If

        ' Read once and reused for splitting values, for pricing and for deciding whether column 8
        ' exists.
        lMultiplos = AppSession.Session.FeatureFlags.IsEnabled()

        lista = New List(Of ItemRecord)

        oRS = Nothing
        sErro = String.Empty

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276159147) & CStr(nCodigo), oRS, sErro, True, String.Empty, False) > 0 Then

            While Not oRS.EOF

                aValores = New String() {}

                ' With multiple values enabled and the field non-blank, the field is split on the
                ' cached separator and sorted, and each part becomes its own ItemRecord.
                If lMultiplos AndAlso Trim(oRS.ValueStr(StringResources.GetCachedString(1276159209))).Length > 0 Then
                    aValores = Split(oRS.ValueStr(StringResources.GetCachedString(1276159209)), StringResources.GetCachedString(1276851965))
                End If

                ' A row with no values still yields exactly one ItemRecord with an empty Value, so
                ' no source row is lost.
                If aValores Is Nothing OrElse aValores.Length <= 0 Then
                    aValores = New String() {String.Empty}
                Else
                    Array.Sort(aValores)
                End If

                For Each sValor As String In aValores
                    lista.Add(New ItemRecord With {.Code = oRS.ValueStr(StringResources.GetCachedString(1276978317)), _
                                                   .Description = oRS.ValueStr(StringResources.GetCachedString(1276650195)), _
                                                   .Unit = oRS.ValueStr(StringResources.GetCachedString(1277014561)), _
                                                   .Price = If(lMultiplos AndAlso Not String.IsNullOrWhiteSpace(sValor), 1.0, oRS.ValueDouble(StringResources.GetCachedString(1276680119), 9)), _
                                                   .Total = oRS.ValueDouble(StringResources.GetCachedString(1276159173), 9), _
                                                   .Quantity = oRS.ValueInteger(StringResources.GetCachedString(1276159185)), _
                                                   .Position = oRS.ValueInteger(StringResources.GetCachedString(1276159009)), _
                                                   .Value = sValor})
                Next

                oRS.MoveNext()

            End While

            oRS = Nothing

        End If

        If lista IsNot Nothing AndAlso lista.Count > 0 Then

            ' Sorting by Code, then Val of Value, then Value puts numeric values in numeric order.
            ' For example, "10", "2" and "A" give Val results 10, 2 and 0, so they come out as
            ' "A", "2", "10".
            lista = (From oReg In lista _
                     Select oReg _
                     Order By oReg.Code, Val(oReg.Value), oReg.Value).ToList()

        End If

        If pSemSelecao Then

            SelectItemsByCode = If(lista Is Nothing, New ItemRecord() {}, lista.ToArray())

        Else

            oForm = New NORRARA.Visual.Telas.frmSelecionar()
            Call oForm.ConfiguraForm(StringResources.GetCachedString(1276127908), StringResources.GetCachedString(1276159031), False, True)

            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1276778758), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1276819533), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1276843879), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1276847112), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1276159072), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1276924842), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            oForm.GridSelecao.SetCol(StringResources.GetCachedString(1276159098), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)

            ' Column 8 shows the split value and exists only in multiple-value mode. The import
            ' loop reads it back from there.
            If lMultiplos Then
                oForm.GridSelecao.SetCol(StringResources.GetCachedString(1276159055), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            End If

            oForm.ObrigarSelecionarUmItem = True

            For Each oItem As ItemRecord In lista

                nLinha = oForm.GridSelecao.AddRow()

                oForm.GridSelecao.TextMatrix(nLinha, 1) = oItem.Code
                oForm.GridSelecao.TextMatrix(nLinha, 2) = oItem.Description
                oForm.GridSelecao.TextMatrix(nLinha, 3) = oItem.Unit
                oForm.GridSelecao.TextMatrix(nLinha, 4) = CStr(oItem.Price)
                oForm.GridSelecao.TextMatrix(nLinha, 5) = CStr(oItem.Total)
                oForm.GridSelecao.TextMatrix(nLinha, 6) = CStr(oItem.Quantity)
                oForm.GridSelecao.TextMatrix(nLinha, 7) = CStr(oItem.Position)

                If lMultiplos Then
                    oForm.GridSelecao.TextMatrix(nLinha, 8) = oItem.Value
                End If

            Next

            oForm.imgLogo.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276159405), 0)

            oForm.ShowDialog()

            lImportou = False

            ' Importing requires both confirmation and at least one marked row. Cancelling leaves
            ' SelectionForm untouched.
            If oForm.Ok AndAlso oForm.TemLinhaMarcada Then

                Dim nResultado As DialogResult = DialogResult.None

                ' The target form is opened or activated in insert mode, and importing continues
                ' only if that call reports success.
                If FormStateHelpers.ShowOrActivateForm(SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.Insert, nResultado) Then

                    lImportou = True

                    oSelecao = SelectionForm
                    oSelecao.NewRecord(Nothing, Nothing)

                    oRSDados = Nothing
                    sErro = String.Empty

                    ' Without a header row only the complement box is cleared. The reference and
                    ' second boxes keep whatever NewRecord set.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276159362) & CStr(nCodigo), oRSDados, sErro, True, String.Empty, False) > 0 Then
                        oSelecao.GetComplementTextBox.Text = CStr(oRSDados.ValueInteger(StringResources.GetCachedString(1276893498)))
                        oSelecao.ReferenceTextBox.Text = CStr(oRSDados.ValueInteger(StringResources.GetCachedString(1276645988)))
                        oSelecao.SecondEditedTextBox.Text = CStr(oRSDados.ValueInteger(StringResources.GetCachedString(1276646528)))
                    Else
                        oSelecao.GetComplementTextBox.Text = String.Empty
                    End If

                    nModo = InstallmentData.PaymentMode.None

                    If AppSession.Session.FeatureFlags.IsEnabled() Then

                        ' The payment mode is read only when the header query left a recordset
                        ' with a current row, and otherwise stays None.
                        If oRSDados IsNot Nothing AndAlso Not oRSDados.EOF Then
                            nModo = InstallmentData.GetPaymentModeFor(oRSDados.ValueInteger(StringResources.GetCachedString(1276893498)))
                        End If

                        nLimite = InstallmentData.GetConfiguredLimit()
                        ' A configured limit or count is preselected in the filter combo only when
                        ' it is positive. The limit is used only for Cash and the count only for
                        ' Installments, so at most one of the two applies.
                        If nLimite > 0 AndAlso nModo = InstallmentData.PaymentMode.Cash Then
                            oSelecao.GetFilterComboBox.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(oSelecao.GetFilterComboBox, CStr(nLimite), True, True, -1)
                        End If

                        nQuantidadeCfg = InstallmentData.GetConfiguredCount()
                        If nQuantidadeCfg > 0 AndAlso nModo = InstallmentData.PaymentMode.Installments Then
                            oSelecao.GetFilterComboBox.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(oSelecao.GetFilterComboBox, CStr(nQuantidadeCfg), True, True, -1)
                        End If

                    End If

                    oSelecao.GetRemarksTextBox.Text = CStr(nCodigo)

                    oRSDados = Nothing

                    oSelecao.GetResultsGrid.ClearRows()
                    oSelecao.GetResultsGrid.AutoRedraw = False

                    ' Each marked row is added in grid order. Note that column 5 is passed before
                    ' column 4 to AddOrUpdateRow.
                    For nRow = 0 To oForm.GridSelecao.Rows - 1

                        If oForm.LinhaMarcada(nRow) Then

                            sCodigo = oForm.DadosSelecao(nRow, 1)
                            sDescricao = oForm.DadosSelecao(nRow, 2)
                            sUnidade = oForm.DadosSelecao(nRow, 3)
                            nValor4 = NORRARA.Numeros.ValEx(oForm.DadosSelecao(nRow, 4), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                            nValor5 = NORRARA.Numeros.ValEx(oForm.DadosSelecao(nRow, 5), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                            nQtd = CInt(Val(oForm.DadosSelecao(nRow, 6)))
                            nPosicao = CShort(Val(oForm.DadosSelecao(nRow, 7)))

                            nDocumento = 0

                            If AppSession.Session.FeatureFlags.IsEnabled() Then
                                ' The document id is looked up from the complement code and the
                                ' row's column 8 value. It stays 0 when the flag is off.
                                nDocumento = InstallmentData.LookupIdByCode(CInt(Val(oSelecao.GetComplementTextBox.Text)), oForm.DadosSelecao(nRow, 8), False)
                            End If

                            oSelecao.AddOrUpdateRow(sCodigo, sDescricao, sUnidade, nValor5, nValor4, 0.0, nQtd, nPosicao, String.Empty, String.Empty, 0.0, False, False, String.Empty, String.Empty, 0.0, nDocumento)

                            ' A non-positive column 5 value triggers a reload of the grid's last
                            ' row.
                            If nValor5 <= 0.0 Then
                                oSelecao.ReloadRows(CShort(oSelecao.GetResultsGrid.Rows - 1))
                            End If

                        End If

                    Next

                    oSelecao.GetResultsGrid.AutoRedraw = True

                    oSelecao = Nothing

                End If

            End If

            oForm.Dispose()
            oForm = Nothing

            ' The confirmation message appears only after a successful import, once the dialog has
            ' been disposed.
            If lImportou Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276159442), MsgBoxStyle.Information, String.Empty)
            End If

            SelectItemsByCode = New ItemRecord() {}

        End If

    End Function

#End Region ' Métodos

    ''' <summary>
    ''' Runs AppendLookupValue on ObservationBox. The event arguments are not used.
    ''' </summary>
    Private Sub ClearSearchField(ByVal sender As Object, ByVal e As System.EventArgs)

        Call FormStateHelpers.AppendLookupValue(ObservationBox, False, True)

    End Sub

    ''' <summary>
    ''' Opens the lookup dialog that fills LookupCodeBox, with no preset values and no field slot.
    ''' </summary>
    Private Sub ResetLookupField(ByVal sender As Object, ByVal e As System.EventArgs)

        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645988), LookupCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    ''' <summary>
    ''' Runs on every closing attempt and hands MainTabs to SaveSelectedTab.
    ''' </summary>
    Private Sub ResetTabControlOnClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Call FormStateHelpers.SaveSelectedTab(MainTabs)

    End Sub

    ''' <summary>
    ''' Deletion passes these checks in order: delete access, the logger block check, no related
    ''' record for the product, and the record's own delete right. The form is disabled while the
    ''' checks run and re-enabled on every exit path after that point.
    ''' </summary>
    Private Sub DeleteRecordOnClick(ByVal sender As Object, ByVal e As System.EventArgs)

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276647273), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then

            If AppSession.Session.Logger.IsBlocked(8) Then
                AccessControl.ShowInfo(StringResources.GetCachedString(1276141376))
                Exit Sub
            End If

            Me.Enabled = False

            ' This is the same existence check that SelectItemsByCode uses before its prompt. Here
            ' it blocks the delete with a warning instead of asking.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1277083469) & CStr(Val(ProductBox.Text)), True, StringResources.GetCachedString(1276682617)) Then

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276159350), MsgBoxStyle.Exclamation, String.Empty)

                Me.Enabled = True

                Exit Sub

            End If

            Dim LimpaForm As Boolean

            'PODE EXCLUIR?
            If Not AccessControl.GetRecordRights(CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1277083632), StringResources.GetCachedString(1276823411) & CStr(Val(ProductBox.Text)), False)))).CanDelete Then

                AccessControl.ShowInfo(String.Empty)
                NORRARA.Visual.Forms.Foco(LookupCodeBox, True, True)

                Me.Enabled = True

                Exit Sub

            End If

            Dim sErro As String = String.Empty

            ' The second delete runs only when the main delete succeeds. Its result is ignored, so
            ' LimpaForm depends on the first delete alone.
            If AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1277083632), _
                                                        StringResources.GetCachedString(1276823411) & CStr(Val(ProductBox.Text)), _
                                                        True, True, False, _
                                                        StringResources.GetCachedString(1276158653) & CStr(Val(ProductBox.Text)) & StringResources.GetCachedString(1276120056), _
                                                        String.Empty, sErro) Then

                sErro = String.Empty
                Call AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276158713), _
                                                              StringResources.GetCachedString(1276823411) & CStr(Val(ProductBox.Text)), _
                                                              False, True, True, _
                                                              StringResources.GetCachedString(1276647978), _
                                                              String.Empty, sErro)

                LimpaForm = True

            Else

                LimpaForm = False

            End If

            Me.Enabled = True

            ' Success signals ok. On failure a gray flag stays gray and anything else becomes err.
            Call StatusFlag.Signal(If(LimpaForm, InfoFlag.Flags.ok, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.err)))

        End If

    End Sub

    ''' <summary>
    ''' Calls Acrescenta(False) and ignores the event arguments.
    ''' </summary>
    Private Sub ReloadSelectionGrid(ByVal sender As Object, ByVal e As System.EventArgs)

        Call Acrescenta(False)

    End Sub

End Class
