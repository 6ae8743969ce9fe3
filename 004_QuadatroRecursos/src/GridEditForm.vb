' Lets the user list codes with quantities in ItemsGrid, expand them through database queries into
' a tree and a summed DetailGrid, and save both grids as records under one newly issued code.
' Initialize prepares the filter combo, tree images and both grids. Rows reach ItemsGrid by typing
' or through the menu loader, which then runs SearchButton_Click itself. The search checks every
' ItemsGrid row, then calls AddToDetailGrid and the recursive FillTree for each row.
' ShowEmptyState is shared state: any ItemsGrid edit hides the results and disables saving until a
' search succeeds again. SaveButton_Click writes ItemsGrid rows as headers and DetailGrid rows as
' lines, and deletes everything under the new code if any write fails.
Partial Public NotInheritable Class GridEditForm
#Region " Private "

#Region " Habilita / Desabilita Itens do Formulário "
    ' ==============================================================================
    ' == Habilita / Desabilita Itens do Formulário
    ' ==============================================================================
    Private Sub FilterCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterCombo.SelectedIndexChanged

        ' Val reads only the leading number of the selected item's text, so only an item whose
        ' text starts with 1 takes this branch. SaveButton_Click runs the same test to choose its
        ' save mode, so these captions and the button colour show which mode the next save will
        ' use.
        If Val(FilterCombo.Text) = 1 Then
            DetailGroup.Text = StringResources.GetCachedString(1275787463)
            ItemsGroup.Text = StringResources.GetCachedString(1275787289)
            ' The coloured save button is the visible cue for mode 1; the other branch restores
            ' the default control colour.
            SaveButton.BackColor = Color.LightCoral
        Else
            DetailGroup.Text = StringResources.GetCachedString(1275788077)
            ItemsGroup.Text = StringResources.GetCachedString(1275788178)
            SaveButton.BackColor = SystemColors.Control
        End If

    End Sub
#End Region

#Region " ButtonClick Global "
    ' ==============================================================================
    ' == ButtonClick Global
    ' ==============================================================================
    Private Sub MenuButton_Click(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) Handles MenuButton.Click
        ' The popup is built again on every click. Each AddMenu pairs a caption with a key, and
        ' ShowPopupMenu returns the key of the chosen entry.
        Dim wcm As New NORRARA.Visual.PopUpMenu()
        Dim loRst As NORRARA.Dados.Recordset = Nothing
        Dim wi As NORRARA.Visual.ItemText
        Dim liLinha As Integer

        ' - Pop Up
        wcm.Title = StringResources.GetCachedString(1276668859)

        ' The second argument is the key that the Select Case below compares. Captions may repeat,
        ' as the second and fourth entries do, while their keys differ.
        wcm.AddMenu(StringResources.GetCachedString(1275787685), StringResources.GetCachedString(1275787658), False, False, True, True, Nothing)
        wcm.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938857), False, False, True, True, Nothing)
        wcm.AddMenu(StringResources.GetCachedString(1277080514), StringResources.GetCachedString(1275787676), False, False, True, True, Nothing)
        wcm.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938790), False, False, True, True, Nothing)
        wcm.AddMenu(StringResources.GetCachedString(1275787766), StringResources.GetCachedString(1275787554), False, False, True, True, Nothing)

        ' - Exibe PopUp
        Select Case LCase(Trim(wcm.ShowPopupMenu(MenuButton)))

            ' The returned key is trimmed and lowercased before the comparison, so a Case matches
            ' only if its resource string is itself lowercase.
            Case StringResources.GetCachedString(1275787554)
                ' Clearing the source grid makes any tree or DetailGrid built from it stale, so
                ' the results are hidden and saving is disabled.
                ItemsGrid.ClearRows()
                ShowEmptyState(True)

            ' Uses the SelectionForm instance held on the session, so repeated choices reach that
            ' same instance.
            Case StringResources.GetCachedString(1275787676)
                ' - Exibe Janela
                FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), 0, System.Windows.Forms.DialogResult.None)

            Case StringResources.GetCachedString(1275787658)
                ' The lookup writes the chosen value into wi. The Val test needs a positive
                ' number, so a cancelled, blank or non-numeric choice loads nothing.
                wi = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647189), wi, StringResources.GetCachedString(1275787568), String.Empty, 0, String.Empty) AndAlso Val(wi.Text) > 0 Then

                    ' Hidden before loading because the tree and DetailGrid will not match the
                    ' rows about to replace ItemsGrid.
                    ShowEmptyState(True)

                    ' - Inicializa
                    NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)
                    ' The wait cursor and the disabled form block input while the query runs and
                    ' rows are added. Both are restored once loading ends, whether or not rows
                    ' were found.
                    Me.Enabled = False

                    ' Both grids are emptied so the loaded rows replace the current content
                    ' instead of being added to it.
                    DetailGrid.ClearRows()
                    ItemsGrid.ClearRows()
                    ItemsGrid.AutoRedraw = True

                    ' The chosen value goes into the SQL twice as Val(wi.Text), a number, so it
                    ' needs no quote escaping. A positive result from TBExecutaSql is taken to
                    ' mean rows were found and loRst was filled.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275787550) & Val(wi.Text) & StringResources.GetCachedString(1275791068) & Val(wi.Text) & StringResources.GetCachedString(1275791141), loRst, String.Empty, True, String.Empty, False) > 0 Then
                        Do While Not loRst.EOF
                            liLinha = ItemsGrid.AddRow()
                            ItemsGrid.SetValue(liLinha, 0, loRst.Value(StringResources.GetCachedString(1276684478)))
                            ' The quantity column is filled from ConvertUnitValue, built from
                            ' three recordset fields and the row's code.
                            ItemsGrid.SetValue(liLinha, 4, AccountingRules.ConvertUnitValue(CStr(loRst.Value(StringResources.GetCachedString(1276843879))), CStr(loRst.Value(StringResources.GetCachedString(1275790494))), CStr(loRst.Value(StringResources.GetCachedString(1276847112))), CStr(loRst.Value(StringResources.GetCachedString(1276684478))), False))
                            ' The marker is stored as CStr(Val(field)), so a field of "1.0" is
                            ' stored as "1". SearchButton_Click later treats a row as marked when
                            ' Val of this tag equals 1.
                            ItemsGrid.CellTag(liLinha, 0) = CStr(Val(loRst.Value(StringResources.GetCachedString(1275790572))))
                            loRst.MoveNext()
                        Loop
                    Else
                        ' An empty result only shows a warning. The grids stay cleared and the
                        ' search below still runs, so its empty-grid message follows.
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275790584), MsgBoxStyle.Exclamation, String.Empty)
                    End If

                    ItemsGrid.AutoRedraw = True
                    loRst = Nothing

                    ' - Finaliza
                    NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                    Me.Enabled = True

                    ' Calls the search handler directly, so the tree and DetailGrid are rebuilt
                    ' without a click. If its checks fail, it stops with a message and the empty
                    ' state stays.
                    SearchButton_Click(SearchButton, New System.EventArgs())
                End If
                wi = Nothing
        End Select
    End Sub
#End Region

#Region " Validar "
    ''' <summary>
    ''' Checks run in order, and the first failure focuses the offending control and exits before
    ''' anything is written. The order is: DetailGrid must have rows, then the optional code is
    ''' checked, then every DetailGrid row needs a positive quantity and an active code, then the
    ''' user must confirm. Only after that is a new code issued and the records written.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Stays True only while every ValidateAndSaveRecord call succeeds. False sends the flow to
        ' deleting everything written under cod_lan_p.
        Dim bol_ok As Boolean = True
        Dim i As Integer
        Dim lb_Planejamento As Boolean
        ' One code shared by every header and line written in this save, so a failed save can
        ' delete all of them with a single condition.
        Dim cod_lan_p As Integer

        ' - Sem Linhas
        If DetailGrid.Rows <= 0 Then
            ' Saving needs a DetailGrid filled by a search or by hand, since the line records come
            ' from it.
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275790393), MsgBoxStyle.Exclamation, String.Empty)
            DetailGrid.Col = 0
            NORRARA.Visual.Forms.Foco(DetailGrid, True, True)
            Exit Sub
        End If

        ' - Código Obrigatório
        If CBool(AccountingRules.IsFeatureEnabled2()) Then
            ' - Código Nulo
            If Val(CodeBox.Text) <= 0 Then
                ' Val returns 0 for blank or non-numeric text, so this catches both as well as
                ' zero and negative codes.
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275790456), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                Exit Sub
            End If

            ' - Código Inexistente
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016820), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                Exit Sub
            End If

            ' - Código Excluído
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277016626), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(CodeBox.Text), False)) = 1 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016636), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                Exit Sub
            End If
        End If

        ' Rows are checked in order and the first bad one stops the save. The message shows the
        ' zero-based index, so the third row is reported as 2.
        For i = 0 To (DetailGrid.Rows - 1)

            ' The quantity in column 4 is parsed as a decimal. Zero or negative values are
            ' rejected and the cursor lands on that cell.
            If NORRARA.Numeros.ValEx(DetailGrid.TextMatrix(i, 4), NORRARA.Numeros.TiposNumerosValEx.Decimal) <= 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275790839) & i & StringResources.GetCachedString(1276686285), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(DetailGrid, True, True)
                DetailGrid.Row = i
                DetailGrid.Col = 4
                Exit Sub
            End If

            ' The code in column 0 must pass IsActiveRecord. Otherwise column 0 of that row is
            ' focused.
            If Not AccountingRules.IsActiveRecord(DetailGrid.TextMatrix(i, 0)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275790642) & i & StringResources.GetCachedString(1275790608), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(DetailGrid, True, True)
                DetailGrid.Row = i
                DetailGrid.Col = 0
                Exit Sub
            End If
        Next

        ' Declining the confirmation leaves before any code is issued or any record written.
        If Not NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1275790715), MsgBoxStyle.OkOnly, String.Empty) Then Exit Sub

        ' - Inicializa
        NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)
        ' The form stays disabled until the shared exit point. The save mode is read from
        ' FilterCombo with the same Val test used for the captions, and the new code is taken from
        ' TBNovoCodigo with the literal 6 that every save call and the cleanup also use.
        Me.Enabled = False

        ' - Planejamento
        lb_Planejamento = (Val(FilterCombo.Text) = 1)

        ' - Próx. Cód.
        cod_lan_p = CInt(AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276689951), StringResources.GetCachedString(1276514844), StringResources.GetCachedString(1277015593) & 6 & StringResources.GetCachedString(1275790687), False, True, False, String.Empty, String.Empty))

        ' - Insere os Cabeçalhos
        For i = 0 To (ItemsGrid.Rows - 1)

            ' - Registro Válido?
            If Not Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842031), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSqlText(ItemsGrid.TextMatrix(i, 0)) & StringResources.GetCachedString(1276645316), False)) = 1 Then

                ' Header records come from ItemsGrid, and rows whose code reads a field value of 1
                ' are skipped. The type string gets an extra prefix in mode 1. The quantity goes
                ' through ValEx, FormatUnitCell and ValEx again before saving. Headers pass Not
                ' lb_Planejamento while lines pass lb_Planejamento, and headers send CodeBox's
                ' value in the second-to-last argument where lines send it last.
                If Not AccountingRules.ValidateAndSaveRecord(If(lb_Planejamento, StringResources.GetCachedString(1275789967), String.Empty) & StringResources.GetCachedString(1275789981), _
                                                             NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(i, 4), NORRARA.Numeros.TiposNumerosValEx.Decimal)), String.Empty, False), NORRARA.Numeros.TiposNumerosValEx.Decimal), _
                                                             ItemsGrid.TextMatrix(i, 0), _
                                                             String.Empty, _
                                                             String.Empty, _
                                                             Not lb_Planejamento, _
                                                             6, _
                                                             String.Empty, _
                                                             cod_lan_p, _
                                                             0, _
                                                             #1/1/1753#, _
                                                             True, _
                                                             True, _
                                                             False, _
                                                             CInt(Val(CodeBox.Text)), _
                                                             0) Then
                    ' After the failing code is named, the jump skips the line loop entirely, so
                    ' no lines are written and cleanup deletes the headers already saved.
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275790022) & ItemsGrid.TextMatrix(i, 0) & StringResources.GetCachedString(1275789834), MsgBoxStyle.Exclamation, String.Empty)
                    bol_ok = False
                    GoTo is_ok
                End If

            End If

        Next

        ' - Insere as Linhas
        For i = 0 To (DetailGrid.Rows - 1)

            ' Lines come from DetailGrid as shown, with no extra unit formatting. Each line gets
            ' the same cod_lan_p and the literal 6 as the headers.
            If Not AccountingRules.ValidateAndSaveRecord(If(lb_Planejamento, StringResources.GetCachedString(1275789967), String.Empty) & StringResources.GetCachedString(1275789912), _
                                                         NORRARA.Numeros.ValEx(DetailGrid.TextMatrix(i, 4), NORRARA.Numeros.TiposNumerosValEx.Decimal), _
                                                         DetailGrid.TextMatrix(i, 0), _
                                                         String.Empty, _
                                                         String.Empty, _
                                                         lb_Planejamento, _
                                                         6, _
                                                         String.Empty, _
                                                         cod_lan_p, _
                                                         0, _
                                                         #1/1/1753#, _
                                                         True, _
                                                         True, _
                                                         False, _
                                                         0, _
                                                         CInt(Val(CodeBox.Text))) Then
                ' Exit For stops at the first failed line, and control falls through to the shared
                ' exit with bol_ok False.
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275790211) & DetailGrid.TextMatrix(i, 0) & StringResources.GetCachedString(1275789834), MsgBoxStyle.Exclamation, String.Empty)
                bol_ok = False
                Exit For
            End If

        Next

' Success, a failed header and a failed line all arrive here. The form is re-enabled before any
' message or cleanup.
is_ok:
        ' - Finaliza
        Me.Enabled = True
        ' On failure, TBApagaRegistro deletes by the literal 6 and cod_lan_p, which removes every
        ' header and line this save wrote. The issued code is then left unused and no success
        ' message appears.
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

        ' - Não Realizado?
        If Not bol_ok Then
            ' - Apaga Registro
            AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276689951), _
                                                     StringResources.GetCachedString(1277015593) & 6 & StringResources.GetCachedString(1277015612) & cod_lan_p & StringResources.GetCachedString(1277015578), _
                                                     False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            Exit Sub
        End If

        ' The success message reports cod_lan_p and a mode-dependent word. The empty state then
        ' disables saving, so the same results cannot be saved twice without a new search.
        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275790334) & If(lb_Planejamento, StringResources.GetCachedString(1275790134), StringResources.GetCachedString(1275697251)) & StringResources.GetCachedString(1275790080) & cod_lan_p & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)
        ShowEmptyState(True)

    End Sub
#End Region

#Region " Form Load "
    ' ==============================================================================
    ' == Form Load
    ' ==============================================================================
    Private Sub Me_FormLoad(ByVal sender As Object, _
                            ByVal e As System.EventArgs) Handles MyBase.Load

        ' - Icone
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

        ' - Painel de Controle - Atualizar
        AppHost.AppSession.MainForm.UpdatePanels(Text, Me.Name, False)

        ' - Inicializa Formulário
        Initialize(False)

        ' The code field and its helpers appear only when IsFeatureEnabled2 is true, and
        ' SaveButton_Click checks the code under the same flag. When shown, CodeBox is prefilled
        ' with GetFallbackCode, and that change also fills DescriptionBox through
        ' CodeBox_TextChanged.
        If CBool(AccountingRules.IsFeatureEnabled2()) Then

            ConfigLink.Visible = True
            CodeBox.Visible = True
            CodeBox.Text = CStr(AccountingRules.GetFallbackCode())
            QuickSearchButton.Visible = True
            DescriptionBox.Visible = True

        Else

            ConfigLink.Visible = False
            CodeBox.Visible = False
            ' Cleared while hidden, so Val gives 0 and every save passes 0 as the code instead of
            ' a stale value.
            CodeBox.Text = String.Empty
            QuickSearchButton.Visible = False
            DescriptionBox.Visible = False

        End If

    End Sub
#End Region

#Region " Atualiza Origem Dados "
    ' ==============================================================================
    ' == Pesquisa Rápida Código
    ' ==============================================================================
    Private Sub QuickSearchButton_Click(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) Handles QuickSearchButton.Click

        ' - Procura Rápida
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), CodeBox, String.Empty, String.Empty, 0, String.Empty)

    End Sub

    ' ==============================================================================
    ' == Atualiza Descrição
    ' ==============================================================================
    Private Sub CodeBox_TextChanged(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles CodeBox.TextChanged

        ' Runs on every text change, so each keystroke does a database read. The condition uses
        ' Val of the text, so a non-numeric entry looks up 0.
        DescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), False)

    End Sub

#End Region

#Region " LinkClick "
    ' ==============================================================================
    ' == LinkClick
    ' ==============================================================================
    Public Sub OpenConfigLink(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ConfigLink.LinkClicked

        ' The code is copied into RecordEditForm7 only after ShowOrActivateForm returns True.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), 0, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.RecordEditForm7.CodeField.Text = CodeBox.Text
        End If

    End Sub
#End Region

#Region " Form Close "
    ' ==============================================================================
    ' == Form Closed
    ' ==============================================================================
    Private Sub Me_FormClosed(ByVal sender As Object, _
                              ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' - Painel de Controle - Atualizar
        AppHost.AppSession.MainForm.UpdatePanels(Text, Me.Name, False)

        ' - Descarrega Formulário
        MyBase.Dispose()

    End Sub
#End Region

#End Region

#Region " Public "

#Region " Inicializa "
    ' ==============================================================================
    ' == Inicializa
    ' ==============================================================================
    Public Sub Initialize(Optional ByVal Forcar As Boolean = False)

        ' A Static local in an instance method keeps its value between calls on the same form. The
        ' first call does the setup, and later calls skip it unless Forcar is True.
        Static lb_Inicializado As Boolean

        ' - Força Executar?
        If Forcar OrElse Not lb_Inicializado Then

            ' - Limpa Combos
            FilterCombo.Items.Clear()

            ' - Visões
            FilterCombo.Items.Add(StringResources.GetCachedString(1275790186))
            ' The combo holds exactly two entries. Setting SelectedIndex to 0 raises
            ' FilterCombo_SelectedIndexChanged, which sets the group captions and button colour to
            ' match.
            FilterCombo.Items.Add(StringResources.GetCachedString(1275790150))
            ' - Valor Default
            FilterCombo.SelectedIndex = 0

            ' - Inicializa Árvore
            ItemTree.ImageList = Nothing
            ' The tree is detached from the image list before the clear and reattached after all
            ' five images are added. Each image's key equals the resource string that
            ' SearchButton_Click and FillTree pass as icon keys.
            TreeImages.Images.Clear()
            TreeImages.ImageSize = New System.Drawing.Size(16, 16)
            TreeImages.Images.Add(StringResources.GetCachedString(1276648123), ResourceLoader.LoadImage(StringResources.GetCachedString(1276648123), 0))
            TreeImages.Images.Add(StringResources.GetCachedString(1276673106), ResourceLoader.LoadImage(StringResources.GetCachedString(1276673106), 0))
            TreeImages.Images.Add(StringResources.GetCachedString(1276646325), ResourceLoader.LoadImage(StringResources.GetCachedString(1276646325), 0))
            TreeImages.Images.Add(StringResources.GetCachedString(1276628083), ResourceLoader.LoadImage(StringResources.GetCachedString(1276628083), 0))
            TreeImages.Images.Add(StringResources.GetCachedString(1276142537), ResourceLoader.LoadImage(StringResources.GetCachedString(1276142537), 0))
            ItemTree.ImageList = TreeImages

            ' - Código
            CodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, QuickSearchButton, ConfigLink, 0, False)

            ' - Colunas Padrão das Linhas
            With DetailGrid

                ' Each AddMenu's second argument is the key DetailGrid_MenuClick compares.
                ' ItemsGrid registers the same keys, so both MenuClick handlers share the same
                ' cases.
                .AllowMenus = True
                .AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
                .AddMenu(StringResources.GetCachedString(1276638282), StringResources.GetCachedString(1276638642), String.Empty)

                .AddMenuSep()
                .AddMenu(StringResources.GetCachedString(1275790173), StringResources.GetCachedString(1277075477), String.Empty)

                .AddMenuSep()
                .AddMenu(StringResources.GetCachedString(1276450503), StringResources.GetCachedString(1276992767), String.Empty)
                .AddMenu(StringResources.GetCachedString(1276450336), StringResources.GetCachedString(1276450310), String.Empty)

                ' - Colunas
                .SetCol(StringResources.GetCachedString(1276843739), StringResources.GetCachedString(1276834912), NORRARA.Visual.TiposDados.Codigo, False, 0, True, Nothing, False)
                ' Handlers here address both grids with the same column indices: 0 for the code, 1
                ' for the lookup button, 2 and 3 for values filled from the database, and 4 for
                ' the quantity.
                .SetCol(StringResources.GetCachedString(1276819533), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
                ' The quantity header combines a caption with the padded unit text from
                ' ReportHelper. The same call is repeated for ItemsGrid so both headers match.
                .SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), NORRARA.Visual.TiposDados.Moeda, False, 0, False, Nothing, False)

                ' - Permite Inserir Linhas
                .AllowInsertRemoveRows = True

            End With

            ' - Colunas Padrão dos Itens
            With ItemsGrid

                .AllowMenus = True
                .AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
                .AddMenu(StringResources.GetCachedString(1276638282), StringResources.GetCachedString(1276638642), String.Empty)

                .AddMenuSep()
                .AddMenu(StringResources.GetCachedString(1275790173), StringResources.GetCachedString(1277075477), String.Empty)

                .AddMenuSep()
                .AddMenu(StringResources.GetCachedString(1276450503), StringResources.GetCachedString(1276992767), String.Empty)
                .AddMenu(StringResources.GetCachedString(1276450336), StringResources.GetCachedString(1276450310), String.Empty)

                ' - Colunas
                .SetCol(StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276834912), NORRARA.Visual.TiposDados.Codigo, False, 0, True, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276819533), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), NORRARA.Visual.TiposDados.Moeda, False, 0, False, Nothing, False)

                ' - Permite Inserir Linhas
                .AllowInsertRemoveRows = True

            End With

            ' - Estado sem dados
            ShowEmptyState(True)

            ' - Primeira Coluna
            ItemsGrid.Col = 0

            ' - Flag
            lb_Inicializado = True

        End If

    End Sub
#End Region

#Region " Hierarquia "
    ' ==============================================================================
    ' == Hierarquia
    ' ==============================================================================

    Private Sub DetailGrid_ButtonClick(ByVal Row As Integer, _
                                       ByVal Col As Integer, _
                                       ByRef Cancel As Boolean) Handles DetailGrid.ButtonClick

        ' A negative Row means no data row is involved, so nothing happens.
        If Row < 0 Then
            Exit Sub
        End If

        Select Case Col
            ' Column 1's button opens a lookup and writes the result into column 0, the code
            ' column, not into the button's own column. Cancelling the lookup sets Cancel so the
            ' grid drops the action.
            Case 1
                Dim wi As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), wi, StringResources.GetCachedString(1275789452), String.Empty, 0, String.Empty) Then
                    DetailGrid.TextMatrix(Row, 0) = wi.Text
                Else
                    Cancel = True
                End If
                wi = Nothing
        End Select

    End Sub

    ''' <summary>
    ''' Same as DetailGrid_ButtonClick, except that the lookup filter adds an extra part when
    ''' IsFourthFlagEnabled is true.
    ''' </summary>
    Private Sub ItemsGrid_ButtonClick(ByVal Row As Integer, _
                                      ByVal Col As Integer, _
                                      ByRef Cancel As Boolean) Handles ItemsGrid.ButtonClick

        If Row < 0 Then
            Exit Sub
        End If

        Select Case Col
            Case 1
                Dim wi As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                ' The optional middle part of the filter follows IsFourthFlagEnabled, the same
                ' flag that lets the search accept codes whose checked field is 0.
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), wi, StringResources.GetCachedString(1276638225) & If(AccountingRules.IsFourthFlagEnabled(), StringResources.GetCachedString(1276638327), String.Empty) & StringResources.GetCachedString(1275789354), String.Empty, 0, String.Empty) Then
                    ItemsGrid.TextMatrix(Row, 0) = wi.Text
                Else
                    Cancel = True
                End If
                wi = Nothing
        End Select

    End Sub

    Private Sub DetailGrid_MenuClick(ByVal Row As Integer, _
                                     ByVal Col As Integer, _
                                     ByVal Item As String) Handles DetailGrid.MenuClick

        ' Trimmed and lowercased, so a case matches only if its key string is lowercase, as with
        ' the popup keys.
        Dim ba As String = LCase(Trim(Item))
        Select Case ba
            Case StringResources.GetCachedString(1276646325)
                ' The target form opens whether or not a cell is under the menu. The code is
                ' copied only when both indices are valid. Plain And evaluates both comparisons,
                ' which is harmless here.
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), 0, System.Windows.Forms.DialogResult.None) AndAlso (Row >= 0 And Col >= 0) Then
                    AppHost.AppSession.ProductForm.PhoneBox.Text = DetailGrid.TextMatrix(Row, 0)
                End If
            Case StringResources.GetCachedString(1276638642)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm4, False, False, True, True, StringResources.GetCachedString(1276646325), 0, System.Windows.Forms.DialogResult.None) AndAlso (Row >= 0 And Col >= 0) Then
                    AppHost.AppSession.RecordForm4.CodeField.Text = DetailGrid.TextMatrix(Row, 0)
                End If
            ' Shows the row's code, its balance from GetBalance and an uppercased field read from
            ' the database. A blank code shows a warning instead.
            Case StringResources.GetCachedString(1277075477)
                If Row >= 0 Then
                    If Trim(DetailGrid.TextMatrix(Row, 0)) = String.Empty Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275789714), MsgBoxStyle.Exclamation, String.Empty)
                    Else
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275789773) & DetailGrid.TextMatrix(Row, 0) & StringResources.GetCachedString(1275789605) & AccountingRules.GetBalance(DetailGrid.TextMatrix(Row, 0), False, True, #1/1/1753#, False, 0) & StringResources.GetCachedString(1276644595) & UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSqlText(DetailGrid.TextMatrix(Row, 0)) & StringResources.GetCachedString(1276645316), False))), MsgBoxStyle.Information, String.Empty)
                    End If
                End If
            ' The two search entries differ only in the Boolean passed to FindText.
            Case StringResources.GetCachedString(1276992767) : DetailGrid.FindText(False, String.Empty)
            Case StringResources.GetCachedString(1276450310) : DetailGrid.FindText(True, String.Empty)
        End Select

    End Sub

    ''' <summary>
    ''' Mirrors DetailGrid_MenuClick exactly, using ItemsGrid's cells.
    ''' </summary>
    Private Sub ItemsGrid_MenuClick(ByVal Row As Integer, _
                                    ByVal Col As Integer, _
                                    ByVal Item As String) Handles ItemsGrid.MenuClick

        Dim ba As String = LCase(Trim(Item))
        Select Case ba
            Case StringResources.GetCachedString(1276646325)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), 0, System.Windows.Forms.DialogResult.None) AndAlso (Row >= 0 And Col >= 0) Then
                    AppHost.AppSession.ProductForm.PhoneBox.Text = ItemsGrid.TextMatrix(Row, 0)
                End If
            Case StringResources.GetCachedString(1276638642)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm4, False, False, True, True, StringResources.GetCachedString(1276646325), 0, System.Windows.Forms.DialogResult.None) AndAlso (Row >= 0 And Col >= 0) Then
                    AppHost.AppSession.RecordForm4.CodeField.Text = ItemsGrid.TextMatrix(Row, 0)
                End If
            Case StringResources.GetCachedString(1277075477)
                If Row >= 0 Then
                    If Trim(ItemsGrid.TextMatrix(Row, 0)) = String.Empty Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275789714), MsgBoxStyle.Exclamation, String.Empty)
                    Else
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275789773) & ItemsGrid.TextMatrix(Row, 0) & StringResources.GetCachedString(1275789605) & AccountingRules.GetBalance(ItemsGrid.TextMatrix(Row, 0), False, True, #1/1/1753#, False, 0) & StringResources.GetCachedString(1276644595) & UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSqlText(ItemsGrid.TextMatrix(Row, 0)) & StringResources.GetCachedString(1276645316), False))), MsgBoxStyle.Information, String.Empty)
                    End If
                End If
            Case StringResources.GetCachedString(1276992767) : ItemsGrid.FindText(False, String.Empty)
            Case StringResources.GetCachedString(1276450310) : ItemsGrid.FindText(True, String.Empty)
        End Select

    End Sub

    ''' <summary>
    ''' A new code in column 0 is looked up again to refresh its marker, colour and columns 2 to 4.
    ''' Whatever column changed, the results are hidden afterwards, so the tree and DetailGrid must
    ''' be rebuilt before saving.
    ''' </summary>
    Private Sub ItemsGrid_Change(ByVal Row As Integer, _
                                 ByVal Col As Integer, _
                                 ByVal Changed As Boolean) Handles ItemsGrid.Change

        Dim wi As NORRARA.Dados.Recordset = Nothing

        If Row < 0 Then
            Exit Sub
        End If

        Select Case Col

            Case 0 ' Código

                ' The marker and yellow colour are cleared first, so a code that no longer
                ' qualifies keeps neither from an earlier entry.
                ItemsGrid.CellTag(Row, 0) = String.Empty
                ItemsGrid.CellBackColor(Row, 2) = SystemColors.Window

                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275789616) & EscapeSqlText(ItemsGrid.TextMatrix(Row, 0)) & StringResources.GetCachedString(1276645316), wi, String.Empty, True, String.Empty, False) > 0 Then

                    ' Only when the field equals 1 is the row marked and column 2 highlighted.
                    If Val(wi.Value(StringResources.GetCachedString(1276842031))) = 1 Then
                        ' This tag is what SearchButton_Click reads through Val to decide whether
                        ' the row is marked.
                        ItemsGrid.CellTag(Row, 0) = StringResources.GetCachedString(1276651315)
                        ItemsGrid.CellBackColor(Row, 2) = Color.Yellow
                    End If
                    ItemsGrid.SetValue(Row, 2, wi.Value(StringResources.GetCachedString(1276650351)))
                    ItemsGrid.SetValue(Row, 3, wi.Value(StringResources.GetCachedString(1276843879)))
                    ' Column 4 is reset to a fixed default for every code found, so an earlier
                    ' quantity is lost when the code changes.
                    ItemsGrid.SetValue(Row, 4, StringResources.GetCachedString(1276651315))
                Else
                    ' An unknown code blanks the dependent columns.
                    ItemsGrid.SetValue(Row, 2, String.Empty)
                    ItemsGrid.SetValue(Row, 3, String.Empty)
                    ItemsGrid.SetValue(Row, 4, String.Empty)
                End If
                wi = Nothing
        End Select

        ' Called for any column, so even a quantity edit disables saving until the next search.
        ShowEmptyState(True)

    End Sub

    ''' <summary>
    ''' Same lookup for DetailGrid, minus the marker. This handler leaves the results visible, so
    ''' hand edits to DetailGrid are saved as typed.
    ''' </summary>
    Private Sub DetailGrid_Change(ByVal Row As Integer, _
                                  ByVal Col As Integer, _
                                  ByVal Changed As Boolean) Handles DetailGrid.Change

        Dim wi As NORRARA.Dados.Recordset = Nothing

        If Row < 0 Then
            Exit Sub
        End If

        Select Case Col

            Case 0 ' Código

                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275793392) & EscapeSqlText(DetailGrid.TextMatrix(Row, 0)) & StringResources.GetCachedString(1276645316), wi, String.Empty, True, String.Empty, False) > 0 Then
                    DetailGrid.SetValue(Row, 2, wi.Value(StringResources.GetCachedString(1276650351)))
                    DetailGrid.SetValue(Row, 3, wi.Value(StringResources.GetCachedString(1276843879)))
                    DetailGrid.SetValue(Row, 4, StringResources.GetCachedString(1276651315))
                Else
                    DetailGrid.SetValue(Row, 2, String.Empty)
                    DetailGrid.SetValue(Row, 3, String.Empty)
                    DetailGrid.SetValue(Row, 4, String.Empty)
                End If
                wi = Nothing
        End Select

    End Sub

#End Region

#Region " Estado do Formulário "
    ' ==============================================================================
    ' == Estado do Formulário
    ' ==============================================================================
    Private Sub ShowEmptyState(ByVal Vazio As Boolean)

        ' True shows only the info label and disables SaveButton. Saving is possible only after
        ' ShowEmptyState(False), which only a search that completes its checks reaches.
        If Vazio Then
            InfoLabel.Visible = True
            ItemTree.Visible = False
            DetailGroup.Visible = False
            SaveButton.Enabled = False
        Else
            InfoLabel.Visible = False
            ItemTree.Visible = True
            DetailGroup.Visible = True
            SaveButton.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Doubles each single quote so a text value can sit inside a quoted SQL literal. For example,
    ''' A'B becomes A''B. The text codes concatenated into SQL in this form go through it.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal Valor As String) As String
        Return Replace(Valor, "'", "''")
    End Function
#End Region

#Region " Pesquisar "
    ' ==============================================================================
    ' == Pesquisar
    ' ==============================================================================
    Private Sub SearchButton_Click(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles SearchButton.Click

        ' Hidden first, so any failed check below leaves the results hidden and saving disabled.
        ShowEmptyState(True)

        Dim i As Integer
        Dim lsCodigo As String
        Dim lbMarcado As Boolean
        Dim ldQtde As Double
        Dim lsIcone As String
        ' This mode comes from IsFourthFlagEnabled, not from FilterCombo, so it can differ from
        ' the mode SaveButton_Click uses.
        Dim lbPlanejamento As Boolean = AccountingRules.IsFourthFlagEnabled()

        ' - Sem Linhas
        If ItemsGrid.Rows <= 0 Then
            ' The message gets an extra middle part in that mode.
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275793064) & If(lbPlanejamento, StringResources.GetCachedString(1275793041), String.Empty) & StringResources.GetCachedString(1275793127), MsgBoxStyle.Exclamation, String.Empty)
            ItemsGrid.Col = 0
            NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
            Exit Sub
        End If

        ' - Valida as Linhas
        For i = 0 To ItemsGrid.Rows - 1
            ' The quantity goes through ValEx, FormatUnitCell with True, and ValEx again. The
            ' tree-building loop below repeats this so both loops see the same number.
            lsCodigo = ItemsGrid.TextMatrix(i, 0)
            ldQtde = NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(i, 4), NORRARA.Numeros.TiposNumerosValEx.Decimal)), String.Empty, True), NORRARA.Numeros.TiposNumerosValEx.Decimal)
            lbMarcado = Val(ItemsGrid.CellTag(i, 0)) = 1

            ' The code must exist, otherwise the row is focused and the search stops. The message
            ' shows the zero-based row index.
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSqlText(lsCodigo) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014579) & If(lbMarcado, StringResources.GetCachedString(1275793113), StringResources.GetCachedString(1275793141)) & StringResources.GetCachedString(1275792952) & i & StringResources.GetCachedString(1276686285), MsgBoxStyle.Exclamation, String.Empty)
                ItemsGrid.Col = 0
                ItemsGrid.Row = i
                NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                Exit Sub
            End If

            ' When the field read here is 0, the code is rejected unless the mode flag is set. Any
            ' other value requires IsActiveRecord. AddToDetailGrid applies the same gate again.
            If CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277022822), StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276688218) & EscapeSqlText(lsCodigo) & StringResources.GetCachedString(1276645316), False))) = 0 Then
                If Not lbPlanejamento Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275792910) & lsCodigo & StringResources.GetCachedString(1275793001), MsgBoxStyle.Exclamation, String.Empty)
                    ItemsGrid.Col = 0
                    ItemsGrid.Row = i
                    NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                    Exit Sub
                End If
            ElseIf Not AccountingRules.IsActiveRecord(lsCodigo) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014579) & If(lbMarcado, StringResources.GetCachedString(1275792985), StringResources.GetCachedString(1275792963)) & StringResources.GetCachedString(1276499334) & lsCodigo & StringResources.GetCachedString(1275793327), MsgBoxStyle.Exclamation, String.Empty)
                ItemsGrid.Col = 0
                ItemsGrid.Row = i
                NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                Exit Sub
            End If

            ' A zero or negative quantity stops the search and focuses column 4 of that row.
            If ldQtde <= 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275793294) & If(lbMarcado, StringResources.GetCachedString(1275792985), StringResources.GetCachedString(1275792963)) & StringResources.GetCachedString(1275792952) & i & StringResources.GetCachedString(1276686285), MsgBoxStyle.Exclamation, String.Empty)
                ItemsGrid.Col = 4
                ItemsGrid.Row = i
                NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                Exit Sub
            End If
        Next

        ' - Inicializa
        Me.Enabled = False
        ' Disabling the form and showing the wait cursor covers the query-heavy build. Both are
        ' undone at the end.
        NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)

        ' DetailGrid must start empty because AddToDetailGrid adds quantities into rows that
        ' already exist.
        ItemTree.Nodes.Clear()
        DetailGrid.AutoRedraw = True
        DetailGrid.ClearRows()

        ' - Monta Árvore e Linhas
        For i = 0 To ItemsGrid.Rows - 1
            lsCodigo = ItemsGrid.TextMatrix(i, 0)
            ldQtde = NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(i, 4), NORRARA.Numeros.TiposNumerosValEx.Decimal)), String.Empty, True), NORRARA.Numeros.TiposNumerosValEx.Decimal)
            lbMarcado = Val(ItemsGrid.CellTag(i, 0)) = 1

            ' Children are added to DetailGrid first. The tree node for the same code follows, so
            ' both views use the same scaled quantity.
            AddToDetailGrid(lsCodigo, ldQtde, lbMarcado)

            ' Marked rows use a different icon key from the image list built in Initialize.
            lsIcone = If(lbMarcado, StringResources.GetCachedString(1276142537), StringResources.GetCachedString(1276648123))
            ' The root node's key and text are the code. FillTree starts at level 0, so its direct
            ' children count as level 1.
            Dim its As TreeNode = ItemTree.Nodes.Add(lsCodigo, lsCodigo, lsIcone, lsIcone)
            FillTree(lsCodigo, its, ldQtde, 0)
        Next

        ' - Destaca as Linhas Marcadas
        For i = ItemsGrid.Rows - 1 To 0 Step -1
            ' Highlights marked rows in column 2, the same cell ItemsGrid_Change highlights. Order
            ' does not matter for the result.
            lbMarcado = Val(ItemsGrid.CellTag(i, 0)) = 1
            If lbMarcado Then
                ItemsGrid.CellBackColor(i, 2) = Color.Yellow
            End If
        Next

        DetailGrid.AutoRedraw = True
        ' Nodes(0) exists because the empty-grid check guarantees at least one ItemsGrid row, and
        ' each row adds one root node.
        ItemTree.SelectedNode = ItemTree.Nodes(0)

        ' DetailGrid can still be empty if no row had qualifying children, which raises the alert
        ' flag instead of the normal one.
        If DetailGrid.Rows > 0 Then
            DetailGrid.Row = 0
            StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Normal)
        Else
            StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Alerta)
        End If

        ' - Finaliza
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Me.Enabled = True

        ' Only a search that gets this far shows the results and enables SaveButton.
        ShowEmptyState(False)

    End Sub
#End Region

#Region " Procura Pai "
    ' ==============================================================================
    ' == Procura Pai
    ' ==============================================================================
    Private Function FindParentSql(ByVal Cod_Pai As String, _
                                   ByRef NomePai As String, _
                                   ByRef Hie_Sql As String) As Boolean

        ' - Declarações
        Dim wi As NORRARA.Dados.Recordset = Nothing
        ' Checks whether Cod_Pai answers the direct query for NomePai. If not, it walks NomePai's
        ' child rows depth-first and recurses with each child's code in place of NomePai, stopping
        ' at the first hit. It ends only if the parent-child data has no cycle.
        Dim itPai As String = String.Empty
        ' Stays False when neither the direct query nor any child search finds a match, and then
        ' Hie_Sql is left unchanged.
        Dim lbAchou As Boolean

        ' - O Cód. Pai É Pai?
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275779702) & EscapeSqlText(NomePai) & StringResources.GetCachedString(1275779986) & EscapeSqlText(Cod_Pai) & StringResources.GetCachedString(1276645316), wi, String.Empty, True, String.Empty, False) > 0 Then

            ' - É o próprio Pai
            lbAchou = True
            ' On a direct hit the matched item is Cod_Pai itself. On a hit through a child, itPai
            ' becomes that child's code instead.
            itPai = Cod_Pai

        Else

            wi = Nothing

            ' - Procura nos Filhos
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275780095) & EscapeSqlText(NomePai) & StringResources.GetCachedString(1276645316), wi, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not wi.EOF
                    ' The recursive call also writes Hie_Sql, but each level overwrites it on the
                    ' way back. The value left for the first caller is built from that call's own
                    ' NomePai and itPai.
                    lbAchou = FindParentSql(Cod_Pai, CStr(wi.Value(StringResources.GetCachedString(1276843739))), Hie_Sql)
                    If lbAchou Then
                        itPai = CStr(wi.Value(StringResources.GetCachedString(1276843739)))
                        Exit Do
                    End If
                    wi.MoveNext()
                Loop
            End If

        End If

        ' The result is set through the function name, and Hie_Sql is then assembled only on
        ' success.
        FindParentSql = lbAchou
        wi = Nothing

        ' - Sql
        If lbAchou Then
            ' The SQL repeats the escaped Cod_Pai, itPai and NomePai across fixed fragments. All
            ' three are escaped because they are placed inside quoted literals.
            Hie_Sql = StringResources.GetCachedString(1275779857) & EscapeSqlText(Cod_Pai) & _
                      StringResources.GetCachedString(1275779942) & EscapeSqlText(itPai) & _
                      StringResources.GetCachedString(1275779923) & EscapeSqlText(NomePai) & _
                      StringResources.GetCachedString(1275779201) & EscapeSqlText(Cod_Pai) & _
                      StringResources.GetCachedString(1275779222) & EscapeSqlText(itPai) & _
                      StringResources.GetCachedString(1275779310) & EscapeSqlText(itPai) & _
                      StringResources.GetCachedString(1275779324) & EscapeSqlText(NomePai) & _
                      StringResources.GetCachedString(1276641373)
        End If

    End Function

#End Region

#Region " Preenche TreeView "
    ' ==============================================================================
    ' == Preenche TreeView
    ' ==============================================================================
    Private Sub FillTree(ByVal NomeFilha As String, _
                         ByRef Include As TreeNode, _
                         ByVal fator_multiplicativo As Double, _
                         ByVal Nivel As Short)

        ' - Declarações
        Dim loRst As NORRARA.Dados.Recordset = Nothing
        ' Adds one node per child of NomeFilha and recurses into each child. Each node's quantity
        ' is the child's stored value times fator_multiplicativo, and that product becomes the
        ' child's own factor. For example, factor 2 and a stored 3 show 6, and a grandchild stored
        ' as 0.5 then shows 3. It ends only if the data has no cycle.
        Dim IconFilha As String
        Dim its As TreeNode
        Dim Cor As Double
        Dim Texto As String

        ' - Sql Executado?
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275793182) & EscapeSqlText(NomeFilha) & StringResources.GetCachedString(1275792603), loRst, String.Empty, True, String.Empty, False) > 0 Then

            ' - Percorre os Itens
            Nivel = Nivel + 1
            ' Nivel is raised once before the loop, so the top call's children are level 1 and
            ' deeper calls go on from there.
            Do While Not loRst.EOF

                ' - Determina Tipo do Registro
                Cor = Val(loRst.Value(StringResources.GetCachedString(1276843665)))
                ' A field value of 1 selects one icon, and every other value, including 0 and 2,
                ' selects the second.
                Select Case Cor
                    Case 1 : IconFilha = StringResources.GetCachedString(1276648123)
                    Case 0, 2 : IconFilha = StringResources.GetCachedString(1276628083)
                    Case Else : IconFilha = StringResources.GetCachedString(1276628083)
                End Select

                ' - Determina Texto
                Texto = loRst.Value(StringResources.GetCachedString(1276843739)) & _
                        StringResources.GetCachedString(1276641789) & loRst.Value(StringResources.GetCachedString(1276650351)) & _
                        StringResources.GetCachedString(1276641789) & loRst.Value(StringResources.GetCachedString(1276843879)) & _
                        StringResources.GetCachedString(1276685624) & NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(loRst.Value(StringResources.GetCachedString(1276847112))) * fator_multiplicativo), String.Empty, False), NORRARA.Numeros.TiposNumerosValEx.Decimal)

                ' - Expande?
                If Nivel <= 1 Then
                    ' Only level-1 children expand their parent. Each new node also expands itself
                    ' below.
                    Include.Expand()
                End If

                ' - Nó
                its = Include.Nodes.Add(Texto, Texto, IconFilha, IconFilha)
                ' Text holds the combined display line, while Tag keeps the plain code.
                its.Tag = loRst.Value(StringResources.GetCachedString(1276843739))
                ' Nodes below level 1 are greyed so the direct children stand out.
                If Nivel <> 1 Then its.ForeColor = Color.Silver
                its.Expand()

                ' - Funcao Recursiva
                FillTree(CStr(loRst.Value(StringResources.GetCachedString(1276843739))), its, NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(loRst.Value(StringResources.GetCachedString(1276847112))) * fator_multiplicativo), String.Empty, False), NORRARA.Numeros.TiposNumerosValEx.Decimal), Nivel)

                ' - Próximo
                loRst.MoveNext()

            Loop

        End If

        ' - Libera Memória
        loRst = Nothing

    End Sub
#End Region

#Region " Insere Registro No Grid "
    ' ==============================================================================
    ' == Insere Registro No Grid
    ' ==============================================================================
    Private Sub AddToDetailGrid(ByVal NomeFilha As String, _
                                ByVal UpTotalFilha As Double, _
                                ByVal Conteudo As Boolean)

        ' - Declarações
        Dim ldValor As Double
        ' Checks the same gate the search uses, then runs one of two child queries chosen by the
        ' marker. Each returned row not flagged 1 adds its stored value times UpTotalFilha to
        ' DetailGrid, reusing an existing row for the same code. For example, 2 × 3 creates a row
        ' with 6, and a later 1 × 4 for that code makes it 10.
        Dim j, liAchou As Integer
        Dim iqk_rst As NORRARA.Dados.Recordset = Nothing
        Dim sql_ As String

        ' - Verifica se Linha pode receber lançamentos!
        If CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277022822), StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276688218) & EscapeSqlText(NomeFilha) & StringResources.GetCachedString(1276645316), False))) = 0 Then
            ' A code whose checked field is 0 is skipped silently unless the mode flag is set. Any
            ' other value requires IsActiveRecord.
            If Not AccountingRules.IsFourthFlagEnabled() Then Exit Sub
        ElseIf Not AccountingRules.IsActiveRecord(NomeFilha) Then
            Exit Sub
        End If

        ' A marked ItemsGrid row uses the first query and an unmarked row the second, both built
        ' on the escaped code.
        If Conteudo Then
            sql_ = StringResources.GetCachedString(1275792450) & EscapeSqlText(NomeFilha) & StringResources.GetCachedString(1276885380)
        Else
            sql_ = StringResources.GetCachedString(1275792858) & EscapeSqlText(NomeFilha) & StringResources.GetCachedString(1275792028)
        End If

        ' - Sql Executado?
        If AppSession.GetDatabase().TBExecutaSql(sql_, iqk_rst, String.Empty, True, String.Empty, False) > 0 Then

            ' - Percorre os Itens
            Do While Not iqk_rst.EOF

                ' Rows whose field equals 1 add nothing to DetailGrid.
                If Val(iqk_rst.Value(StringResources.GetCachedString(1277019650))) <> 1 Then

                    ' - Procura Linha
                    liAchou = -1
                    ' A linear, case-insensitive scan of DetailGrid by code. Codes differing only
                    ' in letter case are merged into one row.
                    For j = 0 To DetailGrid.Rows - 1
                        If UCase(DetailGrid.TextMatrix(j, 0)) = UCase(iqk_rst.Value(StringResources.GetCachedString(1276843739))) Then
                            liAchou = j
                            Exit For
                        End If
                    Next

                    ' - Valor Processado
                    ldValor = NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(iqk_rst.Value(StringResources.GetCachedString(1276847112))) * UpTotalFilha), String.Empty, False), NORRARA.Numeros.TiposNumerosValEx.Decimal)

                    ' - Atualiza Grid
                    If liAchou < 0 Then
                        ' A code not yet listed gets a new row with the scaled value. The value
                        ' goes through ValEx, FormatUnitCell with False and ValEx again before
                        ' use.
                        j = DetailGrid.AddRow()
                        DetailGrid.SetValue(j, 0, iqk_rst.Value(StringResources.GetCachedString(1276843739)))
                        DetailGrid.SetValue(j, 4, ldValor)
                    Else
                        j = liAchou
                        ' An existing row gets the new value added to its current quantity, so
                        ' totals build up across all ItemsGrid rows in one search.
                        DetailGrid.SetValue(j, 4, ldValor + NORRARA.Numeros.ValEx(DetailGrid.TextMatrix(j, 4), NORRARA.Numeros.TiposNumerosValEx.Decimal))
                    End If

                End If

                ' - Próximo
                iqk_rst.MoveNext()

            Loop

        End If

        ' - Libera Memória
        iqk_rst = Nothing

    End Sub
#End Region

#End Region

End Class
