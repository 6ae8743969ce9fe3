' Maintains one keyed record and its list of item rows. Setting the key reloads the record's
' fields and, unless the lock button is checked, refills the item grid from a SQL query. Saving
' checks the key and every grid row against lookup tables, writes the notes, then deletes and
' rewrites all item rows for that key. Column 0 of the grid holds a row kind, read everywhere as
' Val of the cell equal to 1 or not; it picks the lookup table, the lookup dialog, the linked form
' and whether columns 4 and 5 are editable. StatusFlag is switched off during reloads and
' signalled after each load, save, delete and new-entry action. Initialize must run before use,
' and FormLoad calls it once.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual

Partial Public NotInheritable Class RegistryForm

#Region "Eventos do formulário"

    ''' <summary>
    ''' Deletes the item rows stored for the current key, after an access check in delete mode. The
    ''' key must exist in the main table and have at least one matching row in the items table. Each
    ''' missing case shows its own warning.
    ''' </summary>
    Private Sub Exclui(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click

        ' Stays False on both warning paths. The flag at the end then keeps its grey or valid
        ' state instead of marking the data as edited.
        Dim resExclusao As Boolean

        ' Exclui os itens do registro
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646727), StringResources.GetCachedString(1276644140), DialogMode.Exclusao, True, String.Empty, False) Then
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), _
                                                             StringResources.GetCachedString(1276648071) & TextoSql(KeyBox.Text) & StringResources.GetCachedString(1276645316), _
                                                             True, StringResources.GetCachedString(1276682617)) Then
                Geral.MsgBox(StringResources.GetCachedString(1276631641), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, String.Empty)

            ElseIf Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276758369), _
                                                                 StringResources.GetCachedString(1276645115) & TextoSql(KeyBox.Text) & StringResources.GetCachedString(1276645316), _
                                                                 True, StringResources.GetCachedString(1276682617)) Then
                ' Reached when the key exists but no item row matches it, so there is nothing to
                ' delete.
                Geral.MsgBox(StringResources.GetCachedString(1275745520), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, String.Empty)
            Else
                ' The form is disabled only around the delete call, so nothing can be edited while
                ' it runs.
                Me.Enabled = False
                ' The filter uses the quoted TextoSql form of the key, while the fourth text
                ' argument is built from the raw KeyBox.Text.
                resExclusao = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276758369), _
                                                                       StringResources.GetCachedString(1276645115) & TextoSql(KeyBox.Text) & StringResources.GetCachedString(1276645316), _
                                                                       True, True, True, _
                                                                       StringResources.GetCachedString(1275745287) & KeyBox.Text & StringResources.GetCachedString(1276120056), _
                                                                       String.Empty, String.Empty)
                Me.Enabled = True
            End If

            ' Muda o status da flag de informação
            StatusFlag.Signal(If(resExclusao, InfoFlag.Flags.DadosEditados, _
                                 If(StatusFlag.IsGray, InfoFlag.Flags.DadosInvalidos, _
                                                       InfoFlag.Flags.DadosValidos)))
        End If

    End Sub ' Exclui

    ''' <summary>
    ''' Saves in stages and stops at the first failure, with a warning and focus on the field at
    ''' fault. The stages are: an access check in edit mode, then the key must exist in the main
    ''' table, then the key's field read there must not be above 1, then the grid must have rows and
    ''' no duplicates in column 1, then each row's code must exist in the table for its kind. Only
    ''' after all of these pass are the notes written, the old item rows deleted and every grid row
    ''' written again.
    ''' </summary>
    Private Sub Grava(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        ' The grid is zero-based, but messages and the stored sequence field number rows from
        ' lnItem + 1.
        Dim lnItem As Integer

        'Grava o registro
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646727), StringResources.GetCachedString(1276644140), DialogMode.Edicao, True, String.Empty, False) Then

            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), _
                                                             StringResources.GetCachedString(1276648071) & TextoSql(KeyBox.Text) & StringResources.GetCachedString(1276645316), _
                                                             True, StringResources.GetCachedString(1276682617)) Then
                Geral.MsgBox(StringResources.GetCachedString(1276631641), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, String.Empty)
                Forms.Foco(KeyBox, True, True)

            Else

                ' Confere o campo da unidade
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & TextoSql(KeyBox.Text) & StringResources.GetCachedString(1276645316), False)) > 1 Then
                    ' Val above 1 rejects the key. A value of 0 or 1, an empty result, or
                    ' non-numeric text (which Val turns into 0) all pass. Kind-1 item rows must
                    ' instead have exactly 2 in the same field.
                    Geral.MsgBox(StringResources.GetCachedString(1275745406), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, String.Empty)
                    Forms.Foco(KeyBox, True, True)
                Else

                    'Pelo menos um item tem que ser preenchido
                    If ItemsGrid.Rows <= 0 Then
                        ' Rows <= 0 covers an empty grid, so the duplicate check only runs once at
                        ' least one row exists.
                        Geral.MsgBox(StringResources.GetCachedString(1275745670), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, String.Empty)
                        Forms.Foco(ItemsGrid, True, True)
                    Else

                        'Não pode haver itens repetidos
                        If Not ItemsGrid.HasDuplicate(New Integer() {1}, StringResources.GetCachedString(1275745769), Nothing) Then
                            ' Duplicates are checked on column 1 alone. From here on, every early
                            ' exit re-enables the form before Exit Sub. Any new exit path in the
                            ' loop must do the same, or the form stays disabled.
                            Me.Enabled = False
                            ' This first pass only checks rows. Nothing is written until the whole
                            ' grid passes, so a bad row late in the grid leaves the stored data as
                            ' it was.
                            For lnItem = 0 To ItemsGrid.Rows - 1

                                ' Kind-1 rows name codes from the same main table as the key and
                                ' must also pass the field check below. Other rows must exist in
                                ' the separate item table.
                                If Val(ItemsGrid.TextMatrix(lnItem, 0)) = 1 Then
                                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), _
                                                                                     StringResources.GetCachedString(1276648071) & TextoSql(ItemsGrid.TextMatrix(lnItem, 1)) & StringResources.GetCachedString(1276645316), _
                                                                                     True, StringResources.GetCachedString(1276682617)) Then
                                        ' Row numbers in messages are one-based: lnItem 0 is
                                        ' reported as row 1. Column 1 of the failing row is
                                        ' selected before focus, so the user lands on its code.
                                        Geral.MsgBox(StringResources.GetCachedString(1275745554) & (lnItem + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, String.Empty)
                                        ItemsGrid.Row = lnItem
                                        ItemsGrid.Col = 1
                                        Forms.Foco(ItemsGrid, True, True)
                                        Me.Enabled = True
                                        Exit Sub
                                    Else
                                        ' Confere o campo da unidade do item
                                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & TextoSql(ItemsGrid.TextMatrix(lnItem, 1)) & StringResources.GetCachedString(1276645316), False)) <> 2 Then
                                            ' Any value other than 2 rejects the row, including
                                            ' empty text, which Val turns into 0.
                                            Geral.MsgBox(StringResources.GetCachedString(1276635612) & (lnItem + 1) & StringResources.GetCachedString(1275745608), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, String.Empty)
                                            ItemsGrid.Row = lnItem
                                            ItemsGrid.Col = 1
                                            Forms.Foco(ItemsGrid, True, True)
                                            Me.Enabled = True
                                            Exit Sub
                                        End If
                                    End If
                                ElseIf Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276758107), _
                                                                                     StringResources.GetCachedString(1276648071) & TextoSql(ItemsGrid.TextMatrix(lnItem, 1)) & StringResources.GetCachedString(1276645316), _
                                                                                     True, StringResources.GetCachedString(1276682617)) Then
                                    ' Same handling as the kind-1 failure: one-based row number,
                                    ' code cell selected, form re-enabled, then exit.
                                    Geral.MsgBox(StringResources.GetCachedString(1275744946) & (lnItem + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, String.Empty)
                                    ItemsGrid.Row = lnItem
                                    ItemsGrid.Col = 1
                                    Forms.Foco(ItemsGrid, True, True)
                                    Me.Enabled = True
                                    Exit Sub
                                End If

                            Next

                            ' Grava a parte principal do registro
                            If Not AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276685106), _
                                                                            New String() {StringResources.GetCachedString(1275744924)}, _
                                                                            New String() {NotesBox.Text}, _
                                                                            StringResources.GetCachedString(1276648071) & TextoSql(KeyBox.Text) & StringResources.GetCachedString(1276645316), _
                                                                            True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), _
                                                                            True, False, False, String.Empty, String.Empty) Then
                                ' If the main write fails, the stored items stay as they were. The
                                ' delete and rewrite of items below only run after this write
                                ' succeeds.
                                Me.Enabled = True
                                Exit Sub
                            Else

                                ' Apaga os itens anteriormente gravados
                                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276758369), _
                                                                         StringResources.GetCachedString(1276645115) & TextoSql(KeyBox.Text) & StringResources.GetCachedString(1276645316), _
                                                                         False, True, True, StringResources.GetCachedString(1276647978), _
                                                                         String.Empty, String.Empty)

                                ' Grava os itens do registro
                                For lnItem = 0 To ItemsGrid.Rows - 1
                                    ' Each row stores its one-based position, its code, the key,
                                    ' the column 4 number run through ReportHelper.FormatUnitCell,
                                    ' the column 5 text run through DataHora.ConvHoraDecimal and
                                    ' Numeros.ValEx, and a kind string chosen by Val of column 0.
                                    ' The filter joins the key and the row's code. All old items
                                    ' for the key were deleted just before, so rows removed from
                                    ' the grid are gone from the table after the save.
                                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276758369), _
                                                                             New String() {StringResources.GetCachedString(1276989734), _
                                                                                           StringResources.GetCachedString(1276857092), _
                                                                                           StringResources.GetCachedString(1276684478), _
                                                                                           StringResources.GetCachedString(1275745005), _
                                                                                           StringResources.GetCachedString(1275742103), _
                                                                                           StringResources.GetCachedString(1275730023)}, _
                                                                             New Object() {lnItem + 1, _
                                                                                           ItemsGrid.TextMatrix(lnItem, 1), _
                                                                                           KeyBox.Text, _
                                                                                           ReportHelper.FormatUnitCell(Numeros.ValEx(ItemsGrid.TextMatrix(lnItem, 4), Numeros.TiposNumerosValEx.Normal), String.Empty, True), _
                                                                                           Numeros.ValEx(DataHora.ConvHoraDecimal(ItemsGrid.TextMatrix(lnItem, 5), True, True, String.Empty)), _
                                                                                           If(Val(ItemsGrid.TextMatrix(lnItem, 0)) = 1, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305))}, _
                                                                             StringResources.GetCachedString(1276645115) & TextoSql(KeyBox.Text) & StringResources.GetCachedString(1275742201) & _
                                                                             TextoSql(ItemsGrid.TextMatrix(lnItem, 1)) & StringResources.GetCachedString(1276645316), _
                                                                             False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), _
                                                                             False, False, False, _
                                                                             String.Empty, String.Empty)
                                Next
                            End If

                            ' Termina a gravação dos itens
                            Me.Enabled = True

                            ' Muda o status da flag de informação
                            StatusFlag.Signal(InfoFlag.Flags.DadosValidos)

                        End If
                    End If
                End If
            End If
        End If

    End Sub ' Grava

    ''' <summary>
    ''' Each of the four navigation buttons only passes its direction to ButtonMove_Click.
    ''' </summary>
    Private Sub ButtonPrimeiro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click

        ButtonMove_Click(TiposMov.Primeiro)

    End Sub

    Private Sub ButtonAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click

        ButtonMove_Click(TiposMov.Anterior)

    End Sub

    Private Sub ButtonProximo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click

        ButtonMove_Click(TiposMov.Proximo)

    End Sub

    Private Sub ButtonUltimo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click

        ButtonMove_Click(TiposMov.Ultimo)

    End Sub

    ''' <summary>
    ''' Moves through the items table relative to the current key. It passes the field that Grava
    ''' fills with KeyBox.Text, and hands KeyBox itself to TBMovimenta. Any new text placed there
    ''' raises KeyBox_TextChanged, which reloads the whole form.
    ''' </summary>
    Private Sub ButtonMove_Click(ByVal MovOper As TiposMov)

        ' Move o registro
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276758369), _
                                             StringResources.GetCachedString(1276645115) & TextoSql(KeyBox.Text) & StringResources.GetCachedString(1276645316), _
                                             StringResources.GetCachedString(1276684478), KeyBox, MovOper, StringResources.GetCachedString(1275744962), True, String.Empty)

    End Sub

    ''' <summary>
    ''' Starts a new entry by clearing the key. When the key held text, clearing it raises
    ''' KeyBox_TextChanged, which reloads the fields and signals a flag state of its own. The
    ''' DadosInvalidos signal here comes after that reload, so it is the state left showing.
    ''' </summary>
    Private Sub Cria_Novo(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click

        ' Limpa o que estiver escrito no primeiro campo
        KeyBox.Text = String.Empty

        ' Coloca o foco
        Forms.Foco(KeyBox, True, True)

        'Muda o status da flag de informação
        StatusFlag.Signal(InfoFlag.Flags.DadosInvalidos)

    End Sub ' Cria_Novo

#End Region

#Region "Procedimentos sobre objetos"

    ''' <summary>
    ''' Opens the key lookup with KeyBox as its target. FlexGrid_ButtonClick uses the same lookup
    ''' string for kind-1 item codes.
    ''' </summary>
    Private Sub LookUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), KeyBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)

    End Sub ' LookUp

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal: it's becomes
    ''' it''s. Every filter in this form wraps user text with it.
    ''' </summary>
    Private Shared Function TextoSql(ByVal valor As String) As String

        ' Duplica as aspas simples do valor usado em comandos SQL
        Return Replace(valor, "'", "''")

    End Function ' TextoSql

#End Region

#Region "Eventos do formulário"

    ''' <summary>
    ''' Sets the icon, adds the form to the main form's window list, then runs Initialize without
    ''' forcing. A repeated Load on the same instance therefore does not rebuild the grid.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Coloca o ícone
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

        ' Atualiza a lista de formulários acessados
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        ' Inicializa o formulário
        Initialize(False)

    End Sub ' FormLoad

    ''' <summary>
    ''' Updates the window list with the same arguments used at load, then disposes the form.
    ''' </summary>
    Private Sub FormClose(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
        Handles Me.FormClosed

        'Fecha o objeto formulário
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        MyBase.Dispose()

    End Sub ' FormClose

    ''' <summary>
    ''' Builds the grid and key box once per form instance. The Static flag keeps its value between
    ''' calls, so later calls do nothing unless ForcaInit is True. IsReady stays False while menus
    ''' and columns are defined, which keeps FlexGrid_RowsAdded from filling cells. The second
    ''' AddMenu arguments are the same strings matched in FlexGrid_MenuClick. The method ends with
    ''' Cria_Novo, so the form opens on an empty key.
    ''' </summary>
    Public Sub Initialize(Optional ByVal ForcaInit As Boolean = False)

        Static inicializado As Boolean

        If ForcaInit OrElse Not inicializado Then

            ' Valida o valor dos objetos do formulário
            StatusFlag.Start(New Control() {KeyBox})

            ' Define o flexgrid
            ItemsGrid.IsReady = False
            ItemsGrid.AllowMenus = True
            ItemsGrid.AddMenu(StringResources.GetCachedString(1275734097), StringResources.GetCachedString(1276646775), String.Empty)
            ItemsGrid.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
            ' The kind column offers two cached options. FlexGrid_RowsAdded and FlexGrid_Change
            ' read them as ColItems(0)(0) and ColItems(0)(1).
            ItemsGrid.SetCol(StringResources.GetCachedString(1276644508), String.Empty, TiposDados.Selecao, False, 0, False, New String() {StringResources.GetCachedString(1275733954), StringResources.GetCachedString(1275744977)}, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276857294), String.Empty, TiposDados.Caracter, False, 0, True, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276858901), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            ' This numeric column's caption appends ReportHelper.BuildPaddedUnitText to a cached
            ' prefix. Its first string is the text KeyBox_TextChanged writes to cell (0, 4) when
            ' no last code is set.
            ItemsGrid.SetCol(StringResources.GetCachedString(1275744816), StringResources.GetCachedString(1276243611) & ReportHelper.BuildPaddedUnitText(True, True), TiposDados.Numero, False, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1275744770), StringResources.GetCachedString(1275744790), TiposDados.Texto, True, 0, False, Nothing, False)
            ItemsGrid.AllowInsertRemoveRows = True
            ItemsGrid.IsReady = True

            ' Configura os objetos do formulário
            KeyBox.Configura(TiposDados.Caracter, QuickSearchButton, LookupLink, 0, False)

            ' Inicializa destacando o primeiro campo
            Cria_Novo(Nothing, Nothing)

            ' O formulário foi inicializado
            inicializado = True

        End If

    End Sub ' Initialize

    ''' <summary>
    ''' Gives a new row a default kind: the first option goes into column 0 when that cell is blank.
    ''' Only the row at e.RowIndex is handled, and nothing happens while IsReady is False.
    ''' </summary>
    Private Sub FlexGrid_RowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs) _
        Handles ItemsGrid.RowsAdded
        Dim Row As Integer = e.RowIndex

        ' Checa para ver se o Item de controle está vazio
        If ItemsGrid.IsReady AndAlso Trim(ItemsGrid.TextMatrix(Row, 0)) = String.Empty Then

            ' Coloca o controle preenchido com o primeiro item da coluna
            ItemsGrid.SetValue(Row, 0, ItemsGrid.ColItems(0)(0))
        End If

    End Sub ' FlexGrid_RowsAdded

    ''' <summary>
    ''' Keeps the colour of columns 4 and 5 in step with their read-only state: Control when locked,
    ''' Window when editable. FlexGrid_Change locks both cells for kind-1 rows, so those rows show
    ''' them greyed. The colour is assigned only when it differs.
    ''' </summary>
    Private Sub FlexGrid_CellReadOnlyChanged(ByVal Row As Integer, ByVal Col As Integer, ByVal Ro As Boolean) _
    Handles ItemsGrid.CellReadOnlyChanged

        If Col = 5 Or Col = 4 Then
            If Ro Then
                If Not ItemsGrid.CellBackColor(Row, Col) = SystemColors.Control Then ItemsGrid.CellBackColor(Row, Col) = SystemColors.Control
            Else
                If Not ItemsGrid.CellBackColor(Row, Col) = SystemColors.Window Then ItemsGrid.CellBackColor(Row, Col) = SystemColors.Window
            End If
        End If

    End Sub ' FlexGrid_CellReadOnlyChanged

    ''' <summary>
    ''' Opens the form tied to the clicked menu item in query mode. When a cell was clicked and the
    ''' row's kind matches, it copies that row's code into the opened form. The open call is
    ''' evaluated first, so the form opens even when Row or Col is negative.
    ''' </summary>
    Private Sub FlexGrid_MenuClick(ByVal Row As Integer, ByVal Col As Integer, ByVal XItem As String) _
        Handles ItemsGrid.MenuClick

        Select Case LCase(Trim(XItem))

            Case StringResources.GetCachedString(1276646325)

                If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Consulta, DialogResult.None) _
                    AndAlso Row >= 0 And Col >= 0 Then
                    ' Kind-1 codes go to ProductForm, the same form HandleLinkClicked opens for
                    ' the key itself. Kind-0 codes go to RecordEditorForm6 below.
                    If Val(ItemsGrid.TextMatrix(Row, 0)) = 1 Then

                        ' Coloca o código do item na tela aberta
                        My.Forms.ProductForm.PhoneBox.Text = ItemsGrid.TextMatrix(Row, 1)

                    End If
                End If

            Case StringResources.GetCachedString(1276646775)

                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm6, False, False, True, True, StringResources.GetCachedString(1276646775), DialogMode.Consulta, DialogResult.None) _
                    AndAlso Row >= 0 And Col >= 0 Then
                    If Val(ItemsGrid.TextMatrix(Row, 0)) = 0 Then

                        ' Coloca o código do item na tela aberta
                        My.Forms.RecordEditorForm6.GetCodeBox.Text = ItemsGrid.TextMatrix(Row, 1)

                    End If
                End If

        End Select

    End Sub ' FlexGrid_MenuClick

    ''' <summary>
    ''' Opens the same form as the kind-1 menu item and puts the current key into it.
    ''' </summary>
    Public Sub HandleLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles LookupLink.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Consulta, DialogResult.None) Then
            My.Forms.ProductForm.PhoneBox.Text = KeyBox.Text
        End If

    End Sub ' HandleLinkClicked

#End Region

#Region "Eventos da tela"

    ''' <summary>
    ''' Reloads the form for the key just typed or set. Description, last code and notes are each
    ''' read separately from the main table row for the key. StatusFlag stays disabled for the whole
    ''' reload, so the load's own changes happen with the flag switched off.
    ''' </summary>
    Private Sub KeyBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles KeyBox.TextChanged

        Dim ResRec As Recordset = Nothing

        ' Desliga a flag de informação durante o carregamento
        StatusFlag.Disabled = True

        ' Mostra os dados do registro
        DescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & TextoSql(KeyBox.Text) & StringResources.GetCachedString(1276645316), False)
        LastCodeBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & TextoSql(KeyBox.Text) & StringResources.GetCachedString(1276645316), False)
        NotesBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275744924), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & TextoSql(KeyBox.Text) & StringResources.GetCachedString(1276645316), False)
        ' With no last code, cell (0, 4) gets the column's caption string. Otherwise it gets the
        ' trimmed, upper-cased last code followed by a cached suffix.
        If Trim(LastCodeBox.Text) = String.Empty Then
            ItemsGrid.SetValue(0, 4, StringResources.GetCachedString(1275744816))
        Else
            ItemsGrid.SetValue(0, 4, UCase(Trim(LastCodeBox.Text)) & StringResources.GetCachedString(1275744865))
        End If

        ' With the lock checked, the grid keeps its rows while the record fields change. A save
        ' after that writes those rows under the new key, after deleting that key's old items.
        If Not LockButton.Checked Then

            ' Começa o preenchimento do FlexGrid
            Me.Enabled = False
            ItemsGrid.AutoRedraw = True
            ItemsGrid.ClearRows()
            ' Rows are added only when the query reports more than zero. Otherwise the grid stays
            ' empty and the flag below signals DadosEditados.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275744877) & TextoSql(KeyBox.Text) & StringResources.GetCachedString(1275741780), _
                                                     ResRec, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not ResRec.EOF
                    Dim xLin As Integer = ItemsGrid.AddRow()
                    ' Column 0 first gets the raw kind number. The direct call to FlexGrid_Change
                    ' turns it into the matching option text and sets the read-only state of
                    ' columns 4 and 5 before they are filled.
                    ItemsGrid.SetValue(xLin, 0, Val(ResRec.Value(StringResources.GetCachedString(1275730023))))
                    FlexGrid_Change(xLin, 0, False)
                    ItemsGrid.SetValue(xLin, 1, ResRec.Value(StringResources.GetCachedString(1276857092)))
                    ItemsGrid.SetValue(xLin, 3, ResRec.Value(StringResources.GetCachedString(1276650351)))
                    ' Kind-1 rows leave columns 4 and 5 empty. Other rows load both, and column 5
                    ' is turned back by DataHora.ConvDecimalHora from the decimal that Grava
                    ' stored.
                    If Val(ResRec.Value(StringResources.GetCachedString(1275730023))) = 1 Then
                        ItemsGrid.SetValue(xLin, 4, String.Empty)
                        ItemsGrid.SetValue(xLin, 5, String.Empty)
                    Else
                        ItemsGrid.SetValue(xLin, 4, ResRec.Value(StringResources.GetCachedString(1275745005)))
                        ItemsGrid.SetValue(xLin, 5, DataHora.ConvDecimalHora(CStr(Numeros.ValEx(ResRec.Value(StringResources.GetCachedString(1275742103)))), True, String.Empty, False))
                    End If
                    ' MoveNext must run on every pass, or the EOF test never ends the loop.
                    ResRec.MoveNext()
                Loop
            End If
            ResRec = Nothing

            ' Redesenha a tela do flexgrid
            ItemsGrid.AutoRedraw = True
            ItemsGrid.Refresh()
            If ItemsGrid.Rows > 0 Then
                ItemsGrid.Row = 0
                StatusFlag.Signal(InfoFlag.Flags.DadosValidos)
            Else
                StatusFlag.Signal(InfoFlag.Flags.DadosEditados)
            End If
            Me.Enabled = True

        End If

        ' Re-enabled on both paths, locked or not.
        StatusFlag.Disabled = False

    End Sub ' KeyBox_TextChanged

#End Region

#Region "Eventos do FlexGrid"

    ''' <summary>
    ''' Only column 2 has a button action. It opens the lookup for the row's kind: the main-table
    ''' lookup with an extra cached argument for kind 1, the item lookup otherwise. The chosen code
    ''' is written into column 1. Cancel is set when the dialog returns False, and a Row below 0 is
    ''' ignored.
    ''' </summary>
    Private Sub FlexGrid_ButtonClick(ByVal Row As Integer, ByVal Col As Integer, ByRef Cancel As Boolean) _
        Handles ItemsGrid.ButtonClick

        If Row >= 0 Then
            Dim xItem As ItemText
            Select Case Col

                Case 2

                    ' Coloca o código do item
                    xItem = New ItemText(String.Empty, String.Empty, String.Empty)
                    If Val(ItemsGrid.TextMatrix(Row, 0)) = 1 Then
                        If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), xItem, StringResources.GetCachedString(1275736755), String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty) Then
                            ItemsGrid.TextMatrix(Row, 1) = xItem.Text
                        Else
                            Cancel = True
                        End If
                    Else
                        If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646775), xItem, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty) Then
                            ItemsGrid.TextMatrix(Row, 1) = xItem.Text
                        Else
                            Cancel = True
                        End If
                    End If
                    xItem = Nothing

            End Select
        End If

    End Sub ' FlexGrid_ButtonClick

    ''' <summary>
    ''' Keeps dependent cells in step after an edit. KeyBox_TextChanged also calls it directly for
    ''' column 0 while loading.
    ''' </summary>
    Private Sub FlexGrid_Change(ByVal Row As Integer, ByVal Col As Integer, ByVal Cancel As Boolean) _
    Handles ItemsGrid.Change

        If Row >= 0 Then
            Select Case Col
                ' Val of the cell decides the kind, and the cell is rewritten with the matching
                ' option text. A raw 1 becomes the second option and anything else becomes the
                ' first. Kind-1 rows lock columns 4 and 5; other rows unlock them.
                Case 0
                    If Val(ItemsGrid.TextMatrix(Row, 0)) = 1 Then
                        ItemsGrid.SetValue(Row, 0, ItemsGrid.ColItems(0)(1))
                        ItemsGrid.CellReadOnly(Row, 4) = True
                        ItemsGrid.CellReadOnly(Row, 5) = True
                    Else
                        ItemsGrid.SetValue(Row, 0, ItemsGrid.ColItems(0)(0))
                        ItemsGrid.CellReadOnly(Row, 4) = False
                        ItemsGrid.CellReadOnly(Row, 5) = False
                    End If
                Case 1
                    ' A blank kind defaults to the first option. Column 3 then gets the
                    ' description of the code just entered, read from the item table for kind 0
                    ' and from the main table otherwise.
                    If ItemsGrid.TextMatrix(Row, 0) = String.Empty Then ItemsGrid.SetValue(Row, 0, ItemsGrid.ColItems(0)(0))
                    If Val(ItemsGrid.TextMatrix(Row, 0)) = 0 Then
                        ItemsGrid.SetValue(Row, 3, AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), _
                                                                                             StringResources.GetCachedString(1276758107), _
                                                                                             StringResources.GetCachedString(1276648071) & TextoSql(ItemsGrid.TextMatrix(Row, Col)) & StringResources.GetCachedString(1276645316), _
                                                                                             False))
                    Else
                        ItemsGrid.SetValue(Row, 3, AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), _
                                                                                             StringResources.GetCachedString(1276685106), _
                                                                                             StringResources.GetCachedString(1276648071) & TextoSql(ItemsGrid.TextMatrix(Row, Col)) & StringResources.GetCachedString(1276645316), _
                                                                                             False))
                    End If
                Case 4
                    ' Column 4 drives column 5. Zero puts a fixed cached string in column 5, and
                    ' the division below never sees zero. For three cached last-code values, the
                    ' number is shown through DataHora.ConvDecimalHora. Otherwise 3600 is divided
                    ' by it and CInt rounds the result before DataHora.ConvSegundosHora: 4 gives
                    ' 900, and 7 gives 514.28, which becomes 514.
                    If Numeros.ValEx(ItemsGrid.TextMatrix(Row, 4), Numeros.TiposNumerosValEx.Normal) = 0 Then
                        ItemsGrid.SetValue(Row, 5, StringResources.GetCachedString(1276864486))
                    ElseIf LCase(Trim(LastCodeBox.Text)) = StringResources.GetCachedString(1276499763) Or _
                           LCase(Trim(LastCodeBox.Text)) = StringResources.GetCachedString(1275745143) Or _
                           LCase(Trim(LastCodeBox.Text)) = StringResources.GetCachedString(1275745149) Then
                        ItemsGrid.SetValue(Row, 5, DataHora.ConvDecimalHora(CStr(Numeros.ValEx(ItemsGrid.TextMatrix(Row, 4), Numeros.TiposNumerosValEx.Normal)), True, String.Empty, False))
                    Else
                        ItemsGrid.SetValue(Row, 5, _
                                           DataHora.ConvSegundosHora(CInt( _
                                                                     3600 / _
                                                                     Numeros.ValEx(ItemsGrid.TextMatrix(Row, 4), Numeros.TiposNumerosValEx.Normal)), _
                                                                     True, String.Empty))
                    End If
            End Select
        End If

    End Sub ' FlexGrid_Change

#End Region

End Class
