' Edits one sale in the "vendas" table, with its code, description and Situacao text, plus a grid
' of product codes kept in "vendasitemproduto", where V2 is the sale code, V3 the product code and
' V1 the 1-based row position. Any change to CodeBox text, from typing, navigation, lookup or a
' new code, runs CodeBox_TextChanged, which loads the header fields and fills the grid for that
' code. Save validates everything first, then writes the header, deletes every item row for the
' code and rewrites one row per grid line. Delete removes the header and then its items.
' LockButton blocks the reload while Save swaps in a fresh code, and StatusFlag tracks whether the
' record is new, saved or changed.
Imports NORRARA.Dados

Public NotInheritable Class RecordEditorForm4

    '+--------------------------------------------------------------------------+'
    '¦ Declaração de Variáveis                                                  ¦'
    '+--------------------------------------------------------------------------+'
    Private vgIniciado As Boolean

    '+--------------------------------------------------------------------------+'
    '¦ Botões da Barra de Navegação                                             ¦'
    '+--------------------------------------------------------------------------+'
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        '+----------------------------------------------------------------------+'
        '¦ Declaração de Variáveis                                              ¦'
        '+----------------------------------------------------------------------+'
        Dim vlRetorno As Boolean

        '+----------------------------------------------------------------------+'
        '¦ Processamento                                                        ¦'
        '+----------------------------------------------------------------------+'
        If AccessControl.CheckAccess("Venda", "Vendas", DialogMode.Delete, True, String.Empty, False) Then
            ' Desabilita a Tela
            Me.Enabled = False

            ' Apaga o registro
            vlRetorno = AppSession.GetDatabase().TBApagaRegistro("vendas",
                                     "Codigo = " & Val(CodeBox.Text),
                                     True,
                                     True, False,
                                     "Não Iniciou a Transação", String.Empty, String.Empty)

            ' Item rows are removed only when the header delete reports success, filtered by V2
            ' equal to the sale code. Val turns blank or non-numeric text into 0, so such text
            ' filters on code 0.
            If vlRetorno Then

                ' Passa paramêtros para Deletar o Registro da Tabela de Itens
                AppSession.GetDatabase().TBApagaRegistro("vendasitemproduto",
                               "V2 = " & Val(CodeBox.Text),
                               False, True, True,
                               "Não Iniciou a Transação", String.Empty, String.Empty)

                ' The active handle's tree is refreshed only when one is set, so the deleted sale
                ' disappears from it.
                If AppSession.ActiveHandle IsNot Nothing Then AppSession.ActiveHandle.RefreshTree()
            End If

            ' Habilita a Tela
            Me.Enabled = True

            ' A successful delete sets the Changed flag. On failure the flag goes back to New_
            ' when it was gray, meaning an unsaved new record, and to Old otherwise.
            StatusFlag.Signal(If(vlRetorno, NORRARA.Visual.InfoFlag.Flags.Changed, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.New_, NORRARA.Visual.InfoFlag.Flags.Old)))
        End If

    End Sub

    '+-------------------< Gravação da Tela >-----------------------------------+'
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        '+----------------------------------------------------------------------+'
        '¦ Declaração de Variáveis                                              ¦'
        '+----------------------------------------------------------------------+'
        Dim vlRetorno As Boolean
        ' Holds the field names that ValidateRequiredFields pairs by position with the text boxes
        ' passed next to it.
        Dim vlSqlString() As String
        Dim vlContador As Integer

        '+----------------------------------------------------------------------+'
        '¦ Processamento                                                        ¦'
        '+----------------------------------------------------------------------+'
        If AccessControl.CheckAccess("Venda", "Vendas", DialogMode.Save, True, String.Empty, False) Then

            ' Os valores não podem estar nulos/vazios
            vlSqlString = {"vendas.Codigo", "vendas.Descricao"}
            ' "vendas.Codigo" is checked against CodeBox and "vendas.Descricao" against
            ' DescriptionBox. A False result ends the save with nothing written.
            If FormStateHelpers.ValidateRequiredFields(vlSqlString, New System.Windows.Forms.TextBox() {CodeBox, DescriptionBox}, True) Then
                ' Val returns 0 for empty or non-numeric text, for example "abc" gives 0, so this
                ' also rejects a code that is not a number.
                If Val(CodeBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox("Código inválido.", MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeBox, True, True)

                ElseIf ItemGrid.Rows <= 0 Then
                    ' A sale with no item rows is refused, and tab index 1, which holds the grid,
                    ' is brought forward.
                    NORRARA.Geral.MsgBox("Necessário cadastrar os itens.", MsgBoxStyle.Exclamation, String.Empty)
                    Me.MainTabs.SelectedIndex = 1
                    Exit Sub

                ElseIf Not ItemGrid.HasDuplicate(New Integer() {0}, String.Empty, Nothing) Then

                    ' This loop runs only when HasDuplicate on column 0 returns False. Rows are
                    ' checked in order, and the first failing row stops the save before any
                    ' database write.
                    For vlContador = 0 To ItemGrid.Rows - 1

                        ' Verifica se o produto do item está cadastrado
                        If Not AppSession.GetDatabase().TBRegistroExiste("produto", "Codigo = '" & Replace(ItemGrid.TextMatrix(vlContador, 0), "'", "''") & "'", True, "Erro na consulta") Then
                            ' The message numbers rows from 1, so grid row 0 is reported as "Item
                            ' #1".
                            NORRARA.Geral.MsgBox("Item #" & vlContador + 1 & " não existe.", MsgBoxStyle.Exclamation, String.Empty)
                            Me.MainTabs.SelectedIndex = 1
                            ' The cursor is placed on the failing row's code column so it can be
                            ' corrected at once.
                            ItemGrid.Row = vlContador
                            ItemGrid.Col = 0
                            Exit Sub
                        End If

                        ' Verifica se o produto do item já foi devolvido
                        If Val(AppSession.GetDatabase().TBLerCampoTabela("QtdeBandeira", "produto", "Codigo = '" & Replace(ItemGrid.TextMatrix(vlContador, 0), "'", "''") & "'", False)) = 1 Then
                            ' A product whose QtdeBandeira reads as 1 blocks the save. Any other
                            ' value, including text that Val turns into 0, passes.
                            NORRARA.Geral.MsgBox("O Item '" & ItemGrid.TextMatrix(vlContador, 0) & "' já foi devolvido na linha #" & vlContador + 1 & ".", MsgBoxStyle.Exclamation, String.Empty)
                            Me.MainTabs.SelectedIndex = 1
                            ItemGrid.Row = vlContador
                            ItemGrid.Col = 0
                            Exit Sub
                        End If

                    Next

                    ' The form stays disabled through the header and item writes and is enabled
                    ' again after them, whether or not the header write succeeded.
                    Me.Enabled = False

                    ' A gray flag marks the record as new, but this code is already in "vendas",
                    ' so a fresh code is taken instead of writing over that row. LockButton is
                    ' checked around the call so CodeBox_TextChanged does not load the existing
                    ' row over the user's input. Because And does not short-circuit, the existence
                    ' query runs even when the flag is not gray.
                    If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste("vendas", "Codigo = " & Val(CodeBox.Text), True, "Erro na consulta") Then
                        LockButton.Checked = True
                        ' NewButton_Click writes the new code into CodeBox and signals New_.
                        NewButton_Click(NewButton, New System.EventArgs)
                        LockButton.Checked = False
                    End If

                    ' Grava o registro
                    vlRetorno = AppSession.GetDatabase().TBGravaRegistro("vendas", _
                                                   New String() _
                                                                {
                                                                "Codigo",
                                                                "Descricao",
                                                                "Situacao"
                                                                },
                                                   New Object() _
                                                                {
                                                                Val(CodeBox.Text),
                                                                DescriptionBox.Text,
                                                                NotesBox.Text
                                                                },
                                                   "Codigo = " & Val(CodeBox.Text),
                                                   True, True, "observacao", "id", True,
                                                   False, False, String.Empty, String.Empty
                                                   )

                    ' Items are replaced only after the header write succeeds. All old rows for
                    ' the sale are deleted, then one row is written per grid line, so removed or
                    ' reordered lines are reflected. V1 stores the grid index plus 1, for example
                    ' the third line is stored with V1 = 3.
                    If vlRetorno Then

                        ' Apaga os itens
                        AppSession.GetDatabase().TBApagaRegistro("vendasitemproduto",
                                                       "V2 = " & Val(CodeBox.Text),
                                                       False, True, True,
                                                       "Não Iniciou a Transação", String.Empty, String.Empty)

                        ' Grava os itens
                        For vlContador = 0 To ItemGrid.Rows - 1

                            ' The filter pairs the sale code with the quoted product code. The
                            ' earlier duplicate check keeps each pair unique within one save.
                            AppSession.GetDatabase().TBGravaRegistro("vendasitemproduto",
                                                           New String() {"V2", "V3", "V1"},
                                                           New Object() {Val(CodeBox.Text), ItemGrid.TextMatrix(vlContador, 0), vlContador + 1},
                                                           "V2 = " & Val(CodeBox.Text) & " and V3 = '" & Replace(ItemGrid.TextMatrix(vlContador, 0), "'", "''") & "'",
                                                           False, True, "observacao", "id", False, False, False, String.Empty, String.Empty)
                        Next

                        ' The saved code is selected in the active handle, when one is set.
                        If AppSession.ActiveHandle IsNot Nothing Then AppSession.ActiveHandle.SelectRecord(CInt(Val(CodeBox.Text)), False)
                    End If

                    ' Habilita a Tela
                    Me.Enabled = True
                    ' A successful save sets Old. On failure the flag goes to New_ when it was
                    ' gray and to Changed otherwise, so the unsaved edits stay marked.
                    StatusFlag.Signal(If(vlRetorno, NORRARA.Visual.InfoFlag.Flags.Old, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.New_, NORRARA.Visual.InfoFlag.Flags.Changed)))
                End If
            End If
        End If

    End Sub

    '+-------------------------------< Navegação >------------------------------+'
    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        ' Each navigation button passes only its move type; the actual move happens in Navegar.
        Navegar(TiposMov.Primeiro)
    End Sub
    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Navegar(TiposMov.Anterior)
    End Sub
    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Navegar(TiposMov.Proximo)
    End Sub
    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Navegar(TiposMov.Ultimo)
    End Sub

    '+----------------------------------------------------------------------+'
    '¦ Botões da Barra de Navegação                                         ¦'
    '+----------------------------------------------------------------------+'
    Private Sub Navegar(ByVal vlOpcao As TiposMov)
        ' The current CodeBox code is the starting point of the move, and CodeBox is passed as the
        ' target control. If the move changes its text, CodeBox_TextChanged loads that sale and
        ' its items.
        AppSession.GetDatabase().TBMovimenta("vendas", "Codigo = " & Val(CodeBox.Text), "Codigo", CodeBox, vlOpcao, String.Empty, False, String.Empty)
    End Sub

    '+------------------------------------------------------------------------+'
    '¦ Botão Novo Registro                                                    ¦'
    '+------------------------------------------------------------------------+'
    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        With CodeBox
            ' Setting Text here runs CodeBox_TextChanged unless LockButton is checked. That
            ' handler finds no row for the new code, so it clears the fields and empties the grid.
            .Text = AppSession.GetDatabase().TBNovoCodigo("vendas", "Codigo", String.Empty, False, True, False, String.Empty, String.Empty)
        End With
        NORRARA.Visual.Forms.Foco(CodeBox, True, True)
        ' The reload just above signals Changed when no row exists, so New_ is signalled
        ' afterwards to override it.
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.New_)
    End Sub

    '+----------------------------------------------------------------+'
    '¦ BOTÃO PESQUISA RAPIDA                                          ¦'
    '+----------------------------------------------------------------+'
    Private Sub QuickSearchButton_Click(sender As Object, e As EventArgs) Handles QuickSearchButton.Click
        ' The "Venda" lookup dialog is bound to CodeBox, so picking a sale triggers the normal
        ' reload.
        FormStateHelpers.ShowLookupDialog("Venda", CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    ''' <summary>
    ''' The icon is set and the window is registered in the main form's window list before
    ''' Initialize runs its one-time setup.
    ''' </summary>
    Private Sub RecordEditorForm4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '+------------------------------------------------------------------------+'
        '¦ Icone do Formulário                                                    ¦'
        '+------------------------------------------------------------------------+'
        Icon = ResourceLoader.LoadIcon("Venda", 0)

        My.Forms.MainForm.UpdateWindowList(Text, Name, False)

        '+------------------------------------------------------------------------+'
        '¦ Inicialização das variaveis                                            ¦'
        '+------------------------------------------------------------------------+'
        Initialize(False)

    End Sub

    ''' <summary>
    ''' When the form closes, it calls UpdateWindowList with the same arguments used on load, then
    ''' disposes the form.
    ''' </summary>
    Private Sub Finaliza(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '+------------------------------------------------------------------------+'
        '¦ Finalização das Variáveis                                              ¦'
        '+------------------------------------------------------------------------+'
        My.Forms.MainForm.UpdateWindowList(Text, Name, False)
        MyBase.Dispose()
    End Sub

    '+----------------------------------------------------------------------+'
    '¦ Inicialização Padrão                                                 ¦'
    '+----------------------------------------------------------------------+'
    Public Sub Initialize(Optional ByVal Reset As Boolean = False)
        ' Setup runs on the first call or whenever Reset is True. Later calls without Reset do
        ' nothing.
        With Me
            ' Verifica se já foi iniciado
            If Reset OrElse (Not vgIniciado) Then

                ' Inicializa os objetos de tabela
                StatusFlag.Start(CodeBox)
                ' Rows can be moved, and since Save stores the row position in V1, moving rows
                ' changes the stored order.
                ItemGrid.AllowMoveRows = True

                ItemGrid.AllowMenus = True
                ' Adds the "Pesquisar" menu entry, whose "descrever" text is handled in
                ' ItemGrid_MenuClick.
                ItemGrid.AddMenu("Pesquisar", "descrever", String.Empty)

                ' Column 0 holds the product code that Save, the Change handler and the lookup all
                ' read or write.
                ItemGrid.SetCol("Codigo", "Código", NORRARA.Visual.TiposDados.Numerico, False, 0, True, Nothing, False)
                ' The second column's caption is built from 40 '@' characters followed by a space.
                ItemGrid.SetCol("Descricao", New String("@"c, 40) + " ", NORRARA.Visual.TiposDados.Caractere, True, 0, False, Nothing, False)

                ItemGrid.AllowInsertRemoveRows = True

                ' CodeBox accepts integers and is linked to QuickSearchButton.
                CodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, QuickSearchButton, Nothing, 0, False)

                ' Restores which tab of MainTabs is selected.
                FormStateHelpers.RestoreSelectedTab(MainTabs)

                ' Fetches a fresh code, which also loads an empty record and grid. vgIniciado is
                ' set only after this, as the last step.
                NewButton_Click(Nothing, Nothing)
                vgIniciado = True
            End If

        End With
    End Sub

    '+------------------------------------------------------------------------+'
    '¦ Configuração dos botões do Flexgrid                                    ¦'
    '+------------------------------------------------------------------------+'

    Private Sub ItemGrid_ButtonClick(ByVal Linha As Integer, ByVal Coluna As Integer, ByRef Cancela As Boolean) Handles ItemGrid.ButtonClick
        '+------------------------------------------------------------------------+'
        '¦Somente se houve linha(s)                                               ¦'
        '+------------------------------------------------------------------------+'
        If Linha >= 0 Then

            ' Only column 1, the search button column, is handled here. Clicks on other columns
            ' fall through with nothing done.
            Dim vlItem As NORRARA.Visual.ItemText
            Select Case Coluna

                '+----------------------------------------------------------------+'
                '¦Coluna de Pesquisa                                              ¦'
                '+----------------------------------------------------------------+'
                Case 1
                    'Instancia o vlItem
                    vlItem = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    With vlItem
                        ' A confirmed lookup writes the chosen code into column 0 of the clicked
                        ' row.
                        If FormStateHelpers.ShowLookupDialog("descrever", vlItem, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                            ItemGrid.TextMatrix(Linha, 0) = .Text
                        Else
                            ' Setting Cancela tells the grid that the button action was cancelled
                            ' when the dialog is not confirmed.
                            Cancela = True
                        End If
                    End With
                    vlItem = Nothing
            End Select

        End If
    End Sub
    ''' <summary>
    ''' Reacts only to edits in column 0, the product code column.
    ''' </summary>
    Private Sub ItemGrid_Change(ByVal Linha As Integer, ByVal Coluna As Integer, ByVal Reset As Boolean) Handles ItemGrid.Change
        '+------------------------------------------------------------------------+'
        '¦Somente se houve linha(s)                                               ¦'
        '+------------------------------------------------------------------------+'
        If Linha >= 0 Then
            Select Case Coluna

                '+----------------------------------------------------------------+'
                '¦Coluna Principal "Codigo"                                       ¦'
                '+----------------------------------------------------------------+'
                Case 0
                    ' Single quotes in the code are doubled so a code containing a quote still
                    ' matches literally. The product's Descricao is written to column 2 of the
                    ' same row.
                    ItemGrid.TextMatrix(Linha, 2) = AppSession.GetDatabase().TBLerCampoTabela("Descricao", "produto", "Codigo = '" & Replace(ItemGrid.TextMatrix(Linha, 0), "'", "''") & "'", False)
            End Select
        End If
    End Sub

    ' Configuração do botão de descrever do Flexgrid
    Private Sub ItemGrid_MenuClick(ByVal Linha As Integer, ByVal Coluna As Integer, ByVal Text As String) Handles ItemGrid.MenuClick
        ' The match ignores case and surrounding spaces, so " Descrever " also matches.
        If (LCase(Trim(Text)) = "descrever") Then
            ' The row's product code is copied into ProductForm.PhoneBox only when the form was
            ' shown or activated successfully.
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, "descrever", DialogMode.None, DialogResult.None) Then
                'Somente se houve linha(s)
                If Linha >= 0 Then
                    My.Forms.ProductForm.PhoneBox.Text = ItemGrid.TextMatrix(Linha, 0)

                End If
            End If

        End If
    End Sub

    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        ' Receives the query result from TBExecutaSql through its argument.
        Dim vlRecord As Recordset = Nothing

        ' A checked LockButton skips the whole reload. Save relies on this while it assigns a
        ' fresh code.
        If Not LockButton.Checked Then
            Me.Enabled = False
            ' The form and StatusFlag are disabled while the record and items load.
            StatusFlag.Disabled = True

            ' A count greater than 0 means a sale with this code exists.
            If AppSession.GetDatabase().TBExecutaSql("SELECT Descricao, Situacao " & _
                            "FROM vendas WHERE " & _
                            "Codigo = " & Val(CodeBox.Text), vlRecord, String.Empty, True, String.Empty, False) > 0 Then

                ' The header fields are filled from the returned row's Descricao and Situacao
                ' values.
                DescriptionBox.Text = vlRecord.Value("Descricao")
                NotesBox.Text = vlRecord.Value("Situacao")

                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Old)

            Else
                DescriptionBox.Text = String.Empty
                NotesBox.Text = String.Empty

                ' When no sale exists, the fields are cleared and the flag is set to Changed.
                ' NewButton_Click overrides this with New_ after setting the code.
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Changed)
            End If
            vlRecord = Nothing

            ' The grid is filled from the join of produto and vendasitemproduto for this sale
            ' code, with columns Codigo, Descricao and QtdeBandeira. The database object is passed
            ' to AddSql and then stored back with SetDatabase.
            Dim vlBase As BaseDadosX = AppSession.GetDatabase()
            ItemGrid.AddSql(vlBase, "SELECT produto.Codigo, " & _
                        "produto.Descricao, " & _
                        "produto.QtdeBandeira from produto INNER JOIN vendasitemproduto on produto.Codigo = vendasitemproduto.V3 " & _
                        "where vendasitemproduto.V2 = " & Val(CodeBox.Text), False, True, False)
            AppSession.SetDatabase(vlBase)

            ' The first row is selected only when the query returned rows, because an empty grid
            ' has no row 0.
            If ItemGrid.Rows > 0 Then
                ItemGrid.Row = 0
            End If

            ' The form and the status flag are enabled again in the same order they were disabled.
            Me.Enabled = True
            StatusFlag.Disabled = False

        End If
    End Sub
End Class
