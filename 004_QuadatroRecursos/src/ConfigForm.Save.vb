Option Strict Off
Option Explicit On

Imports NORRARA
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.Visual
Imports NORRARA.Dados

Partial Public Class ConfigForm
	Inherits System.Windows.Forms.Form
    Public Sub SaveClick(sender As Object, e As EventArgs)
        Dim rsOrcamentoItem As Recordset
        Dim sqlInsumos, listaInsumos, codigoItem As String
        Dim s As Short
        Dim iLinha As Integer
        Dim poucosRegistros, aux As Boolean
        rsOrcamentoItem = Nothing
        'Rotina para gravar os dados digitados
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646021), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Me.IsExpanded = False
            'Validações
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276823421)}, New NORRARA.Visual.TextBox() {Me.NotesTimedTextBox}, True) = True Then
                'verifica se o código é maropr que 0
                If Val(Me.NotesTimedTextBox.Text) <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(Me.NotesTimedTextBox, True, True)
                    Exit Sub

                End If
                'verifica se hé pelo menor um item lançado
                If Me.ItemsGrid.Rows <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1275739947), MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(Me.ItemsGrid, True, True)
                    Exit Sub

                End If
                'verifica se existem linhas duplicados
                If Me.ItemsGrid.HasDuplicate(New Integer(0) {}, String.Empty, Nothing) = False Then
                    'verifica se a data final é maior ou igual a inicial
                    If Me.StartDatePicker.Value < Me.EndDatePicker.Value Then
                        Geral.MsgBox(StringResources.GetCachedString(1276825559), MsgBoxStyle.Exclamation, String.Empty)
                        Forms.Foco(Me.StartDatePicker, True, True)
                        Exit Sub

                    End If
                    'verifica se a obra no main existe
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) + CStr(Val(Me.CodeTextBox.Text)), True, StringResources.GetCachedString(1276682617)) = False Then
                        Geral.MsgBox(StringResources.GetCachedString(1276825518), MsgBoxStyle.Exclamation, String.Empty)
                        Forms.Foco(Me.CodeTextBox, True, True)
                        Exit Sub
                    End If
                    If Not AccountingRules.ValidateRecordStatus(CInt(Val(Me.PhoneTextBox.Text)), False, True, TriState.UseDefault, StringResources.GetCachedString(1276825204)) Then
                        Forms.Foco(Me.PhoneTextBox, True, True)
                        Exit Sub
                    End If
                    'valida se foi selecionado uma tabela de custo valida.
                    If Val(Me.TimedTextBox.Text) > 0 Then
                        'verifica se a tabela de custo no main existe
                        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) + CStr(Val(Me.TimedTextBox.Text)), True, StringResources.GetCachedString(1276682617)) = False Then
                            Geral.MsgBox(StringResources.GetCachedString(1275740000), MsgBoxStyle.Exclamation, String.Empty)
                            Forms.Foco(Me.TimedTextBox, True, True)
                            Exit Sub
                        End If
                        'verifica se o obra no main esta vinculadas com uma uma tabela de custo
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) + CStr(Val(Me.TimedTextBox.Text)), False)) <> Val(Me.CodeTextBox.Text) Then
                            Geral.MsgBox(StringResources.GetCachedString(1275739988), MsgBoxStyle.Exclamation, String.Empty)
                            Forms.Foco(Me.TimedTextBox, True, True)
                            Exit Sub
                        End If
                    End If
                    If Val(Me.PeriodTextBox.Text) > 0 Then
                        If Val(Me.PeriodTextBox.Text) = Val(Me.NotesTimedTextBox.Text) Then
                            Geral.MsgBox(StringResources.GetCachedString(1275739292), MsgBoxStyle.Exclamation, String.Empty)
                            Forms.Foco(Me.PeriodTextBox, True, True)
                            Exit Sub
                        End If
                        'verifica se a tabela de custo no main existe
                        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276928440), StringResources.GetCachedString(1276823411) + CStr(Val(Me.PeriodTextBox.Text)), True, StringResources.GetCachedString(1276682617)) = False Then
                            Geral.MsgBox(StringResources.GetCachedString(1275739172), MsgBoxStyle.Exclamation, String.Empty)
                            Forms.Foco(Me.PeriodTextBox, True, True)
                            Exit Sub
                        End If
                        'verifica se a obra no main esta vinculadas com uma uma tabela de custo
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276928440), StringResources.GetCachedString(1276823411) + CStr(Val(Me.PeriodTextBox.Text)), False)) <> Val(Me.CodeTextBox.Text) Then
                            Geral.MsgBox(StringResources.GetCachedString(1275739245), MsgBoxStyle.Exclamation, String.Empty)
                            Forms.Foco(Me.PeriodTextBox, True, True)
                            Exit Sub
                        End If
                    End If
                    'verifica se o raiz é zero, mas vou manter o codigo
                    If Val(Me.NameTextBox.Text) <> 0 Then
                        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) + CStr(Val(Me.NameTextBox.Text)), True, StringResources.GetCachedString(1276682617)) = False Then
                            Geral.MsgBox(StringResources.GetCachedString(1276825162), MsgBoxStyle.Exclamation, String.Empty)
                            Forms.Foco(Me.NameTextBox, True, True)
                            Exit Sub
                        End If
                    End If
                    'valida a lista dos items 
                    For iLinha = 0 To Me.ItemsGrid.Rows - 1
                        'verifica se o item lançadono grid é item no banco de dados
                        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) + Replace(Me.ItemsGrid.TextMatrix(iLinha, 0), "'", "''") + StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = False Then
                            Geral.MsgBox(StringResources.GetCachedString(1277117290) + CStr(iLinha + 1) + StringResources.GetCachedString(1276641359) + Me.ItemsGrid.TextMatrix(iLinha, 0) + StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation, String.Empty)
                            Me.SourceComboBox.SelectedIndex = 0
                            Me.ItemsGrid.Row = iLinha
                            Me.ItemsGrid.Col = 0
                            Forms.Foco(Me.ItemsGrid, True, True)
                            Exit Sub
                        End If
                        'verifica se ele é um titulo
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) + Replace(Me.ItemsGrid.TextMatrix(iLinha, 0), "'", "''") + StringResources.GetCachedString(1276645316), False)) = 1 Then
                            Geral.MsgBox(StringResources.GetCachedString(1277116578) + CStr(iLinha + 1) + StringResources.GetCachedString(1276133027) + Me.ItemsGrid.TextMatrix(iLinha, 0) + StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation, String.Empty)
                            Me.SourceComboBox.SelectedIndex = 0
                            Me.ItemsGrid.Row = iLinha
                            Me.ItemsGrid.Col = 0
                            Forms.Foco(Me.ItemsGrid, True, True)
                            Exit Sub
                        End If
                        'verifica se o item é configurado pela proçoes
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1277005198) + CStr(Val(Me.NotesTimedTextBox.Text)) + StringResources.GetCachedString(1276857679) + Replace(Me.ItemsGrid.TextMatrix(iLinha, 0), "'", "''") + StringResources.GetCachedString(1276645316), False)) = 1 Then
                            Geral.MsgBox(StringResources.GetCachedString(1277116578) + CStr(iLinha + 1) + StringResources.GetCachedString(1275739583) + CStr(Val(Me.NotesTimedTextBox.Text)) + StringResources.GetCachedString(1275739586) + Me.ItemsGrid.TextMatrix(iLinha, 0) + StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation, String.Empty)
                            Me.SourceComboBox.SelectedIndex = 0
                            Me.ItemsGrid.Row = iLinha
                            Me.ItemsGrid.Col = 0
                            Forms.Foco(Me.ItemsGrid, True, True)
                            Exit Sub
                        End If
                        'Verifica se o quantitativo
                        If Numeros.ValEx(Me.ItemsGrid.TextMatrix(iLinha, 4)) <= 0 Then
                            Geral.MsgBox(StringResources.GetCachedString(1277120103) + CStr(iLinha + 1) + StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                            Me.SourceComboBox.SelectedIndex = 0
                            Me.ItemsGrid.Row = iLinha
                            Me.ItemsGrid.Col = 4
                            Forms.Foco(Me.ItemsGrid, True, True)
                            Exit Sub
                        End If
                        s = CShort(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) + Trim(Me.ItemsGrid.TextMatrix(iLinha, 0)) + StringResources.GetCachedString(1276645316), False)))
                        If s > 1 Then
                            Geral.MsgBox(StringResources.GetCachedString(1276635612) + CStr(iLinha + 1) + StringResources.GetCachedString(1276635398) + StatusCatalog.StatusLabel(s) + StringResources.GetCachedString(1275739597), MsgBoxStyle.Exclamation, String.Empty)
                            Me.SourceComboBox.SelectedIndex = 0
                            Me.ItemsGrid.Row = iLinha
                            Me.ItemsGrid.Col = 0
                            Forms.Foco(Me.ItemsGrid, True, True)
                            Exit Sub
                        Else
                            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650324), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) + Trim(Me.ItemsGrid.TextMatrix(iLinha, 0)) + StringResources.GetCachedString(1276645316), False)) <> 0 Then
                                Geral.MsgBox(StringResources.GetCachedString(1275739406), MsgBoxStyle.Exclamation, String.Empty)
                                Me.SourceComboBox.SelectedIndex = 0
                                Me.ItemsGrid.Row = iLinha
                                Me.ItemsGrid.Col = 0
                                Forms.Foco(Me.ItemsGrid, True, True)
                                Exit Sub
                            End If
                        End If
                    Next
                    'coloca nulo, evitando erros
                    rsOrcamentoItem = Nothing
                    'verifica se hopuve erro
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275739485), rsOrcamentoItem) > 0 Then
                        poucosRegistros = (rsOrcamentoItem.ValueInteger(StringResources.GetCachedString(1277011557)) <= 1)
                    Else
                        poucosRegistros = True
                    End If
                    rsOrcamentoItem = Nothing
                    'verifica se ja existe uma lista de obra vinculada para esse obra.
                    'verifica seo obra esta parametrizada vai dar entrada do total no estoque
                    aux = AppHelpers.IsSystemEnabled()
                    If LCase(Trim(AppHelpers.DescribeFlagState(CInt(Val(Me.NotesTimedTextBox.Text)), False, False, False))) = StringResources.GetCachedString(1275738774) Then
                        Geral.MsgBox(StringResources.GetCachedString(1275738849), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    Else
                        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1275728630), StringResources.GetCachedString(1276823411) + CStr(Val(Me.NotesTimedTextBox.Text)), True, StringResources.GetCachedString(1276682617)) = True Then
                            Geral.MsgBox(StringResources.GetCachedString(1275738663), MsgBoxStyle.Exclamation, String.Empty)
                        End If
                    End If
                    Me.Enabled = False
                    'verifica as linhas faltantes na tabela de obra
                    If Me.StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276928440), StringResources.GetCachedString(1276823411) + CStr(Val(Me.NotesTimedTextBox.Text)), True, StringResources.GetCachedString(1276682617)) = True Then
                        Me.PlannedMethodCheckBox.Checked = True
                        NewRecord(Me.PlannedMethodButton, New EventArgs)
                        Me.PlannedMethodCheckBox.Checked = False
                    End If
                    'grava o registro na tabela de obra
                    Me.IsExpanded = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276928440), New String() {StringResources.GetCachedString(1276644508), StringResources.GetCachedString(1276355022), StringResources.GetCachedString(1276821836),
                     StringResources.GetCachedString(1277147857), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1276133367), StringResources.GetCachedString(1276685264),
                     StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1275728453), StringResources.GetCachedString(1275736506)}, New String() {CStr(Val(Me.GetSelectorBox.Text)),
                     CStr(Val(Me.PeriodTextBox.Text)), CStr(Val(Me.NameTextBox.Text)), CStr(Val(Me.TimedTextBox.Text)),
                     CStr(Val(Me.NotesTimedTextBox.Text)), Me.SearchTextBox.Text, CStr(Me.EndDatePicker.Value),
                     CStr(Me.StartDatePicker.Value), CStr(Val(Me.CodeTextBox.Text)), CStr(Val(Me.PhoneTextBox.Text)),
                     CStr((Me.InactiveCheckBox.Checked)), CStr((Me.ActiveCheckBox.Checked))},
                     StringResources.GetCachedString(1276823411) + CStr(Val(Me.NotesTimedTextBox.Text)), Not (Me.IsEditMode), True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False)
                    If Me.IsExpanded = False Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                    'Antes de gravar é apagado todos os registro que foram gravamos anteriormente
                    Forms.Cursor(Cursors.WaitCursor, Nothing)
                    'Apaga todos insumos da obra passada
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1275728013), StringResources.GetCachedString(1276823411) + CStr(Val(Me.NotesTimedTextBox.Text)), False, True, True, StringResources.GetCachedString(1276647978))
                    'Apaga todos insumos da obra passada
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276760150), StringResources.GetCachedString(1276823411) + CStr(Val(Me.NotesTimedTextBox.Text)), False, True, True, StringResources.GetCachedString(1276647978))
                    For iLinha = 0 To Me.ItemsGrid.Rows - 1
                        codigoItem = Me.ItemsGrid.TextMatrix(iLinha, 0)
                        'grava o registro na tabela de obra
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1275728013), New String() {StringResources.GetCachedString(1276648922), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276684478),
                         StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276847112)}, New Object() {Me.ItemsGrid.TextMatrix(iLinha, 7), Me.ItemsGrid.TextMatrix(iLinha, 8),
                         codigoItem, Val(Me.NotesTimedTextBox.Text), Me.ItemsGrid.TextMatrix(iLinha, 2), Me.ItemsGrid.TextMatrix(iLinha, 3),
                         ReportHelper.FormatUnitCell(Me.ItemsGrid.TextMatrix(iLinha, 4), String.Empty, True)}, StringResources.GetCachedString(1276823411) + CStr(Val(Me.NotesTimedTextBox.Text)) + StringResources.GetCachedString(1276857679) + Replace(codigoItem, "'", "''") + StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False)
                        If (poucosRegistros Or aux) Then
                            sqlInsumos = StringResources.GetCachedString(1275738121)
                        Else
                            sqlInsumos = StringResources.GetCachedString(1275738433) + Replace(codigoItem, "'", "''") + StringResources.GetCachedString(1275741780)
                        End If
                        'carrega os incumos
                        If AppSession.GetDatabase().TBExecutaSql(sqlInsumos, rsOrcamentoItem) > 0 Then
                            'lista de insumos vinculados
                            listaInsumos = String.Empty
                            s = 0
                            'Lista os insumos
                            While rsOrcamentoItem.EOF = False
                                'lista os itens que foram desmembrados
                                listaInsumos = listaInsumos & StringResources.GetCachedString(1275605983) & rsOrcamentoItem.Value(StringResources.GetCachedString(1276857092)) & StringResources.GetCachedString(1276645316)

                                s = s + 1
                                'grava o registro na tabela de obra
                                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276760150), New String() {StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276857092), StringResources.GetCachedString(1276989734), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276650351),
                                 StringResources.GetCachedString(1275742103), StringResources.GetCachedString(1275742180), StringResources.GetCachedString(1275728544), StringResources.GetCachedString(1275730023), StringResources.GetCachedString(1275728325)}, New Object() {codigoItem, rsOrcamentoItem.Value(StringResources.GetCachedString(1276857092)),
                                 If(Val(rsOrcamentoItem.Value(StringResources.GetCachedString(1276989734))) < 0, s, 0), Val(Me.NotesTimedTextBox.Text), rsOrcamentoItem.Value(StringResources.GetCachedString(1276650351)),
                                 Numeros.ValEx(rsOrcamentoItem.Value(StringResources.GetCachedString(1275742103))), Numeros.ValEx(rsOrcamentoItem.Value(StringResources.GetCachedString(1275742103))) * Numeros.ValEx(Me.ItemsGrid.TextMatrix(iLinha, 4)), 0, Val(rsOrcamentoItem.Value(StringResources.GetCachedString(1275730023))), Trim(CStr(rsOrcamentoItem.Value(StringResources.GetCachedString(1275728325))))
                                }, StringResources.GetCachedString(1276645115) + Replace(codigoItem, "'", "''") + StringResources.GetCachedString(1275742201) & rsOrcamentoItem.Value(StringResources.GetCachedString(1276857092)) & StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1276824829) & Val(Me.NotesTimedTextBox.Text), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False)
                                rsOrcamentoItem.MoveNext()
                            End While
                            If Trim(listaInsumos) <> String.Empty Then
                                If aux = False Then
                                    'Lista os itens que forma desagregado
                                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276760150), New String() {StringResources.GetCachedString(1275728544)}, New Integer() {1}, StringResources.GetCachedString(1276823411) + CStr(Val(Me.NotesTimedTextBox.Text)) + StringResources.GetCachedString(1276857679) + Replace(codigoItem, "'", "''") + StringResources.GetCachedString(1275742161) + listaInsumos, False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False)
                                End If
                            End If
                        End If
                        rsOrcamentoItem = Nothing
                    Next
                    Forms.Cursor(Nothing, Nothing)
                    Me.IsExpanded = True
                    Me.Enabled = True
                    StatusFlag.Signal(If(IsExpanded, Visual.InfoFlag.Flags.Yes, If(StatusFlag.IsGray, Visual.InfoFlag.Flags.Blink, Visual.InfoFlag.Flags.No)))
                    LoadRecord()
                    Forms.Foco(Me, True, True)
                End If
            End If
        End If
    End Sub
End Class
