' Maintains route records in the Cadastro_Rota table through a single form keyed by the code box.
' Every handler builds its WHERE clause from CodigoSql, and the TextChanged handler reloads the
' other fields whenever that box changes, so New, navigation and lookup all end in that reload.
' Deleting a route also deletes the Operacao rows that point to it, once the user confirms.
' IF_Status receives a numeric signal after each load, save, delete or new code, and the later
' call wins.
Imports NORRARA

Partial Public NotInheritable Class RecordForm13

    Private Function CodigoSql() As String
        ' Val reads the leading number, using a period as the decimal point in any culture, and
        ' Fix drops the fraction, so the SQL only ever gets a plain integer. For example, "12abc"
        ' becomes "12", "3.7" becomes "3", "-2.9" becomes "-2" and an empty box becomes "0".
        Return Fix(Val(TX_Codigo.Text)).ToString("0", System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub BT_Excluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Excluir.Click

        ' Dependent operations are looked up before anything is deleted, so the user sees what
        ' will also be lost. When no operation refers to the route, deletion goes ahead with no
        ' prompt from this method.
        If AccessControl.CheckAccess("Cadastro_Rota", "SISTEMA", DialogMode.Delete, True, String.Empty, False) = True Then

            '01. Verificando se existe operações que fazem referência a este registro
            Dim x_Err As Boolean
            Dim OPRec As Dados.Recordset = Nothing
            Dim OPBd As Dados.BaseDadosX = AppSession.GetDatabase()

            Dim SQL As String = "SELECT ID_Operacao FROM Operacao WHERE ID_Rota = " & CodigoSql() & ";"
            Dim MSGErro As String = String.Empty
            ' A count above zero means at least one operation refers to this route. Only in that
            ' case are the IDs listed and the question asked.
            If OPBd.TBExecutaSql(SQL, OPRec, MSGErro, True, String.Empty, False) > 0 Then
                Dim Operacoes As String = String.Empty
                While Not OPRec.EOF
                    Operacoes &= If(Operacoes.Length = 0, String.Empty, vbNewLine) & OPRec.ValueStr("ID_Operacao")
                    ' The cut-off here and the 5 subtracted below must change together, or the
                    ' "..." count will not match the IDs listed. Positions start at 0, so 4 is the
                    ' fifth ID.
                    If OPRec.AbsolutePosition >= 4 Then Exit While
                    OPRec.MoveNext()
                End While
                ' Example: with 8 operations, the loop stops after position 4, having listed 5
                ' IDs, and QtOp = 8 - 5 = 3 appears after "...". With 3 operations, Max keeps QtOp
                ' at 0 and no "..." line is added.
                Dim QtOp As Integer = Math.Max(0, OPRec.RecordCount - 5)
                OPRec = Nothing
                ' DefaultButton2 makes the second button the default. Declining leaves both the
                ' route and its operations untouched.
                If Not Geral.MsgBox_Pergunta("Para apagar este registro será necessário remover TODAS" &
                                       " as suas dependencias:" & vbNewLine &
                                       vbNewLine & Operacoes &
                                       If(QtOp > 0, vbNewLine & "... " & QtOp, String.Empty) &
                                       vbNewLine &
                                       vbNewLine &
                                       "Este processo desfaz qualquer alteração caso ocorra erro em qualquer etapa." & vbNewLine &
                                       vbNewLine &
                                       "Tem certeza que quer apagar o registro?", MsgBoxStyle.DefaultButton2, String.Empty) Then Exit Sub
            End If

            ' The form is disabled while the database calls run, so the user cannot click again
            ' during them.
            Me.Enabled = False

            MSGErro = String.Empty
            x_Err = AppSession.GetDatabase().TBApagaRegistro("Cadastro_Rota",
                                                "Codigo = " & CodigoSql() & ";",
                                                True, True, False, "Cd_UserID", String.Empty, MSGErro)
            ' Operations are deleted only when the route deletion reports success. If the route
            ' deletion fails, its operations stay in place.
            If x_Err = True Then
                MSGErro = String.Empty
                AppSession.GetDatabase().TBApagaRegistro("Operacao",
                                                     "ID_Rota = " & CodigoSql() & ";",
                                                     False, True, True, "Cd_UserID", String.Empty, MSGErro)
            End If

            Me.Enabled = True

            ' A successful delete sends 1, the same value the load sends when no record exists for
            ' the code. A failure sends 2 if the indicator is gray and 0 otherwise.
            IF_Status.Signal(If(x_Err, 1, If(IF_Status.IsGray, 2, 0)))

        End If

    End Sub

    Private Sub BT_Gravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Gravar.Click

        If AccessControl.CheckAccess("Cadastro_Rota", "SISTEMA", DialogMode.Save, True, String.Empty, False) = True Then
            Dim Campos As String() = New String() {"Codigo", "Nome"}
            Dim Controles As Object = New System.Windows.Forms.TextBox() {TX_Codigo, IU_Nome}
            ' The code field gets an explicit blank check after the generic validation, and the
            ' user is sent back to it before anything is written.
            If FormStateHelpers.ValidateRequiredFields(Campos, Controles, True) = True Then
                If Trim(TX_Codigo.Text) = String.Empty Then
                    Geral.MsgBox("O valor do campo Código é obrigatório." & vbNewLine &
                                 vbNewLine &
                                 "Os dados NÃO foram salvos", MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(TX_Codigo, True, True)
                    Exit Sub
                End If
                Me.Enabled = False

                Dim MSGErro As String = String.Empty
                ' Tipo is stored as the combo's selected index and Padrao as 1 or 0. The load
                ' reverses both conversions, so any change to one side must be made on the other
                ' as well.
                Dim x_Err As Boolean = AppSession.GetDatabase().TBGravaRegistro(
                                    "Cadastro_Rota",
                                    New String() {
                                                    "Codigo",
                                                    "Nome",
                                                    "Obs",
                                                    "Tipo",
                                                    "Padrao"
                                                  },
                                    New Object() {
                                                    TX_Codigo.Text,
                                                    IU_Nome.Text,
                                                    IU_Obs.Text,
                                                    IU_Tipo.SelectedIndex,
                                                    If(CH_Padrao.Checked, 1, 0)
                                                 },
                                    "Codigo = " & CodigoSql() & ";",
                                    True, True,
                                    "Cd_UserID", "Cd_UserID",
                                    True, False, False,
                                    String.Empty, MSGErro
                                   )

                Me.Enabled = True

                ' The signals are the reverse of the delete's. Success sends 0, matching the value
                ' sent for a record that is found, and failure sends 2 when gray, otherwise 1.
                IF_Status.Signal(If(x_Err = True, 0, If(IF_Status.IsGray = True, 2, 1)))
            End If
        End If

    End Sub

    Private Sub BT_RegPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Primeiro.Click
        RegistroMovimento(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub BT_RegAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Anterior.Click
        RegistroMovimento(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub BT_RegProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Proximo.Click
        RegistroMovimento(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub BT_RegUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Ultimo.Click
        RegistroMovimento(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' Every navigation button goes through this method. The current code anchors the move and
    ''' TX_Codigo is handed over with it, and any change to that box's text runs the TextChanged
    ''' reload.
    ''' </summary>
    Private Sub RegistroMovimento(ByVal pTipo As NORRARA.Dados.TiposMov)

        AppSession.GetDatabase().TBMovimenta("Cadastro_Rota",
                                    "Codigo = " & CodigoSql() & ";",
                                    "Codigo", TX_Codigo,
                                    pTipo, String.Empty, False, String.Empty)

    End Sub

    Private Sub BT_Novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Novo.Click

        Dim MSGErro As String = String.Empty
        ' Setting the text raises TextChanged when the value differs, which clears or loads the
        ' fields for the new code. The Signal(2) below is sent after that reload, so it replaces
        ' whatever signal the reload sent.
        TX_Codigo.Text = AppSession.GetDatabase().TBNovoCodigo("Cadastro_Rota",
                                                    "Codigo",
                                                    String.Empty, False, True,
                                                    False, String.Empty, MSGErro)

        Visual.Forms.Foco(TX_Codigo, True, True)

        IF_Status.Signal(2)

    End Sub

    Private Sub BT_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_PesqRapida.Click

        ' The lookup dialog receives TX_Codigo, so a picked record flows through the same
        ' TextChanged reload.
        FormStateHelpers.ShowLookupDialog("Cadastro_Rota",
                                    TX_Codigo, String.Empty, String.Empty,
                                    AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    Private Sub RecordForm13_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = ResourceLoader.LoadIcon("AO_Tabelas_81.ico", 0)
        ' UpdateScreen is called with the same arguments on load and on close.
        AppHost.AppSession.MainWindow().UpdateScreen(Me.Text, Me.Name, False)

        Me.Initialize(False)

    End Sub

    Private Sub RecordForm13_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed

        AppHost.AppSession.MainWindow().UpdateScreen(Me.Text, Me.Name, False)
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' The Static flag persists per instance, so the setup runs once unless pForcado is True.
    ''' </summary>
    Public Shadows Sub Initialize(Optional ByVal pForcado As Boolean = False)
        Static IM_Inicializou As Boolean

        If pForcado OrElse IM_Inicializou = False Then
            ' The indicator is started before BT_Novo_Click below, because that call and the
            ' reload it triggers both send signals.
            Me.IF_Status.Start(New Control() {Me.TX_Codigo})

            Me.IU_Tipo.Items.Clear()
            ' The item order must match the stored Tipo values shown on the right. The save
            ' stores the selected index, and the load selects the item at that index.
            Me.IU_Tipo.Items.Add("Fornecimento/Consumo")        '0
            Me.IU_Tipo.Items.Add("Fornecimento/Fornecimento")   '1
            Me.IU_Tipo.Items.Add("Fornecimento/Distribuição")   '2

            ' The items must already exist before BT_Novo_Click runs. The reload it triggers sets
            ' SelectedIndex, which needs a matching item to select.
            Me.IU_Tipo.SelectedIndex = 0
            Me.IU_Tipo.Enabled = True

            Me.TX_Codigo.Configura(CType(8, Visual.TiposDados), Me.BT_PesqRapida, Nothing, 0, False)
            ' The form opens on a fresh code rather than on an existing record.
            Me.BT_Novo_Click(Nothing, Nothing)
            IM_Inicializou = True
        End If

    End Sub

    Private Sub txtCodigo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TX_Codigo.TextChanged

        Dim rsDados As Dados.Recordset = Nothing

        ' While BT_Bloquear is checked, code changes do not reload, and the fields keep their
        ' current values.
        If BT_Bloquear.Checked = False Then

            ' The indicator is disabled for the duration of the reload and re-enabled once the
            ' fields are filled or cleared.
            Me.IF_Status.Disabled = True

            Dim SQL As String = "SELECT * FROM Cadastro_Rota " &
                                "WHERE " &
                                "Codigo = " & CodigoSql() & ";"

            Dim Msg_Err As String = String.Empty
            Dim IB_Err As Boolean = AppSession.GetDatabase().TBExecutaSql(SQL, rsDados, Msg_Err, True, String.Empty, False) > 0

            If IB_Err = True Then
                Dim Tipo As Integer = rsDados.ValueInteger("Tipo")
                ' A stored Tipo outside the list falls back to the first item. For example, 5 or
                ' -1 selects index 0.
                IU_Tipo.SelectedIndex = If(Tipo >= 0 AndAlso Tipo < IU_Tipo.Items.Count, Tipo, 0)
                IU_Nome.Text = rsDados.ValueStr("Nome")
                IU_Obs.Text = rsDados.ValueStr("Obs")
                ' Only a value that Val reads as exactly 1 checks the box, matching the 1/0
                ' written by the save.
                CH_Padrao.Checked = (Val(rsDados.Value("Padrao")) = 1)

                Me.IF_Status.Signal(0)

            Else

                ' Without a matching record, every field is reset to its defaults, so values left
                ' from the previous code are not shown as if they belonged to this one.
                IU_Tipo.SelectedIndex = 0

                IU_Nome.Text = String.Empty 'Limpa o componente caso não tenha existência
                IU_Obs.Text = String.Empty 'Limpa o componente caso não tenha existência
                CH_Padrao.Checked = False

                Me.IF_Status.Signal(1)

            End If

            rsDados = Nothing

            Me.IF_Status.Disabled = False

        End If

    End Sub

    Private Sub BT_Edit_Click(sender As Object, e As EventArgs) Handles BT_Edit.Click

        Dim MenuCtx As New Visual.PopUpMenu
        Dim Opcao As String
        Dim tx As String
        Dim i As String

        MenuCtx.Title = "Funções de Manutenção"

        ' The menu gets its entries only when logging is enabled and a MenuItem row has ID_Menu
        ' equal to the current code. Otherwise the returned option matches neither Case below, and
        ' nothing happens.
        If AppSession.Session.Logger.IsEnabled() AndAlso AppSession.GetDatabase().TBRegistroExiste("MenuItem", "ID_Menu = " & CodigoSql() & ";", True, "ID_Menu") Then
            MenuCtx.AddMenu("Gerador de Telas", "Gerador de Telas", False, False, True, True, Nothing)
            MenuCtx.AddSep()
            MenuCtx.AddMenu("Alterador de Código do Menu", "Alterador de Código do Menu", False, False, True, True, Nothing)
        End If

        Opcao = MenuCtx.ShowPopupMenu(BT_Edit)
        MenuCtx = Nothing

        Select Case Opcao
            Case "Gerador de Telas"
                tx = String.Empty
                If Visual.Forms.Digitar("Gerador de Telas", "Informe o Código da Tela" & " (" & TX_Codigo.Text & StringResources.GetCachedString(1276641789) & IU_Nome.Text & ") :", tx, 10, Visual.TiposDados.Inteiro, False, String.Empty) Then

                    ' The typed text is reduced to an unsigned number before formatting. The same
                    ' reduction is applied again when the value is passed to SetRate.
                    tx = ReportHelper.FormatQuantityCell(CStr(Numeros.ValEx(tx, NORRARA.Numeros.TiposNumerosValEx.sem_sinal)), String.Empty, True)

                    If Geral.MsgBox_Pergunta("Confirma a geração das telas para o Código de Menu = " & TX_Codigo.Text &
                                              vbNewLine & "com novo Código de Tela = " & tx & " ?", MsgBoxStyle.DefaultButton2, String.Empty) = True Then
                        If PriceRecalculator.SetRate(TX_Codigo.Text, Numeros.ValEx(tx, NORRARA.Numeros.TiposNumerosValEx.sem_sinal)) = True Then

                            Geral.MsgBox("Geração concluida.", MsgBoxStyle.Information, String.Empty)

                        End If
                    End If
                End If

            Case "Alterador de Código do Menu"
                i = String.Empty
                ' The prompt repeats while the entered code reduces to 0. For example, entering 0
                ' asks again with the box prefilled, while a nonzero entry ends the loop whether
                ' the user confirms or declines. Cancelling the prompt exits at once.
                While Numeros.ValEx(i, NORRARA.Numeros.TiposNumerosValEx.sem_sinal) = 0
                    If Visual.Forms.Digitar("Altera o Código do Item de Menu", "Informe o Código do Item" & " (" & TX_Codigo.Text & StringResources.GetCachedString(1276641789) & IU_Nome.Text & ") :", i, 6, Visual.TiposDados.Inteiro, False, String.Empty) = True Then
                        i = ReportHelper.FormatQuantityCell(CStr(Numeros.ValEx(i, NORRARA.Numeros.TiposNumerosValEx.sem_sinal)), String.Empty, True)
                        If Numeros.ValEx(i, NORRARA.Numeros.TiposNumerosValEx.sem_sinal) <> 0 AndAlso Geral.MsgBox_Pergunta("Confirma a alteração do Código do Menu" &
                                                  vbNewLine & "do Item de Menu com o Código = " & TX_Codigo.Text &
                                                  vbNewLine & "para o novo Código do Menu = " & i & " ?", MsgBoxStyle.DefaultButton2, String.Empty) = True Then
                            ' The success message appears only when SetMarkup returns True. Either
                            ' way, the nonzero code ends the loop.
                            If PriceRecalculator.SetMarkup(TX_Codigo.Text, Numeros.ValEx(i, NORRARA.Numeros.TiposNumerosValEx.sem_sinal)) = True Then

                                Geral.MsgBox("Alteração concluida.", MsgBoxStyle.Information, String.Empty)

                            End If
                        End If
                    Else
                        Exit While
                    End If
                End While

        End Select
    End Sub

End Class
