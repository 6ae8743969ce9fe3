' Builds a request from a provider's items. The user picks a provider code and fills a grid of
' items, either one code at a time or by importing a work receipt. Saving copies the rows into a
' SelectionForm instance that is never shown, and that form stores them as a new record. Every
' insertion path goes through InserirItensNaGrid, which writes columns 0 and 4 and then calls
' Itens_Change directly, so each path shares the same duplicate check, database lookups and sort.
' CodeInput holds the provider code that filters lookups and imports, and SelectedCode holds the
' imported receipt number, which is cleared whenever the provider code changes. Initialize must
' run before the grid is used; Load calls it, and a flag stops later calls from repeating the
' setup unless forced.
Partial Public Class ItemRegistrationForm3
    ''' <summary>
    ''' Set at the end of Initialize; while True, Initialize returns at once unless it is called
    ''' with Forcar = True.
    ''' </summary>
    Private _Inicializado As Boolean

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ItemRegistrationForm3_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("icone_pro", 0)
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        ' Runs after the icon and window-list registration, so the grid is configured before the
        ' user can interact with it.
        Me.Initialize()
    End Sub

    Private Sub ItemRegistrationForm3_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        ' The window list is updated first, while Me.Text and Me.Name are still readable, and only
        ' then is the form released.
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal Forcar As Boolean = False)
        If Forcar = False AndAlso _Inicializado = True Then Exit Sub

        Me.CodeInput.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.QuickSearch, Me.LookupLink, 0, False)
        Me.SelectedCode.Configura(NORRARA.Visual.TiposDados.Inteiro, Nothing, Me.ReferenceLink, 0, False)

        ' The grid stays not ready while menus and columns are defined and is switched back on at
        ' the end of setup.
        Me.ItemsGrid.IsReady = False
        Me.ItemsGrid.AllowMoveRows = True
        Me.ItemsGrid.AllowMenus = True
        ' Itens_MenuClick compares a lowercased, trimmed value against its Case labels, so a
        ' renamed menu must keep matching those labels.
        Me.ItemsGrid.AddMenu("Consultar", "consultar", String.Empty)
        Me.ItemsGrid.AddMenu("Relatório", "relatório", String.Empty)
        Me.ItemsGrid.AddMenu("Importar", "importar", String.Empty)
        Me.ItemsGrid.AddMenuSep()
        Me.ItemsGrid.AddMenu("Excluir todos", "excluir todos", String.Empty)
        ' Columns are addressed by position elsewhere: 0 is the item code, 1 the value read from
        ' Ref, 2 the built description, 3 the plain description used for sorting, and 4 the code
        ' text looked up in Produto and Ref.
        Me.ItemsGrid.SetCol("Codigo", "Código do item", NORRARA.Visual.TiposDados.Inteiro, False, 0, True, Nothing, False)
        Me.ItemsGrid.SetCol("Referencia", New String("@"c, 50) & "xx", NORRARA.Visual.TiposDados.Texto, False, 0, False, Nothing, False)
        Me.ItemsGrid.SetCol("Unid", New String("@"c, 10) & "xx", NORRARA.Visual.TiposDados.Texto, False, 0, False, Nothing, False)
        Me.ItemsGrid.SetCol("Qtde", "Qtde", NORRARA.Visual.TiposDados.Numeros, False, 0, True, Nothing, False)
        Me.ItemsGrid.SetCol("Historico", New String("@"c, 40) & "xx", NORRARA.Visual.TiposDados.Texto, False, 0, False, Nothing, False)
        Me.ItemsGrid.AllowInsertRemoveRows = True
        Me.ItemsGrid.IsReady = True

        _Inicializado = True

    End Sub

    Private Sub Itens_MenuClick(ByVal Linha As Integer, ByVal Coluna As Integer, ByVal Menu As String) Handles ItemsGrid.MenuClick
        ' Lowercasing and trimming lets the Case labels match regardless of the caption's case or
        ' padding.
        Select Case LCase(Trim(Menu))
            Case "excluir todos"
                Me.ItemsGrid.ClearRows()
            Case "consultar"
                ' The cell value is copied only when the form opened and the click landed on a
                ' cell; a click with a negative row or column just opens the form.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm2, False, False, True, True, "consultar", DialogMode.Nada, System.Windows.Forms.DialogResult.None) = True AndAlso (Linha >= 0 And Coluna >= 0) Then
                    My.Forms.RecordEditForm2.GetQuickSearchTextBox.Text = Me.ItemsGrid.TextMatrix(Linha, 0)
                End If
            Case "relatório"
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, "relatório", DialogMode.Nada, System.Windows.Forms.DialogResult.None) = True AndAlso (Linha >= 0 And Coluna >= 0) Then
                    ' Column 4 text is placed in ProductForm's PhoneBox.
                    My.Forms.ProductForm.PhoneBox.Text = Me.ItemsGrid.TextMatrix(Linha, 4)
                End If
            Case "importar"
                Call FormStateHelpers.ShowOrActivateForm(My.Forms.SelectionForm, False, False, True, True, "solicitacao", DialogMode.Nada, System.Windows.Forms.DialogResult.None)
        End Select
    End Sub

    Private Sub InserirItensNaGrid(ByVal Item As Integer, ByVal Referencia As String)
        Dim F() As Integer = Nothing
        ' FindRow searches column 0 for the code as text, and F receives the matching row indexes;
        ' the first one is selected so the user sees the existing row.
        If Me.ItemsGrid.FindRow(0, CStr(Item), F, False) = True Then
            Me.ItemsGrid.Col = 0 : Me.ItemsGrid.Row = F(0)
            NORRARA.Geral.MsgBox("O serviço código: " & CStr(Item) & " já está inserido nesta cotação!", MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Dim L As Integer = Me.ItemsGrid.AddRow()
        Me.ItemsGrid.TextMatrix(L, 0) = CStr(Item)
        ' Itens_Change is called directly after each write, so the row is filled the same way as
        ' when a user edits those cells; the handler ignores the MudouAlgo argument.
        Call Me.Itens_Change(L, 0, False)

        Me.ItemsGrid.TextMatrix(L, 4) = Referencia
        Call Me.Itens_Change(L, 4, False)

        ' The sort runs after every insert, so a row index such as L no longer points to the new
        ' row once this returns.
        Me.ItemsGrid.Sort(3, True)
    End Sub

    Private Sub Itens_Change(ByVal Linha As Integer, ByVal Coluna As Integer, ByVal MudouAlgo As Boolean) Handles ItemsGrid.Change
        ' A negative row means no row is involved, and this avoids reading TextMatrix out of
        ' range.
        If Linha < 0 Then Exit Sub

        Select Case Coluna
            Case 0
                Dim RS As NORRARA.Dados.Recordset = Nothing
                ' Val turns the cell text into a number, so text that isn't numeric becomes 0 and
                ' the query looks up Cod = 0. The block runs only when the query returns rows.
                If AppSession.GetDatabase().TBExecutaSql("select Outros.Item, Outros.Unid, Outros.Descricao, Uni.Descricao AS UnidDescr from Outros Left Join Uni On Uni.Unid = Outros.Unid WHERE Outros.Cod = " & Val(Me.ItemsGrid.TextMatrix(Linha, 0)), RS, String.Empty, True, String.Empty, False) > 0 Then
                    Dim I As String = String.Empty

                    'Se o item for um 1 (um) é serviço, se não, material
                    If Val(RS.Value("Item")) = 1 Then
                        I = I & "Serviço"
                    Else
                        I = I & "Material"
                    End If

                    'Adiciona a descrição
                    If RS.Value("UnidDescr") <> String.Empty Then
                        I &= " de " & RS.Value("UnidDescr")
                    End If

                    If RS.Value("Descricao") <> String.Empty Then
                        I &= ": " & RS.Value("Descricao")
                    End If

                    If RS.Value("Unid") <> String.Empty Then
                        I &= ", " & RS.Value("Unid")
                    End If

                    ' For example, Item = 1, UnidDescr "Metro", Descricao "Pintura" and Unid "m"
                    ' give "Serviço de Metro: Pintura, m". An empty piece is dropped together with
                    ' its separator.
                    Me.ItemsGrid.SetValue(Linha, 2, I.Trim)
                    Me.ItemsGrid.SetValue(Linha, 3, RS.Value("Descricao"))
                End If
                RS = Nothing
            Case 4
                ' Single quotes in the column 4 text are doubled so that the SQL string literal
                ' stays intact. The matching Referencia from Ref fills column 1.
                Me.ItemsGrid.SetValue(Linha, 1, AppSession.GetDatabase().TBLerCampoTabela("Referencia", "Ref", "ItemCod = '" & Replace(Me.ItemsGrid.TextMatrix(Linha, 4), "'", "''") & "'", False))
        End Select

    End Sub

    Private Sub Itens_ButtonClick(ByVal Linha As Integer, ByVal Coluna As Integer, ByRef Cancel As Boolean) Handles ItemsGrid.ButtonClick
        If Linha < 0 Then Exit Sub

        Dim R As NORRARA.Visual.ItemText
        Select Case Coluna
            Case 1
                ' The provider code is required because the item lookup below is filtered by it.
                If Val(Me.CodeInput.Text) = 0 Then
                    NORRARA.Geral.MsgBox("Digite o código do Prestador!", MsgBoxStyle.Exclamation, String.Empty)
                Else
                    R = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    ' The dialog lists only this provider's items, and the chosen value goes into
                    ' column 0. Closing the dialog without a choice sets Cancel so that the grid
                    ' abandons the button action.
                    If FormStateHelpers.ShowLookupDialog("Itens", R, "Prestador = " & Val(Me.CodeInput.Text), "CodPrestador = " & Val(Me.CodeInput.Text), AddressSearchForm.FieldSlot.Nada, String.Empty) = True Then
                        Me.ItemsGrid.TextMatrix(Linha, 0) = R.Text
                    Else
                        Cancel = True
                    End If
                End If
            Case 5
                R = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                ' A button on column 5 fills column 4 from a separate lookup and cancels in the
                ' same way.
                If FormStateHelpers.ShowLookupDialog("relatório", R, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nada, String.Empty) = True Then
                    Me.ItemsGrid.TextMatrix(Linha, 4) = R.Text
                Else
                    Cancel = True
                End If
                R = Nothing
        End Select
        R = Nothing

    End Sub

    Public Sub OnLookupLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LookupLink.LinkClicked
        ' The current provider code is copied into the editor only if the form could be opened or
        ' activated.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, "NumeroSolicRecebimentoObra", DialogMode.Nada, System.Windows.Forms.DialogResult.None) = True Then
            My.Forms.RecordEditorForm5.CodeTextBox.Text = Me.CodeInput.Text
        End If
    End Sub

    Private Sub CodeInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeInput.TextChanged
        ' Runs on every change, including the ones made by QuickSearch and after a save. Clearing
        ' SelectedCode keeps a receipt imported for one provider from staying linked after the
        ' provider changes.
        Me.NameDisplay.Text = AppSession.GetDatabase().TBLerCampoTabela("IntegradoCodModelo, IntegradoCodUnico", "Outros", "cod = " & Val(Me.CodeInput.Text), False)

        Me.SelectedCode.Text = String.Empty
    End Sub

    Private Sub QuickSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QuickSearch.Click
        ' CodeInput is passed to the dialog itself, so a selection written there fires
        ' CodeInput_TextChanged.
        Call FormStateHelpers.ShowLookupDialog("NumeroSolicRecebimentoObra", Me.CodeInput, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nada, String.Empty)
    End Sub

    Private Sub ClearButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearButton.Click
        If NORRARA.Geral.MsgBox_Pergunta("Deseja limpar todos os itens da solicitação?", MsgBoxStyle.OkOnly, String.Empty) = True Then
            Me.SelectedCode.Text = String.Empty
            Me.ItemsGrid.ClearRows()
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        If NORRARA.Geral.MsgBox_Pergunta("Esta operação cadastrará automaticamente um novo Boutique relativo ao número do Recebimento digitado. Continuar?", MsgBoxStyle.OkOnly, String.Empty) = True Then
            ' The form is disabled while the save runs and re-enabled at the end; DoEvents lets
            ' the wait cursor appear before the work starts.
            Me.Enabled = False

            Dim S As SelectionForm
            Dim I As Integer
            Dim RS As NORRARA.Dados.Recordset
            Dim Referencia As String, Modelo As String, Fabricante As String

            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
            NORRARA.Visual.Forms.DoEvents()

            ' A new instance is used instead of My.Forms.SelectionForm, and OnNewRecordClick
            ' starts a blank record before any field is filled.
            S = New SelectionForm
            S.Initialize(False)
            S.OnNewRecordClick(Nothing, Nothing)
            S.GetComplementTextBox.Text = Me.CodeInput.Text

            ' Runs only when a receipt was imported. Val turns a missing contract into 0, so the
            ' box then receives "0".
            If Val(Me.SelectedCode.Text) > 0 Then
                S.GetRemarksTextBox.Text = Me.SelectedCode.Text
                S.GetContractTextBox.Text = CStr(Val(AppSession.GetDatabase().TBLerCampoTabela("Contrato", "Recebimento", "Cod = " & Val(Me.SelectedCode.Text), False)))
            End If

            For I = 0 To Me.ItemsGrid.Rows - 1
                ' The product fields are reset on each row, so a row with no Produto match gets
                ' empty strings instead of the previous row's data.
                RS = Nothing
                Referencia = String.Empty
                Modelo = String.Empty
                Fabricante = String.Empty
                If AppSession.GetDatabase().TBExecutaSql("select Referencia, Modelo, Fabricante from Produto where ItemCod = '" & Replace(Me.ItemsGrid.TextMatrix(I, 4), "'", "''") & "'", RS, String.Empty, True, String.Empty, False) > 0 Then
                    Referencia = CStr(RS.Value("Referencia"))
                    Modelo = CStr(RS.Value("Modelo"))
                    Fabricante = CStr(RS.Value("Fabricante"))
                End If
                RS = Nothing

                ' The column 4 code is passed first and the numeric column 0 code last; the other
                ' arguments are fixed for every row.
                S.AddOrUpdateRow(Me.ItemsGrid.TextMatrix(I, 4), Referencia, Modelo, 0, 1, 0, 0, 0, Fabricante, String.Empty, 0, True, False, String.Empty, String.Empty, 0, CInt(Val(Me.ItemsGrid.TextMatrix(I, 0))))
            Next

            S.SaveRecord(False, True, True, True)

            ' Success is judged by whether a SolicRecebimentoObra row exists under the number the
            ' SelectionForm shows after saving. If none exists, the inputs are kept so that the
            ' user can retry.
            If AppSession.GetDatabase().TBRegistroExiste("SolicRecebimentoObra", "Codigo = " & Val(S.GetReferenceTextBox.Text), True, "Codigo") = True Then
                NORRARA.Geral.MsgBox("Solicitação registrada com o número: " & Val(S.GetReferenceTextBox.Text), MsgBoxStyle.Information, String.Empty)
                ' Clearing CodeInput also fires CodeInput_TextChanged, which refreshes
                ' NameDisplay.
                Me.CodeInput.Text = String.Empty
                Me.SelectedCode.Text = String.Empty
                Me.ItemsGrid.ClearRows()
            End If

            S.Dispose()
            S = Nothing

            Me.Enabled = True
            NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            NORRARA.Visual.Forms.DoEvents()
        End If
    End Sub

    Private Sub RecentButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RecentButton.Click
        Dim R As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
        ' Only requests dated from two months before today onward are listed, newest first.
        ' CDataEua formats the cutoff date and wraps it in single quotes.
        If FormStateHelpers.ShowLookupDialog("solicitacao", R, "Data >= " & NORRARA.Formatacao.CDataEua(CStr(Now.Date.AddMonths(-2)), True, "'"), "Data DESC", AddressSearchForm.FieldSlot.Nada, String.Empty) = True Then
            ' A temporary SelectionForm loads the chosen request, shows its report and is disposed
            ' afterwards.
            Dim F As New SelectionForm
            F.Initialize(False)
            F.GetReferenceTextBox.Text = R.Text
            F.LoadCustomerData()
            F.ShowReport(True)
            F.Dispose()
        End If
        R = Nothing
    End Sub

    Private Sub AddCodeButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddCodeButton.Click
        Dim S As String = String.Empty
        ' The prompt repeats until it is cancelled, so several codes can be added in one go, each
        ' up to 13 numeric characters.
        While NORRARA.Visual.Forms.Digitar("Inserir itens", "Digite o código do item:", S, 13, NORRARA.Visual.TiposDados.Numeros, False, String.Empty)
            ' Only the first result is used; nothing is inserted when the call returns Nothing or
            ' an empty array.
            Dim L() As LookupKey = InstallmentData.BuildInstallmentSchedule(S, CInt(Val(Me.CodeInput.Text)), True, False, False, #1/1/1753#, 0)
            If L IsNot Nothing AndAlso L.Length > 0 Then
                Me.InserirItensNaGrid(L(0).Id, L(0).Label)
            End If
            L = Nothing
        End While
    End Sub

    Private Sub BrowseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BrowseButton.Click
        Dim S As String
        Dim I As Integer
        Dim Item As RecordForm8.ItemRecord
        Dim ItensRecebimento() As RecordForm8.ItemRecord
        Dim Cod As Integer

        ' An import needs the provider code, both to check who owns the receipt and to resolve
        ' item ids.
        If Val(Me.CodeInput.Text) = 0 Then
            NORRARA.Geral.MsgBox("Digite o código do Prestador antes de importar!", MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(Me.CodeInput, True, True)
            Exit Sub
        End If

        S = String.Empty
        ' Each failed check shows a message and asks again. The loop ends only after a successful
        ' import or when the replacement is declined.
        While NORRARA.Visual.Forms.Digitar("Importar itens", "Digite o número do recebimento:", S, 9, NORRARA.Visual.TiposDados.Inteiro, False, String.Empty)
            If Not AppSession.GetDatabase().TBRegistroExiste("RecebimentoObra", "Codigo = " & Val(S), True, "Codigo") Then
                NORRARA.Geral.MsgBox("Recebimento não encontrado!", MsgBoxStyle.Exclamation, String.Empty)
            ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela("CodPrestador", "RecebimentoObra", "Codigo = " & Val(S), False)) <> Val(Me.CodeInput.Text) Then
                NORRARA.Geral.MsgBox("Este recebimento pertence a outro prestador!", MsgBoxStyle.Exclamation, String.Empty)
            ElseIf AppSession.GetDatabase().TBRegistroExiste("SolicRecebimentoObra", "Recebimento = " & Val(S), True, "Codigo") Then
                NORRARA.Geral.MsgBox("Já existe uma solicitação para este recebimento!", MsgBoxStyle.Exclamation, String.Empty)
            Else
                ' Declining leaves the grid untouched and ends the prompt loop.
                If Not NORRARA.Geral.MsgBox_Pergunta("Os itens atuais serão substituídos. Continuar?", MsgBoxStyle.OkOnly, String.Empty) Then Exit While

                Me.ItemsGrid.ClearRows()
                ItensRecebimento = RecordForm8.SelectItemsByCode(CInt(Val(S)), True)
                For I = 0 To ItensRecebimento.Length - 1
                    Item = ItensRecebimento(I)
                    ' Blank values are skipped, and items whose id lookup returns 0 are dropped
                    ' without a message. A code already in the grid triggers InserirItensNaGrid's
                    ' warning.
                    If Not String.IsNullOrWhiteSpace(Item.Value) Then
                        Cod = InstallmentData.LookupIdByCode(CInt(Val(Me.CodeInput.Text)), Item.Value, False)
                        If Cod > 0 Then
                            Me.InserirItensNaGrid(Cod, Item.Code)
                        End If
                    End If
                Next

                ' The receipt number is recorded only after the rows are in; SaveButton_Click
                ' later uses it for the remarks and the contract.
                Me.SelectedCode.Text = CStr(Val(S))
                NORRARA.Geral.MsgBox("Itens do recebimento " & Val(S) & " importados com sucesso!", MsgBoxStyle.Information, String.Empty)
                Exit Sub
            End If
        End While
    End Sub

    Public Sub OnReferenceLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ReferenceLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm8, False, False, True, True, "Recebimento", DialogMode.Nada, System.Windows.Forms.DialogResult.None) = True Then
            ' The receipt number is copied into RecordForm8 and LoadRecord shows that receipt,
            ' which can be empty when nothing was imported.
            My.Forms.RecordForm8.ProductBox.Text = Me.SelectedCode.Text
            My.Forms.RecordForm8.LoadRecord()
        End If
    End Sub

End Class
