' Edits one quote: it loads a header and its item rows from QuoteService into the form's controls
' and the grdItens grid. It prices each row again through QuoteService whenever a grid cell, the
' client, the model or the table changes, and it saves or deletes the quote through the same
' service. Loading starts when txtCodigo's text changes: CarregaRegistro fills the controls and
' rows, calls CalculaContinuaColuna for each row, and then calls AtualizaTotais once. The flags
' _RecuperandoDados and _RefazGridItens hold back totals and row recalculation while a load is in
' progress. The intCol* fields are the grid column indexes that every reader and writer of
' grdItens shares.
Imports NORRARA
Imports NORRARA.Geral
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports QUAVOTRA.ResLib
Imports NORRARA.Numeros
Imports NORRARA.Licencas
Imports NORRARA.Dados.BaseDadosX
Imports NORRARA.Visual.WinForms.Base
Imports NORRARA.Visual.WinForms.ImageSinal

Partial Public NotInheritable Class SettingsForm
    ''' <summary>
    ''' Grid column indexes used by every TextMatrix access in this form. The code below decides
    ''' what each column holds: intColPerDesc holds the quantity, intColVlTotCusto the product
    ''' factor, intColPerMargLucro the quantity divided by that factor, intColVlMinRepasse the unit
    ''' price and intColVlMaxRepasse the row total.
    ''' </summary>
    Dim intColItem As Short = 0
    Dim intColArea As Short = 1
    Dim intColSubArea As Short = 2
    Dim intColDesrItem As Short = 3
    Dim intColVlVenda As Short = 4
    Dim intColVlCusto As Short = 5
    Dim intColQtd As Short = 6
    Dim intColVlTotVend As Short = 7
    Dim intColVlTotCusto As Short = 8
    Dim intColPerMargLucro As Short = 9
    Dim intColVlDesc As Short = 10
    Dim intColPerDesc As Short = 11
    Dim intColVlTot As Short = 12
    Dim intColTipoDesc As Short = 13
    Dim intColVlMinRepasse As Short = 14
    Dim intColVlMaxRepasse As Short = 15
    Dim intColVlRepasse As Short = 16
    ''' <summary>
    ''' Only ButtonClick uses this index, where it shows the same text as intColVlRepasse.
    ''' </summary>
    Dim intColRefeferRepasse As Short = 17

    ''' <summary>
    ''' CarregaRegistro sets this to True while it fills the form, and AtualizaTotais does nothing
    ''' while it is set. Totals are therefore computed once, after the last row is loaded, instead
    ''' of once per control change.
    ''' </summary>
    Dim _RecuperandoDados As Boolean = False
    ''' <summary>
    ''' CarregaRegistro sets this to True while it writes one row's cells. CalculaContinuaColuna
    ''' returns at once while it is set, so no row is priced while only some of its cells hold the
    ''' loaded values.
    ''' </summary>
    Dim _RefazGridItens As Boolean = False
    ''' <summary>
    ''' Initialize sets this at its end. Later calls then skip the whole setup unless ForcaInit is
    ''' passed.
    ''' </summary>
    Dim _InitControls As Boolean

#Region "Eventos Gerais"
    ''' <summary>
    ''' Stores the active tab so that Initialize can restore it through RestoreSelectedTab the next
    ''' time the form opens.
    ''' </summary>
    Private Sub SettingsForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormHelpers.SaveSelectedTab(tabPrincipal)
    End Sub
#End Region

#Region "Rotinas Passar/Gravar Dados"

    ''' <summary>
    ''' Deletes the quote whose code is in txtCodigo after the user confirms. The form is disabled
    ''' during the call so no other button can run while DeleteQuote works.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        If MsgBox_Pergunta(ResourceStrings.Lookup(735108292), MsgBoxStyle.OkOnly, String.Empty) Then
            Me.Enabled = False

            Dim strMsgErro As String = String.Empty
            Dim objService As New QuoteService
            Dim bytRet As Boolean

            bytRet = objService.DeleteQuote(Trim(txtCodigo.Text), strMsgErro)
            If Not bytRet Then
                ExibeErros(strMsgErro)
            End If

            Me.Enabled = True
            ' After a successful delete the indicator goes to ssEdicao. After a failed one it goes
            ' to ssVazio for a new record and to ssNormal otherwise, so the indicator keeps the
            ' state the record had.
            imgSinal.AlteraSinal(If(bytRet, enSinais.ssEdicao, If(imgSinal.Novo, enSinais.ssVazio, enSinais.ssNormal)))
        End If
    End Sub

    ''' <summary>
    ''' Builds a QuoteHeader from the controls and one QuoteItem per grid row, then saves them with
    ''' SaveQuote. The whole form stays disabled until the result has been shown.
    ''' </summary>
    Private Sub btnGravar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGravar.Click
        Me.Enabled = False

        Dim intItem As Integer
        Dim objOrcamento As QuoteService.QuoteHeader

        objOrcamento = New QuoteService.QuoteHeader

        ' A new record sends an empty code. After a successful save, whatever QuoteCode holds is
        ' copied back into txtCodigo.
        objOrcamento.QuoteCode = If(imgSinal.Novo, String.Empty, Trim(txtCodigo.Text))
        objOrcamento.QuoteId = AppRuntime.Config.Seller.GetId()
        objOrcamento.ClientId = CInt(Val(txtClienteCodigo.Text))

        Dim objLoader As New RecordLoader
        Dim strMsg As String
        Dim bytRet As Boolean
        Dim objCliente As RecordLoader.LoadedRecord
        objCliente = New RecordLoader.LoadedRecord
        Dim objService As QuoteService
        Dim strKey As String
        Dim strMsgErro As String = String.Empty

        strMsg = String.Empty

        ' The exempt flag, client name and tax id are filled only when RecordLoader returns
        ' TemRetorno. Otherwise they keep the values of a freshly created QuoteHeader.
        If objLoader.FillRecord(objOrcamento.ClientId, objCliente, strMsgErro) = TiposRetornos.TemRetorno Then
            objOrcamento.IsExempt = objCliente.IsFlagged
            objOrcamento.ClientName = objCliente.FirstText
            objOrcamento.ClientTaxId = objCliente.ThirdText
        End If

        objOrcamento.ClientContact = txtContato.Text
        objOrcamento.StartDate = dtpInicio.Value
        objOrcamento.Remarks = Trim(txtObservacoes.Text)
        objOrcamento.IncludeTax = rdbComImposto.Checked
        objOrcamento.TableId = CInt(Val(cboTabela.Text))
        objOrcamento.ModelId = CInt(Val(cboModelo.Text))
        objOrcamento.EndDate = dtpValidade.Value
        objOrcamento.Comments = Trim(txtComentario.Text)
        objOrcamento.Flagged = False
        objOrcamento.IsPaid = False
        objOrcamento.IsReserved = chkReservado.Checked

        objOrcamento.Items = New List(Of QuoteService.QuoteItem)

        objService = New QuoteService

        ' Each grid row becomes one item. The cells read here are the same ones
        ' CalculaContinuaColuna writes, so the saved figures match what the grid shows.
        For intItem = 0 To grdItens.RowsCount - 1
            strKey = grdItens.TextMatrix(intItem, intColItem)

            Dim douQtd As Double = ValEx(grdItens.TextMatrix(intItem, intColPerDesc), TiposNumerosValEx.cnFloat)
            Dim douCusto As Double = ValEx(grdItens.TextMatrix(intItem, intColVlTotVend), TiposNumerosValEx.cnFloat)
            Dim douValorTabela As Double = ValEx(grdItens.TextMatrix(intItem, intColVlDesc), TiposNumerosValEx.cnFloat)
            Dim douValorAjuste As Double = ValEx(grdItens.TextMatrix(intItem, intColTipoDesc), TiposNumerosValEx.cnFloat)
            ' Only the exact text used as the surcharge label in CarregaRegistro counts as
            ' Surcharge. Any other text, including an empty cell, becomes Discount.
            Dim tipoAjuste As QuoteService.AdjustmentKind = If(grdItens.TextMatrix(intItem, intColVlTot) <> ResourceStrings.Lookup(735061167), QuoteService.AdjustmentKind.Discount, QuoteService.AdjustmentKind.Surcharge)
            Dim douPreco As Double = ValEx(grdItens.TextMatrix(intItem, intColVlMinRepasse), TiposNumerosValEx.cnFloat)

            Dim objItem As QuoteService.QuoteItem = _
                    objService.BuildItem(
                        objOrcamento.ClientId, objOrcamento.ModelId, objOrcamento.IncludeTax, objOrcamento.TableId, _
                        strKey, douQtd, douCusto, douValorTabela, douValorAjuste, tipoAjuste, douPreco, CStr(True), True)
            ' The texts are set after BuildItem, using the same column-to-field pairs that
            ' CarregaRegistro uses in reverse: Category with intColVlVenda, Unit with
            ' intColSubArea and Brand with intColDesrItem.
            objItem.ProductCode = strKey
            objItem.Category = grdItens.TextMatrix(intItem, intColVlVenda)
            objItem.Unit = grdItens.TextMatrix(intItem, intColSubArea)
            objItem.Brand = grdItens.TextMatrix(intItem, intColDesrItem)

            objItem.Notes = String.Empty
            objOrcamento.Items.Add(objItem)
        Next

        ' If the save fails, strMsg names the field it rejected. The Select below moves focus to
        ' the control for that field so the user can correct it.
        bytRet = objService.SaveQuote(objOrcamento, imgSinal.Novo, strMsg, True, strMsgErro)
        If bytRet Then
            If txtCodigo.Text <> objOrcamento.QuoteCode Then
                txtCodigo.Text = objOrcamento.QuoteCode
            End If
        Else
            ExibeErros(strMsgErro)
            Select Case strMsg
                Case ResourceStrings.Lookup(735116193)
                    SelecionaObjeto(txtClienteCodigo, True, True)
                Case ResourceStrings.Lookup(735108248)
                    SelecionaObjeto(cboModelo, True, True)
                Case ResourceStrings.Lookup(735062267)
                    SelecionaObjeto(cboTabela, True, True)
                Case ResourceStrings.Lookup(735108230)
                    SelecionaObjeto(dtpInicio, True, True)
                Case ResourceStrings.Lookup(735108212)
                    SelecionaObjeto(dtpValidade, True, True)
            End Select
        End If

        Me.Enabled = True
        ' After a successful save the indicator goes to ssNormal. After a failed one it goes to
        ' ssVazio for a new record and to ssEdicao for an existing one.
        imgSinal.AlteraSinal(If(bytRet, enSinais.ssNormal, If(imgSinal.Novo, enSinais.ssVazio, enSinais.ssEdicao)))

        If bytRet Then
            ' Reloads the saved record so the grid shows the stored values, priced again row by
            ' row.
            CarregaRegistro()
        End If

        SelecionaObjeto(Me, True, True)
    End Sub

    Private Sub btnPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimeiro.Click
        MovimentaEventos(MovimentosTabelas.Primeiro)
    End Sub
    Private Sub btnAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        MovimentaEventos(MovimentosTabelas.Anterior)
    End Sub
    Private Sub btnProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProximo.Click
        MovimentaEventos(MovimentosTabelas.Proximo)
    End Sub
    Private Sub btnUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUltimo.Click
        MovimentaEventos(MovimentosTabelas.Ultimo)
    End Sub
    ''' <summary>
    ''' Moves between records through TBMovimenta. In the WHERE text, single quotes in the current
    ''' code are doubled so they cannot end the SQL literal early. TBMovimenta receives txtCodigo
    ''' itself, and any text it puts there reaches CarregaRegistro through txtCodigo_TextChanged.
    ''' </summary>
    Private Sub MovimentaEventos(ByVal enumMov As NORRARA.Dados.BaseDadosX.MovimentosTabelas)
        Dim objBDUsu As BaseDadosX = AppRuntime.GetDatabase()
        Dim strSQL As String = ResourceStrings.Lookup(735082604)
        Dim strWhere As String = ResourceStrings.Lookup(735108194) & Replace(Trim(txtCodigo.Text), "'", "''") & ResourceStrings.Lookup(735076448)
        Dim strName As String = ResourceStrings.Lookup(735103322)

        objBDUsu.TBMovimenta(strSQL, strWhere, strName, txtCodigo, enumMov, ResourceStrings.Lookup(735103322), False, String.Empty)
    End Sub

    ''' <summary>
    ''' Setting the code text raises TextChanged, which loads whatever LoadQuote returns for that
    ''' code. The indicator is set to ssVazio afterwards because CarregaRegistro sets its own state
    ''' at the end, and that state would otherwise replace ssVazio.
    ''' </summary>
    Public Sub NovoRegistro(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        txtCodigo.Text = ResourceStrings.Lookup(735108176)
        SelecionaObjeto(txtCodigo, True, True)
        imgSinal.AlteraSinal(enSinais.ssVazio)
    End Sub

#End Region

    ''' <summary>
    ''' The lookup dialog writes its choice into txtClienteCodigo. The TextChanged handler of that
    ''' box then refreshes the client fields and prices every row again.
    ''' </summary>
    Private Sub btnPesqCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPesqCliente.Click
        FormHelpers.ShowModalForm(ResourceStrings.Lookup(735082782), txtClienteCodigo, String.Empty, String.Empty, CriteriaForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' A choice written into txtCodigo loads that record through txtCodigo_TextChanged.
    ''' </summary>
    Private Sub btnPesqCodigo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPesqCodigo.Click
        FormHelpers.ShowModalForm(ResourceStrings.Lookup(735082618), txtCodigo, String.Empty, String.Empty, CriteriaForm.FieldSlot.None, String.Empty)
    End Sub

#Region "Eventos Gerais"
    Private Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Icon = AppResLib.RecIcone(ResourceStrings.Lookup(735054479))
        My.Forms.MainForm.UpdateWindowList(Me.Text, Name, False)

        ' Runs the one-time setup. Calling Initialize(True) elsewhere would rebuild the grid
        ' columns and reset the form to a new record.
        Initialize(False)
    End Sub

    Private Sub Form_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Name, False)
        ' Updates the main form's window list and then disposes the form, so the same instance
        ' cannot be shown again after it closes.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the model combo, configures the grid columns and the text boxes, and ends by starting
    ''' a new record. Apart from a forced call, it runs only once.
    ''' </summary>
    Public Sub Initialize(Optional ByVal ForcaInit As Boolean = False)
        If ForcaInit OrElse Not _InitControls Then
            Dim lstItens As List(Of String)
            Dim strItem As String
            Dim enumTipoUsuario As NORRARA.Licencas.Lorrania.TiposUsuarios

            imgSinal.Initialize(New Control() {txtCodigo})

            ' The combo stays disabled while it is filled because cboModelo_SelectedIndexChanged
            ' ignores changes while Enabled is False. This avoids refilling cboTabela for every
            ' item added.
            cboModelo.Enabled = False
            cboModelo.Items.Clear()

            Dim objService As New QuoteService

            lstItens = objService.ListQuoteSummaries(0)
            If Not lstItens Is Nothing Then
                For Each strItem In lstItens
                    cboModelo.Items.Add(strItem)
                Next
            End If

            If cboModelo.Items.Count > 0 Then
                cboModelo.SelectedIndex = 0
            End If

            cboModelo.Enabled = True
            ' Now that the combo is enabled, the handler is called directly once so that cboTabela
            ' gets the rules for the selected model.
            cboModelo_SelectedIndexChanged(Nothing, Nothing)

            enumTipoUsuario = AppRuntime.Config.CurrentUser.UserType
            ' Both print buttons are enabled only for the administrator user type. Other users
            ' keep whatever state the buttons have by default.
            If enumTipoUsuario = NORRARA.Licencas.Lorrania.TiposUsuarios.Administrador Then
                btnImprimir.PermiteImprimir(True)
                btnVisImpressao.PermiteImprimir(True)
            End If

            ' GridInitOk stays False while the columns are configured and is set to True only
            ' after all ConfigCol calls have run.
            grdItens.GridInitOk = False
            grdItens.ActivateContextMenu()

            grdItens.ConfigCol(ResourceStrings.Lookup(735062240), ResourceStrings.Lookup(735112239), NORRARA.Visual.WinForms.TiposDadosForms.FFNumerico, False, 0, True, Nothing, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735062229), New String("@"c, 60) & ResourceStrings.Lookup(735078529), NORRARA.Visual.WinForms.TiposDadosForms.FFAfabetico, True, 0, False, Nothing, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735069480), New String("@"c, 40) & ResourceStrings.Lookup(735078529), NORRARA.Visual.WinForms.TiposDadosForms.FFAfabetico, True, 0, False, Nothing, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735056298), ResourceStrings.Lookup(735112216), NORRARA.Visual.WinForms.TiposDadosForms.FFAfabetico, True, 0, False, Nothing, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735108167), ResourceStrings.Lookup(735108148), NORRARA.Visual.WinForms.TiposDadosForms.FFValor, True, 0, False, Nothing, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735108137), ResourceStrings.Lookup(735059126) & ReportFormatting.FormatPaddedLabel(True, True), NORRARA.Visual.WinForms.TiposDadosForms.FFValor, True, 0, False, Nothing, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735108116), ResourceStrings.Lookup(735059126) & ReportFormatting.BuildSignPrefixAlt(True), NORRARA.Visual.WinForms.TiposDadosForms.FFValor, False, 0, False, Nothing, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735108602), ResourceStrings.Lookup(735059126) & ReportFormatting.FormatPaddedLabelAlt(True, True), NORRARA.Visual.WinForms.TiposDadosForms.FFValor, True, 0, False, Nothing, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735108587), ResourceStrings.Lookup(735059126) & ReportFormatting.FormatPaddedLabelAlt(True, True), NORRARA.Visual.WinForms.TiposDadosForms.FFValor, False, 0, False, Nothing, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735108568), ResourceStrings.Lookup(735059126) & ReportFormatting.BuildSignPrefixAlt(True), NORRARA.Visual.WinForms.TiposDadosForms.FFValor, True, 0, False, Nothing, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735059114), ResourceStrings.Lookup(735059126) & ReportFormatting.BuildSignPrefixAlt(True), NORRARA.Visual.WinForms.TiposDadosForms.FFValor, False, 0, False, Nothing, False)
            ' The two labels offered by the adjustment combo column. The second one is the
            ' surcharge text that the rest of the form compares against to choose between
            ' Surcharge and Discount.
            Dim lstFormaDesconto(1) As String
            lstFormaDesconto(0) = ResourceStrings.Lookup(735078579)
            lstFormaDesconto(1) = ResourceStrings.Lookup(735061167)
            grdItens.ConfigCol(ResourceStrings.Lookup(735108540), String.Empty, NORRARA.Visual.WinForms.TiposDadosForms.FFCombo, False, 0, False, lstFormaDesconto, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735108530), ResourceStrings.Lookup(735059126) & ReportFormatting.BuildSignPrefixAlt(True), NORRARA.Visual.WinForms.TiposDadosForms.FFValor, False, 0, False, Nothing, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735108506), ResourceStrings.Lookup(735059126) & ReportFormatting.FormatPaddedLabel(True, True), NORRARA.Visual.WinForms.TiposDadosForms.FFValor, False, 0, False, Nothing, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735102834), ResourceStrings.Lookup(735059126) & ReportFormatting.BuildSignPrefix(True), NORRARA.Visual.WinForms.TiposDadosForms.FFValor, True, 0, False, Nothing, False)
            grdItens.ConfigCol(ResourceStrings.Lookup(735108488), New String("@"c, 10) & ResourceStrings.Lookup(735078529), NORRARA.Visual.WinForms.TiposDadosForms.FFAfabetico, True, 0, True, Nothing, False)

            grdItens.AllowUserInsertRemoveRows(True)

            grdItens.GridInitOk = True
            ' The column holding the reference text from CalculateQuotePrices starts hidden, and
            ' chkReferencia shows or hides it.
            CType(grdItens, DataGridView).Columns(intColVlRepasse).Visible = False
            ' Index 0 is set first, so the first tab stays selected if RestoreSelectedTab has
            ' nothing stored to apply.
            tabPrincipal.SelectedIndex = 0
            FormHelpers.RestoreSelectedTab(tabPrincipal)

            txtCodigo.Configura(NORRARA.Visual.WinForms.TiposDadosForms.FFAfabetico, btnPesqCodigo, Nothing, 0, False)

            txtComentario.Configura(NORRARA.Visual.WinForms.TiposDadosForms.FFNumerico, Nothing, Nothing, 0, False)

            txtClienteCodigo.Configura(NORRARA.Visual.WinForms.TiposDadosForms.FFAlfanumerico, btnPesqCliente, lnkCliente, 0, False)
            txtClienteCodigo.AtivaTimer(500)

            ' This must be the last step because starting a new record triggers a load that writes
            ' into the grid and the combos configured above.
            NovoRegistro(Nothing, Nothing)

            _InitControls = True
        End If
    End Sub
#End Region

#Region "Rotinas de conexão a outros formulários"

    ''' <summary>
    ''' Opens the child form. Only when ShowFormWindow returns True is the current client code
    ''' copied into its code box.
    ''' </summary>
    Public Sub OnLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCliente.LinkClicked
        Dim dlgResultado As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        Dim bytRet As Boolean = FormHelpers.ShowFormWindow(My.Forms.ChildForm, False, False, True, True, ResourceStrings.Lookup(735082782), dlgResultado)
        If bytRet Then
            My.Forms.ChildForm.txtCodigo.Text = txtClienteCodigo.Text
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Any change of the code text reloads the record, so each keystroke in txtCodigo runs a full
    ''' load.
    ''' </summary>
    Private Sub txtCodigo_TextChanged() Handles txtCodigo.TextChanged
        CarregaRegistro()
    End Sub

    ''' <summary>
    ''' Copies the quote for the current code into the controls and grid, then prices each row again
    ''' and updates the totals. Nothing happens while btnBloquear is checked.
    ''' </summary>
    Public Sub CarregaRegistro()
        Dim intRet As Integer
        Dim objItem As QuoteService.QuoteItem
        Dim objOrcamento As QuoteService.QuoteHeader
        Dim enumRet As TiposRetornos
        Dim objProduto As ProductLoader
        Dim objProdData As ProductLoader.ProductData
        Dim strMsgErro As String

        If Not btnBloquear.Checked Then
            Me.Enabled = False
            imgSinal.BloqueiaEventoForm = True

            Dim objService As New QuoteService

            objOrcamento = New QuoteService.QuoteHeader
            strMsgErro = String.Empty

            ' When LoadQuote reports Erro, the message is shown but loading continues, so the
            ' controls receive whatever objOrcamento holds after the call.
            enumRet = objService.LoadQuote(AppRuntime.Config.Seller.GetId(), Trim(txtCodigo.Text), objOrcamento, True, strMsgErro)

            If enumRet = TiposRetornos.Erro Then
                ExibeErros(strMsgErro)
            End If

            _RecuperandoDados = True

            With objOrcamento
                ' Setting the client code raises txtClienteCodigo_TextChanged, which queries the
                ' client, may select a table and prices the rows already in the grid. Its totals
                ' call is skipped because _RecuperandoDados is True.
                txtClienteCodigo.Text = CStr(.ClientId)
                txtClienteNome.Text = .ClientName

                txtContato.Text = .ClientContact

                dtpInicio.Value = .StartDate
                txtObservacoes.Text = .Remarks

                If .IncludeTax Then
                    rdbComImposto.Checked = True
                Else
                    rdbSemImposto.Checked = True
                End If

                ' The model is set before the table because changing the model refills cboTabela.
                ' The stored table is set afterwards, so it also replaces the table chosen from
                ' the client's record.
                cboModelo.SelectedIndex = LocalizaItemCombo(cboModelo, CStr(.ModelId), True, True, -1)
                cboTabela.SelectedIndex = LocalizaItemCombo(cboTabela, CStr(.TableId), True, True, -1)

                dtpValidade.Value = .EndDate
                txtComentario.Text = .Comments

                chkReservado.Checked = .IsReserved

                ' Redrawing is switched off while the grid is cleared and refilled, and switched
                ' back on after the totals are computed.
                grdItens.AutoRedraw = False
                grdItens.ClearRows()

                objProduto = New ProductLoader
                For Each objItem In .Items
                    _RefazGridItens = True
                    objProdData = New ProductLoader.ProductData

                    objProduto.LoadProduct(objItem.ProductCode, objProdData, String.Empty, False)

                    intRet = grdItens.AddRow()
                    grdItens.TextMatrix(intRet, intColItem) = objItem.ProductCode
                    grdItens.TextMatrix(intRet, intColSubArea) = objItem.Unit
                    grdItens.TextMatrix(intRet, intColDesrItem) = objItem.Brand
                    grdItens.TextMatrix(intRet, intColVlVenda) = objItem.Category
                    grdItens.TextMatrix(intRet, intColVlCusto) = CStr(objItem.ReserveTwo)
                    grdItens.TextMatrix(intRet, intColQtd) = CStr(objItem.FinalPrice)
                    grdItens.TextMatrix(intRet, intColVlRepasse) = objItem.Description
                    grdItens.TextMatrix(intRet, intColVlTotVend) = CStr(objItem.Cost)
                    ' The product's Discount value is stored as the row factor. The second
                    ' quantity column is the quantity divided by this factor, rounded to two
                    ' places: quantity 12 with factor 5 gives 2.4. With a factor of 0 or less the
                    ' quantity is shown unchanged.
                    grdItens.TextMatrix(intRet, intColVlTotCusto) = CStr(objProdData.Discount)
                    If objProdData.Discount <= 0 Then
                        grdItens.TextMatrix(intRet, intColPerMargLucro) = CStr(objItem.Quantity)
                    Else
                        grdItens.TextMatrix(intRet, intColPerMargLucro) = CStr(Math.Round(objItem.Quantity / objProdData.Discount, 2))
                    End If
                    grdItens.TextMatrix(intRet, intColVlDesc) = CStr(objItem.Surcharge)
                    grdItens.TextMatrix(intRet, intColPerDesc) = CStr(objItem.Quantity)
                    grdItens.TextMatrix(intRet, intColTipoDesc) = CStr(objItem.Discount)
                    grdItens.TextMatrix(intRet, intColVlTot) = If(objItem.Kind = QuoteService.AdjustmentKind.Surcharge, ResourceStrings.Lookup(735061167), ResourceStrings.Lookup(735078579))
                    grdItens.TextMatrix(intRet, intColVlMinRepasse) = CStr(objItem.BasePrice)
                    grdItens.TextMatrix(intRet, intColVlMaxRepasse) = CStr(objItem.GetTotal())
                    _RefazGridItens = False

                    ' intColVlMaxRepasse matches neither special case in CalculaContinuaColuna, so
                    ' the row is priced from the quantity, cost, adjustment value and adjustment
                    ' kind just written. The stored total from GetTotal is replaced by that
                    ' result.
                    CalculaContinuaColuna(intRet, intColVlMaxRepasse)
                Next
            End With

            _RecuperandoDados = False
            ' The flag is cleared first because AtualizaTotais does nothing while it is set.
            AtualizaTotais()

            objProduto = Nothing

            grdItens.AutoRedraw = True

            objOrcamento = Nothing

            ' The indicator shows ssNormal only when a record was found. No record and an error
            ' both leave the form in ssEdicao.
            If enumRet = TiposRetornos.TemRetorno Then
                imgSinal.AlteraSinal(enSinais.ssNormal)
            Else
                imgSinal.AlteraSinal(enSinais.ssEdicao)
            End If

            If grdItens.RowsCount > 0 Then
                grdItens.Row = 0
            End If

            imgSinal.BloqueiaEventoForm = False
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Looks up the client by the numeric value of the code box. Because Val is used, the SQL only
    ''' ever gets a number, and text that is not numeric becomes 0.
    ''' </summary>
    Private Sub txtClienteCodigo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtClienteCodigo.TextChanged
        Dim rsCliente As Recordset = Nothing
        Dim objBD As BaseDadosX = AppRuntime.GetDatabase()
        Dim strSQL As String = ResourceStrings.Lookup(735108467) & CStr(Val(txtClienteCodigo.Text))
        Dim intRow As Integer
        Dim strMsgErro As String = String.Empty

        ' When a row is returned, the client's name and contact are filled and that client's table
        ' is selected. When none is returned, name and contact are cleared and the table selection
        ' stays as it was.
        If objBD.TBExecutaSql(strSQL, rsCliente, strMsgErro, True, String.Empty, False) > 0 Then
            txtClienteNome.Text = CStr(rsCliente.Value(ResourceStrings.Lookup(735083672)))
            txtContato.Text = CStr(rsCliente.Value(ResourceStrings.Lookup(735072827)))
            cboTabela.SelectedIndex = LocalizaItemCombo(cboTabela, CStr(rsCliente.ValueInteger(ResourceStrings.Lookup(735056959))), True, True, -1)
        Else
            txtClienteNome.Text = String.Empty
            txtContato.Text = String.Empty
        End If
        rsCliente = Nothing

        ' Prices depend on the client, so each row is priced again starting from the quantity
        ' column, and then the totals are refreshed.
        For intRow = 0 To grdItens.RowsCount - 1
            CalculaContinuaColuna(intRow, intColPerDesc)
        Next
        AtualizaTotais()
    End Sub

    ''' <summary>
    ''' Prices one grid row. intCol is the column that changed and decides two things: which of the
    ''' two quantity columns is the source, and whether a typed unit price is turned back into a
    ''' cost and an adjustment. It does nothing while _RefazGridItens is set.
    ''' </summary>
    Private Sub CalculaContinuaColuna(ByVal intRow As Integer, ByVal intCol As Short)
        If Not _RefazGridItens Then
            Dim douPercCalculo As Double
            Dim douQtd As Double = 0
            Dim douValorAjuste As Double
            Dim douCusto As Double = 0
            douValorAjuste = 0
            Dim douQtdEmbalagem As Double = 0
            Dim tipoAjuste As QuoteService.AdjustmentKind
            Dim lstPrecos As List(Of QuoteService.CalculatedItem)
            Dim douMargem As Double
            Dim douPreco As Double = 0

            tipoAjuste = QuoteService.AdjustmentKind.Discount
            Dim douFator As Double = ValEx(grdItens.TextMatrix(intRow, intColVlTotCusto), TiposNumerosValEx.cnFloat)
            Dim strKey As String = grdItens.TextMatrix(intRow, intColItem)

            ' When the second quantity column is edited, the quantity becomes that value times the
            ' factor, rounded to two places: 3 with factor 2.5 gives 7.5. Otherwise the quantity
            ' is the source and the second column is derived from it. Each cell is written back
            ' with its parsed number so the text is normalised.
            If intCol = intColPerMargLucro Then
                douQtdEmbalagem = ValEx(grdItens.TextMatrix(intRow, intColPerMargLucro), TiposNumerosValEx.cnFloat)
                grdItens.TextMatrix(intRow, intColPerMargLucro) = douQtdEmbalagem.ToString()
                If douFator <= 0 Then
                    douQtd = douQtdEmbalagem
                Else
                    douQtd = Math.Round(douQtdEmbalagem * douFator, 2)
                End If
                grdItens.TextMatrix(intRow, intColPerDesc) = douQtd.ToString()
            Else
                douQtd = ValEx(grdItens.TextMatrix(intRow, intColPerDesc), TiposNumerosValEx.cnFloat)
                grdItens.TextMatrix(intRow, intColPerDesc) = douQtd.ToString()
                If douFator <= 0 Then
                    douQtdEmbalagem = douQtd
                Else
                    douQtdEmbalagem = Math.Round(douQtd / douFator, 2)
                End If
                grdItens.TextMatrix(intRow, intColPerMargLucro) = douQtdEmbalagem.ToString()
            End If

            douCusto = ValEx(grdItens.TextMatrix(intRow, intColVlTotVend), TiposNumerosValEx.cnFloat)
            grdItens.TextMatrix(intRow, intColVlTotVend) = douCusto.ToString()

            Dim lstBase As List(Of QuoteService.CalculatedItem)
            Dim objService As QuoteService
            Dim strMsgCalc As String
            Dim douValorTabela As Double
            Dim strReferencia As String
            Dim douMargemValor, douPrecoArredondado As Double
            Dim objProdData As ProductLoader.ProductData
            Dim strMsgErro As String = String.Empty

            objService = New QuoteService
            ' The table amount depends on the product and the quantity. It is fed into the pricing
            ' calls below and shown formatted to two decimals in intColVlDesc.
            douValorTabela = objService.GetTableAmount(strKey, douQtd, strMsgErro)
            Dim douTotal As Double

            ' When the unit price was typed, a first pricing call with zero cost, zero table
            ' amount and zero adjustment gives a baseline price. The typed price is compared with
            ' it to work out a percentage, and the table amount is added to that percentage.
            If intCol = intColVlMinRepasse Then
                douPreco = ValEx(grdItens.TextMatrix(intRow, intColVlMinRepasse), TiposNumerosValEx.cnFloat)

                strMsgCalc = String.Empty
                lstBase = objService.CalculateQuotePrices(
                    CInt(Val(txtClienteCodigo.Text)), rdbComImposto.Checked, _
                    CInt(Val(cboTabela.Text)), strKey, CInt(Val(cboModelo.Text)), _
                    0, 0, 0, QuoteService.AdjustmentKind.Discount, String.Empty, strMsgCalc)

                If Not lstBase Is Nothing AndAlso lstBase.Count > 0 Then
                    douPercCalculo = 100 - CalculaBasePercentual(CDbl(lstBase(0).RoundedPrice), douPreco)

                    douPercCalculo += douValorTabela

                    douMargem = 0

                    Dim objProduto As New ProductLoader
                    objProdData = New ProductLoader.ProductData
                    strMsgCalc = String.Empty
                    If objProduto.LoadProduct(strKey, objProdData, strMsgCalc, True) = TiposRetornos.TemRetorno Then
                        Dim douPrecoMaximo As Double = CDbl(objProdData.MaximumPrice)
                        douMargem = CDbl(objProdData.Margin)
                    End If

                    ' With percentage p and product margin m: a negative p becomes a surcharge of
                    ' |p| with cost 0, so -4 gives a surcharge of 4. Otherwise p goes to the cost
                    ' column up to m, and the remainder becomes the discount: p 15 with m 10 gives
                    ' cost 10 and adjustment 5. When p or m is 0, all of p goes to the cost.
                    If douPercCalculo < 0 Then
                        tipoAjuste = QuoteService.AdjustmentKind.Surcharge
                        douCusto = 0
                        douValorAjuste = Math.Abs(douPercCalculo)
                    Else
                        tipoAjuste = QuoteService.AdjustmentKind.Discount
                        If douPercCalculo = 0 OrElse douMargem = 0 OrElse douPercCalculo <= douMargem Then
                            douCusto = douPercCalculo
                            douValorAjuste = 0
                        Else
                            douCusto = douMargem
                            douValorAjuste = Math.Abs(douMargem - douPercCalculo)
                        End If
                    End If
                    grdItens.TextMatrix(intRow, intColVlTotVend) = douCusto.ToString()
                    lstBase = Nothing
                Else
                    ' With no baseline price the adjustment is 0 and the cost keeps the value read
                    ' from its column.
                    douValorAjuste = 0
                End If
            Else
                douValorAjuste = ValEx(grdItens.TextMatrix(intRow, intColTipoDesc), TiposNumerosValEx.cnFloat)
            End If
            grdItens.TextMatrix(intRow, intColTipoDesc) = douValorAjuste.ToString()

            ' On the typed-price path the kind chosen above is written to the grid. On every other
            ' path the kind is read from the grid cell, where any text other than the surcharge
            ' label means Discount.
            If intCol = intColVlMinRepasse Then
                If tipoAjuste = QuoteService.AdjustmentKind.Surcharge Then
                    grdItens.SetTextMatrix(intRow, intColVlTot, ResourceStrings.Lookup(735061167))
                Else
                    grdItens.SetTextMatrix(intRow, intColVlTot, ResourceStrings.Lookup(735078579))
                End If
            Else
                tipoAjuste = If(grdItens.TextMatrix(intRow, intColVlTot) <> ResourceStrings.Lookup(735061167), QuoteService.AdjustmentKind.Discount, QuoteService.AdjustmentKind.Surcharge)
            End If

            strReferencia = String.Empty
            strMsgCalc = String.Empty
            ' Final pricing with the resolved cost, table amount and adjustment. The reference
            ' text returned in strReferencia goes to the hidden column.
            lstPrecos = objService.CalculateQuotePrices(
                CInt(Val(txtClienteCodigo.Text)), rdbComImposto.Checked,
                CInt(Val(cboTabela.Text)), strKey, CInt(Val(cboModelo.Text)), _
                douCusto, douValorTabela, douValorAjuste, tipoAjuste, strMsgCalc, strReferencia)

            douMargemValor = 0
            douPrecoArredondado = 0

            ' When no price comes back, the margin value and the rounded price stay 0. The unit
            ' price stays 0 too, except on the typed-price path, where it keeps the typed value.
            If Not lstPrecos Is Nothing AndAlso lstPrecos.Count > 0 Then
                douPreco = CDbl(lstPrecos(0).NetPrice)
                douMargemValor = CDbl(lstPrecos(0).MarginValue)
                douPrecoArredondado = CDbl(lstPrecos(0).RoundedPrice)
            End If

            ' The row total is quantity times net price, so 7.5 × 4 gives 30. AtualizaTotais adds
            ' these totals together.
            douTotal = douQtd * douPreco
            grdItens.TextMatrix(intRow, intColVlMinRepasse) = douPreco.ToString()
            grdItens.TextMatrix(intRow, intColVlDesc) = Formata_Numeros(douValorTabela.ToString(), 2, False, String.Empty)
            grdItens.TextMatrix(intRow, intColVlRepasse) = strReferencia
            grdItens.TextMatrix(intRow, intColVlCusto) = douMargemValor.ToString()
            grdItens.TextMatrix(intRow, intColQtd) = douPrecoArredondado.ToString()
            grdItens.TextMatrix(intRow, intColVlMaxRepasse) = douTotal.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Adds up the row totals into txtTotal and each row's CalculaPercentual result (row total
    ''' against intColVlCusto) into txtTotalPerc, both formatted to two decimals. The percentages
    ''' are summed row by row without weighting. Nothing happens while a load is in progress.
    ''' </summary>
    Public Sub AtualizaTotais()
        If Not _RecuperandoDados Then
            Dim intRow As Integer
            Dim douTotVenda As Double = 0
            Dim douPercTotDesc As Double = 0
            Dim douVal As Double

            For intRow = 0 To grdItens.RowsCount - 1
                douVal = ValEx(grdItens.TextMatrix(intRow, intColVlMaxRepasse), TiposNumerosValEx.cnFloat)

                douTotVenda += douVal

                douPercTotDesc += CalculaPercentual(douVal, ValEx(grdItens.TextMatrix(intRow, intColVlCusto), TiposNumerosValEx.cnFloat), False, False)
            Next

            txtTotal.Text = Formata_Numeros(douTotVenda.ToString, 2, False, String.Empty)
            txtTotalPerc.Text = Formata_Numeros(douPercTotDesc.ToString, 2, False, String.Empty)
        End If
    End Sub

    Private Sub btnVisImpressao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisImpressao.Click
        ' Stops with a message when no stored record matches the code, using the same
        ' quote-doubled WHERE text as navigation.
        If Not AppRuntime.GetDatabase().TBRegistroExiste(ResourceStrings.Lookup(735082604), ResourceStrings.Lookup(735108194) & Replace(Trim(txtCodigo.Text), "'", "''") & ResourceStrings.Lookup(735076448), True, ResourceStrings.Lookup(735075676)) Then
            Geral.MsgBox(ResourceStrings.Lookup(735108403), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Me.Enabled = False

        Dim intOpcao As Integer
        Dim strRelatorio As String
        Dim objSelecao As Object = New Object() {}
        Dim objPrinter As ReceiptPrinter

        ' The selection list offers one entry, and -1 means the user cancelled, in which case the
        ' form is re-enabled before returning.
        intOpcao = ReportFormatting.SelectRecordFromList(New String() {ResourceStrings.Lookup(735108366)}, objSelecao, Me.Name, 0, 0, String.Empty, False)
        If intOpcao = -1 Then
            Me.Enabled = True
            Exit Sub
        End If

        objPrinter = New ReceiptPrinter

        Dim strMsg As String
        Dim bytOk As Boolean

        ' The report is built and sent only for option 1. It is added to the preview form only
        ' when BuildReport returns non-blank text, and RunPrintJob then runs in text mode.
        If intOpcao = 1 Then
            ReportFormatting.ShowPrintPreview(QUAVOTRA.Visual.ModosImpressao.Texto)

            strMsg = String.Empty
            strRelatorio = objPrinter.BuildReport(Trim(txtCodigo.Text), strMsg)
            If Trim(strRelatorio) <> String.Empty Then
                My.Forms.ReportPreviewForm.Copies = CInt(Val(txtClienteCodigo.Text))
                strMsg = String.Empty
                bytOk = True
                My.Forms.ReportPreviewForm.AddContent(strRelatorio, strMsg, bytOk, False)
            End If
            objPrinter = Nothing

            ReportFormatting.RunPrintJob(QUAVOTRA.Visual.ModosImpressao.Texto, True, False, False, String.Empty, False)
        End If

        Me.Enabled = True

        objPrinter = Nothing

        Me.BringToFront()

        SelecionaObjeto(Me, True, True)
    End Sub

    ''' <summary>
    ''' Switches AppRuntime.OutputKind to the printer around the shared preview handler and sets it
    ''' back to the screen afterwards, also when the handler returns early.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        AppRuntime.OutputKind = QUAVOTRA.Visual.TiposSaida.Impressora

        btnVisImpressao_Click(btnVisImpressao, New EventArgs())

        AppRuntime.OutputKind = QUAVOTRA.Visual.TiposSaida.Tela
    End Sub

#Region "Operações com o Grid de Itens"

    ''' <summary>
    ''' The intColArea button opens a product search and writes the chosen text into the item
    ''' column. Cancelling the search sets bytAborta. Both reference columns show the hidden
    ''' reference text in a message box.
    ''' </summary>
    Private Sub grdItens_ButtonClick(ByVal intRow As Integer, ByVal intCol As Short, ByRef bytAborta As Boolean) Handles grdItens.ButtonClick
        If intRow >= 0 Then
            Select Case intCol
                Case intColArea
                    Dim objFltItem As NORRARA.Visual.ItemText
                    objFltItem = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormHelpers.ShowModalForm(ResourceStrings.Lookup(735083195), objFltItem, String.Empty, String.Empty, CriteriaForm.FieldSlot.None, String.Empty) Then
                        grdItens.TextMatrix(intRow, intColItem) = objFltItem.Text
                    Else
                        bytAborta = True
                    End If
                    objFltItem = Nothing
                Case intColVlRepasse, intColRefeferRepasse
                    Geral.MsgBox(grdItens.TextMatrix(intRow, intColVlRepasse), MsgBoxStyle.Information, String.Empty)
            End Select
        End If
    End Sub

    Private Sub grdItens_Change(ByVal intRow As Integer, ByVal intCol As Short, ByVal bytChangedRecord As Boolean) Handles grdItens.Change
        ' A change reported with both row and column at -1 only refreshes the totals.
        If intRow = -1 AndAlso intCol = -1 Then
            AtualizaTotais()
        End If

        If intRow >= 0 Then
            Select Case intCol
                Case intColItem
                    ' Change events are locked while the defaults are written, so the cell writes
                    ' below do not call this handler again for each column.
                    grdItens.LockChangeEvent = True

                    Dim objProduto As New ProductLoader
                    Dim objProdData As ProductLoader.ProductData
                    objProdData = New ProductLoader.ProductData
                    Dim strMsg As String = String.Empty

                    ' A found product fills the descriptive texts and the factor, sets the
                    ' quantity to 1 and clears the price columns. An error or a missing product
                    ' clears the texts and sets the quantity to 0. All three cases reset the kind
                    ' to the non-surcharge label.
                    Select Case objProduto.LoadProduct(grdItens.TextMatrix(intRow, intColItem), objProdData, strMsg, True)
                        Case TiposRetornos.TemRetorno
                            grdItens.SetTextMatrix(intRow, intColSubArea, objProdData.Reference)
                            grdItens.SetTextMatrix(intRow, intColDesrItem, objProdData.Classification)
                            grdItens.SetTextMatrix(intRow, intColVlVenda, objProdData.SearchName)
                            grdItens.SetTextMatrix(intRow, intColVlCusto, 0)
                            grdItens.SetTextMatrix(intRow, intColQtd, 0)
                            grdItens.SetTextMatrix(intRow, intColVlRepasse, 0)
                            grdItens.SetTextMatrix(intRow, intColVlTotVend, 0)
                            grdItens.SetTextMatrix(intRow, intColVlTotCusto, CStr(objProdData.Discount))
                            grdItens.SetTextMatrix(intRow, intColPerMargLucro, 0)
                            grdItens.SetTextMatrix(intRow, intColVlDesc, 0)
                            grdItens.SetTextMatrix(intRow, intColPerDesc, 1)
                            grdItens.SetTextMatrix(intRow, intColVlTot, ResourceStrings.Lookup(735078579))
                            grdItens.SetTextMatrix(intRow, intColTipoDesc, 0)
                            grdItens.SetTextMatrix(intRow, intColVlMinRepasse, 0)
                            grdItens.SetTextMatrix(intRow, intColVlMaxRepasse, 0)
                        Case TiposRetornos.Erro
                            ExibeErros(strMsg)

                            grdItens.SetTextMatrix(intRow, intColSubArea, String.Empty)
                            grdItens.SetTextMatrix(intRow, intColDesrItem, String.Empty)
                            grdItens.SetTextMatrix(intRow, intColVlVenda, String.Empty)
                            grdItens.SetTextMatrix(intRow, intColVlCusto, 0)
                            grdItens.SetTextMatrix(intRow, intColQtd, 0)
                            grdItens.SetTextMatrix(intRow, intColVlRepasse, 0)
                            grdItens.SetTextMatrix(intRow, intColVlTotVend, 0)
                            grdItens.SetTextMatrix(intRow, intColVlTotCusto, 0)
                            grdItens.SetTextMatrix(intRow, intColPerMargLucro, 0)
                            grdItens.SetTextMatrix(intRow, intColVlDesc, 0)
                            grdItens.SetTextMatrix(intRow, intColPerDesc, 0)
                            grdItens.SetTextMatrix(intRow, intColVlTot, ResourceStrings.Lookup(735078579))
                            grdItens.SetTextMatrix(intRow, intColTipoDesc, 0)
                            grdItens.SetTextMatrix(intRow, intColVlMinRepasse, 0)
                            grdItens.SetTextMatrix(intRow, intColVlMaxRepasse, 0)
                        Case Else
                            grdItens.SetTextMatrix(intRow, intColSubArea, String.Empty)
                            grdItens.SetTextMatrix(intRow, intColDesrItem, String.Empty)
                            grdItens.SetTextMatrix(intRow, intColVlVenda, String.Empty)
                            grdItens.SetTextMatrix(intRow, intColVlCusto, 0)
                            grdItens.SetTextMatrix(intRow, intColQtd, 0)
                            grdItens.SetTextMatrix(intRow, intColVlRepasse, 0)
                            grdItens.SetTextMatrix(intRow, intColVlTotVend, 0)
                            grdItens.SetTextMatrix(intRow, intColVlTotCusto, 0)
                            grdItens.SetTextMatrix(intRow, intColPerMargLucro, 0)
                            grdItens.SetTextMatrix(intRow, intColVlDesc, 0)
                            grdItens.SetTextMatrix(intRow, intColPerDesc, 0)
                            grdItens.SetTextMatrix(intRow, intColVlTot, ResourceStrings.Lookup(735078579))
                            grdItens.SetTextMatrix(intRow, intColTipoDesc, 0)
                            grdItens.SetTextMatrix(intRow, intColVlMinRepasse, 0)
                            grdItens.SetTextMatrix(intRow, intColVlMaxRepasse, 0)
                    End Select
                    grdItens.LockChangeEvent = False
                    ' After the lock is released, the row is priced through the quantity path,
                    ' which also refreshes the totals.
                    grdItens_Change(intRow, intColPerDesc, False)
                ' Edits to these columns price the row again, with intCol telling
                ' CalculaContinuaColuna which value is the source, and then update the totals.
                Case intColPerDesc, intColPerMargLucro, intColVlTotVend, _
                    intColTipoDesc, intColVlMinRepasse, intColVlTot
                    CalculaContinuaColuna(intRow, intCol)
                    AtualizaTotais()
            End Select
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Refills cboTabela with the rules for the selected model and keeps the previously selected
    ''' table if it is still listed. It is skipped while cboModelo is disabled, as during
    ''' Initialize's fill.
    ''' </summary>
    Private Sub cboModelo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboModelo.SelectedIndexChanged
        Dim lstRegras As List(Of PermissionLoader.PermissionRecord)
        Dim objRegra As PermissionLoader.PermissionRecord
        Dim intCodTabelaAtual As Integer
        Dim objBD As BaseDadosX
        Dim strMsg As String

        If cboModelo.Enabled Then
            ' Val reads the leading number of the combo text, which is the RuleId each entry
            ' begins with.
            intCodTabelaAtual = CInt(Val(cboTabela.Text))
            cboTabela.Items.Clear()

            objBD = AppRuntime.GetDatabase()
            Dim objPermissao As New PermissionLoader(objBD)
            AppRuntime.SetDatabase(objBD)

            lstRegras = Nothing
            strMsg = String.Empty

            If objPermissao.LoadRules(CInt(Val(cboModelo.Text)), 0, lstRegras, strMsg) = TiposRetornos.TemRetorno Then
                For Each objRegra In lstRegras
                    cboTabela.Items.Add(CStr(objRegra.RuleId) & ResourceStrings.Lookup(735080357) & objRegra.Label)
                Next
            End If
            lstRegras = Nothing
            If cboTabela.Items.Count > 0 Then
                cboTabela.SelectedIndex = LocalizaItemCombo(cboTabela, CStr(intCodTabelaAtual), True, True, -1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A different table changes the prices, so every row is priced again through the general path
    ''' and the totals are refreshed. Nothing happens while the combo is disabled.
    ''' </summary>
    Private Sub cboTabela_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTabela.SelectedIndexChanged
        If cboTabela.Enabled Then
            Dim itemLucPer As Integer

            For itemLucPer = 0 To grdItens.RowsCount - 1
                CalculaContinuaColuna(itemLucPer, intColVlMaxRepasse)
            Next

            AtualizaTotais()
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the column holding the reference text returned by the last pricing call.
    ''' </summary>
    Private Sub chkReferencia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReferencia.CheckedChanged
        DirectCast(grdItens, DataGridView).Columns(intColVlRepasse).Visible = chkReferencia.Checked
    End Sub
End Class
