''' <summary>
''' A Windows Forms dialog whose selector offers six operations: the chosen item decides which input
''' controls are shown and which routine RunButton runs. Initialize fills the selector, sets up the
''' numeric inputs and loads a default document value. It is guarded by mblnCarregado, and it
''' disables the selector while refilling so the change handler is skipped until one explicit call.
''' Changes to the document, name and date boxes refresh a lookup result and the caption, and clear
''' the computed key. The validating routines check inputs in a fixed order, refocus the first bad
''' control, and otherwise pass the values to AccessChecker2.irt overloads, usually after a
''' confirmation. MenuButton builds a popup of command entries whose chosen key picks a command,
''' with the variant decided by access checks.
''' </summary>
Public NotInheritable Class RecordEditForm5
    ''' <summary>
    ''' Set True only at the end of Initialize, so later calls without Force skip the rebuild;
    ''' nothing in this class resets it, so only Initialize(True) repeats the setup.
    ''' </summary>
    Dim mblnCarregado As Boolean

    Private Sub RecordEditForm5_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The same main-window call with the same caption and name arguments is made in Load; here
        ' it runs once the form has closed, before the form is disposed.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

        MyBase.Dispose()
    End Sub

    Private Sub Remarks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Remarks.KeyDown
        ' Only Enter is marked handled; every other key reaches the remarks box through normal
        ' handling.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub

    Private Sub RecordEditForm5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("Favicon", 0)

        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

        ' Passing False means that once mblnCarregado is set, a later call leaves the selector and
        ' field contents as they are.
        Me.Initialize(False)
    End Sub

    Private Sub EscolhaCombo(ByVal sender As Object, ByVal e As System.EventArgs) Handles OperationSelector.SelectedIndexChanged
        Dim dblIndexRazao As Double

        ' Initialize disables the selector while it clears and refills the items, so the
        ' SelectedIndexChanged events raised then are ignored here; it calls this handler once
        ' directly after re-enabling.
        If OperationSelector.Enabled = True Then
            RunButton.Text = "&Incluir"

            ' These defaults run before the branches, and every branch below sets the visibility
            ' of the same group of controls, so switching options does not leave a control from
            ' the previous option showing.
            HeadingLabel.Text = String.Empty
            HiddenBox.Visible = False
            CodeLabel.Text = "Taxa de Expediente"

            'Determina o item de pesquisa com base no índice 
            dblIndexRazao = Val(OperationSelector.Text)

            ' Val reads only the leading number of the selected item's text, and text that does
            ' not start with a digit gives 0, which falls to the final Else branch.
            ' RunButton_Click picks its routine by the same rule, so both chains must stay in
            ' step.
            If dblIndexRazao = 5 Then
                DocumentBox.Visible = False
                NameLabel.Visible = False
                ResultBox.Visible = False
                QuickSearchButton.Visible = False
                DocumentLabel.Visible = False
                NameBox.Visible = False
                DateLabel.Visible = False
                DateBox.Visible = False

                ' Option 5 takes a typed key, so CodeBox is made editable, white and reachable by
                ' Tab again after option 1 may have made it read-only.
                CodeBox.BackColor = System.Drawing.SystemColors.Window
                CodeBox.ReadOnly = False
                CodeBox.TabStop = True
                CodeBox.Visible = True

                CodeLabel.Visible = True
                CodeLabel.Text = "Número do Ajuste SINIEF"

                ' Remarks is shown without PhoneBox because IncluiRazaoEXCO checks only CodeBox
                ' and Remarks.
                RemarksLabel.Visible = False
                PhoneBox.Visible = False
                NotesLabel.Visible = True
                Remarks.Visible = True

                RunButton.Text = "&Incluir"
                HeadingLabel.Text = "Esta rotina lista as razões para emissão da guia (ou impressão)"
            ElseIf dblIndexRazao = 4 Then
                DocumentBox.Visible = False
                NameLabel.Visible = False
                ResultBox.Visible = False
                QuickSearchButton.Visible = False
                DocumentLabel.Visible = False
                NameBox.Visible = False
                DateLabel.Visible = False
                DateBox.Visible = False

                CodeBox.BackColor = System.Drawing.SystemColors.Window
                CodeBox.ReadOnly = False
                CodeBox.TabStop = True
                CodeBox.Visible = True

                CodeLabel.Visible = True
                ' Option 4 is the only one that shows PhoneBox, matching EditaRazaoEXCO, which
                ' requires PhoneBox to be non-blank.
                RemarksLabel.Visible = True
                PhoneBox.Visible = True
                NotesLabel.Visible = True
                Remarks.Visible = True

                RunButton.Text = "&Alterar"
                HeadingLabel.Text = "Esta rotina altera as razões para emissão da guia (ou impressão)"
            ElseIf dblIndexRazao = 3 Then
                DocumentBox.Visible = False
                NameLabel.Visible = False
                ResultBox.Visible = False
                QuickSearchButton.Visible = False
                DocumentLabel.Visible = False
                NameBox.Visible = False
                DateLabel.Visible = False
                DateBox.Visible = False

                CodeBox.BackColor = System.Drawing.SystemColors.Window
                CodeBox.ReadOnly = False
                CodeBox.TabStop = True
                CodeBox.Visible = True

                CodeLabel.Visible = True
                ' The remarks fields are hidden because ExcluiRazaoEXCO reads only CodeBox.
                RemarksLabel.Visible = False
                PhoneBox.Visible = False
                NotesLabel.Visible = False
                Remarks.Visible = False

                RunButton.Text = "&Excluir"
                HeadingLabel.Text = "Esta rotina exclui as razões para emissão da guia (ou impressão)"
            ElseIf dblIndexRazao = 2 Then
                DocumentBox.Visible = True
                NameLabel.Visible = True
                ResultBox.Visible = True
                QuickSearchButton.Visible = True
                DocumentLabel.Visible = True
                NameBox.Visible = True
                DateLabel.Visible = False
                DateBox.Visible = False

                CodeBox.Visible = False
                CodeLabel.Visible = False
                RemarksLabel.Visible = False
                PhoneBox.Visible = False
                NotesLabel.Visible = True
                Remarks.Visible = True

                ' HiddenBox was hidden above and appears only for these three access levels;
                ' GerenciaBaseLegalEXCO reads it for exactly the same three levels, so other users
                ' always get a single-number range.
                Select Case AppSession.Session.Logger.GetAccessLevel()
                    Case UserRole.STIL_4964_93
                        HiddenBox.Visible = True
                    Case UserRole.STIL_No_8078_90
                        HiddenBox.Visible = True
                    Case UserRole.STIL_No_8078_90_RS
                        HiddenBox.Visible = True
                End Select

                RunButton.Text = "&Incluir"
                HeadingLabel.Text = "Esta rotina lista as bases legais para emissão da guia (ou impressão)"
            ElseIf dblIndexRazao = 1 Then
                DocumentBox.Visible = True
                NameLabel.Visible = True
                ResultBox.Visible = True
                QuickSearchButton.Visible = True
                DocumentLabel.Visible = True
                NameBox.Visible = True
                DateLabel.Visible = True
                DateBox.Visible = True

                CodeBox.Visible = True
                CodeLabel.Visible = True

                ' In option 1 CodeBox is output only: EditaBaseLegalEXCO writes the computed key
                ' into it and BuscaNome clears it when inputs change, so it is greyed, read-only
                ' and skipped by Tab.
                CodeBox.BackColor = System.Drawing.SystemColors.Control
                CodeBox.ReadOnly = True
                CodeBox.TabStop = False

                RemarksLabel.Visible = False
                PhoneBox.Visible = False
                NotesLabel.Visible = False
                Remarks.Visible = False

                RunButton.Text = "&Alterar"
                HeadingLabel.Text = "Esta rotina altera as bases legais para emissão da guia (ou impressão)"
            Else
                DocumentBox.Visible = False
                NameLabel.Visible = False
                ResultBox.Visible = False
                QuickSearchButton.Visible = False
                DocumentLabel.Visible = False
                NameBox.Visible = False
                DateLabel.Visible = False
                DateBox.Visible = False

                CodeBox.Visible = False
                CodeLabel.Visible = False
                RemarksLabel.Visible = False
                PhoneBox.Visible = False
                NotesLabel.Visible = False
                Remarks.Visible = False

                RunButton.Text = "Outros"
                ' The heading of the final branch embeds an address field value read from the
                ' session at the moment the option is chosen.
                HeadingLabel.Text = "Imprime manual " & AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276647743)) & ", de acesso livre pela receita"
            End If
        End If
    End Sub

    Private Sub MenuButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuButton.Click
        Dim mnuPrincipal As NORRARA.Visual.PopUpMenu
        Dim mnuSub As NORRARA.Visual.PopUpMenu
        Dim strOpcao As String
        Dim strUf As String

        ' Each submenu title is a base string plus one of two suffixes, chosen by the access check
        ' that also picks the command variant when an entry is clicked.
        mnuPrincipal = New NORRARA.Visual.PopUpMenu With {.Title = StringResources.GetCachedString(1276442332)}

        mnuSub = New NORRARA.Visual.PopUpMenu
        mnuSub.Title = StringResources.GetCachedString(1276442119) & If(AccessChecker.HasAdminAccess(), StringResources.GetCachedString(1276442213), StringResources.GetCachedString(1276442129))
        ' The second AddMenu argument is the value that the Select Case below compares with the
        ' popup's result; the first is the visible caption.
        mnuSub.AddMenu(StringResources.GetCachedString(1277144852), StringResources.GetCachedString(1277144911), False, False, True, True, Nothing)
        mnuSub.AddMenu(StringResources.GetCachedString(1276442236), StringResources.GetCachedString(1277144222), False, False, True, True, Nothing)
        mnuSub.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938857), False, False, True, True, Nothing)
        mnuSub.AddMenu(StringResources.GetCachedString(1277157116), StringResources.GetCachedString(1277156870), False, False, True, True, Nothing)
        mnuSub.AddMenu(StringResources.GetCachedString(1276442501), StringResources.GetCachedString(1277156886), False, False, True, True, Nothing)
        mnuSub.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276939252), False, False, True, True, Nothing)
        mnuSub.AddMenu(StringResources.GetCachedString(1276442578), StringResources.GetCachedString(1276442368), False, False, True, True, Nothing)
        mnuSub.AddMenu(StringResources.GetCachedString(1276442386), StringResources.GetCachedString(1276442484), False, False, True, True, Nothing)
        mnuSub.AddMenu(StringResources.GetCachedString(1277156989), StringResources.GetCachedString(1277157287), False, False, True, True, Nothing)
        ' The submenu object goes in as the last argument, and mnuSub is then pointed at a new
        ' menu, so each submenu keeps only its own entries.
        mnuPrincipal.AddMenu(mnuSub.Title, StringResources.GetCachedString(1276442442), False, False, True, True, mnuSub)

        mnuSub = New NORRARA.Visual.PopUpMenu
        mnuSub.Title = StringResources.GetCachedString(1276442448) & If(AccessChecker.HasUserAccess(), StringResources.GetCachedString(1276442213), StringResources.GetCachedString(1276442129))
        mnuSub.AddMenu(StringResources.GetCachedString(1276441763), StringResources.GetCachedString(1277144512), False, False, True, True, Nothing)
        mnuPrincipal.AddMenu(mnuSub.Title, StringResources.GetCachedString(1277133050), False, False, True, True, mnuSub)

        mnuSub = New NORRARA.Visual.PopUpMenu
        mnuSub.Title = StringResources.GetCachedString(1276441830) & If(AccessChecker.HasManagerAccess(), StringResources.GetCachedString(1276442213), StringResources.GetCachedString(1276442129))
        mnuSub.AddMenu(StringResources.GetCachedString(1277144160), StringResources.GetCachedString(1277144485), False, False, True, True, Nothing)
        mnuPrincipal.AddMenu(mnuSub.Title, StringResources.GetCachedString(1277132956), False, False, True, True, mnuSub)

        ' The popup's result is trimmed and lower-cased before it is compared with the entry
        ' values.
        strOpcao = LCase(Trim(mnuPrincipal.ShowPopupMenu(MenuButton)))

        Select Case strOpcao
            Case StringResources.GetCachedString(1277144911)
                ' Each command has two variants, and HasAdminAccess is checked again at click time
                ' rather than reusing the result from when the menu was built.
                If AccessChecker.HasAdminAccess() Then
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277145755), String.Empty, False, True)
                Else
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277145799), String.Empty, False, True)
                End If
            Case StringResources.GetCachedString(1277144222)
                If AccessChecker.HasAdminAccess() Then
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276441704), String.Empty, False, True)
                Else
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276442002), String.Empty, False, True)
                End If
            Case StringResources.GetCachedString(1277156870)
                If AccessChecker.HasAdminAccess() Then
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276441841), String.Empty, False, True)
                Else
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277156382), String.Empty, False, True)
                End If
            Case StringResources.GetCachedString(1277156886)
                If AccessChecker.HasAdminAccess() Then
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276441813), String.Empty, False, True)
                Else
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277156418), String.Empty, False, True)
                End If
            Case StringResources.GetCachedString(1276442368)
                If AccessChecker.HasAdminAccess() Then
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276441908), String.Empty, False, True)
                Else
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276441249), String.Empty, False, True)
                End If
            Case StringResources.GetCachedString(1276442484)
                If AccessChecker.HasAdminAccess() Then
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276441298), String.Empty, False, True)
                Else
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276441211), String.Empty, False, True)
                End If
            Case StringResources.GetCachedString(1277157287)
                If AccessChecker.HasAdminAccess() Then
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276441568), String.Empty, False, True)
                Else
                    NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277156560), String.Empty, False, True)
                End If
            Case StringResources.GetCachedString(1277144512)
                ' The state value comes from the session address fields, upper-cased and trimmed;
                ' only the two listed values run a command, and any other value runs nothing.
                strUf = UCase(Trim(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276647716))))
                Select Case strUf
                    Case StringResources.GetCachedString(1277145651)
                        If AccessChecker.HasUserAccess() Then
                            NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277145621), String.Empty, False, True)
                        Else
                            NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277145684), String.Empty, False, True)
                        End If
                    Case StringResources.GetCachedString(1277145607)
                        If AccessChecker.HasUserAccess() Then
                            NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277146002), String.Empty, False, True)
                        Else
                            NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277146070), String.Empty, False, True)
                        End If
                End Select
            Case StringResources.GetCachedString(1277144485)
                ' The command name comes from NfceUtilities.GetUfName, given the address field and
                ' the manager access flag.
                NORRARA.Geral.ExecutarCMD(NfceUtilities.GetUfName(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276647743)), AccessChecker.HasManagerAccess()), String.Empty, False, True)
        End Select
    End Sub

    Public Sub Initialize(Optional ByVal Force As Boolean = False)
        ' Force = True rebuilds even after a completed load: Initialize(True) resets the selector
        ' to its first item and reloads DocumentBox from the table.
        If (Force = True) OrElse (mblnCarregado = False) Then
            'Carrega combo
            OperationSelector.Enabled = False
            OperationSelector.Items.Clear()

            OperationSelector.Items.Add("Exportações para o " & AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644587))
            OperationSelector.Items.Add("Exportações LIVRES DE PAGAMENTO")
            OperationSelector.Items.Add("Exportações com SUSPENSÃO")
            OperationSelector.Items.Add("Exportações com DIFERIMENTO")
            OperationSelector.Items.Add("Remessa e Retorno de Mercadorias")
            OperationSelector.Items.Add("Ajustes do ")

            OperationSelector.SelectedIndex = 0
            OperationSelector.Enabled = True

            ' Called directly because the events raised during the refill were ignored; this lays
            ' out the controls for the first item.
            EscolhaCombo(Me.OperationSelector, New System.EventArgs)

            Me.NameBox.Configura(NORRARA.Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
            Me.HiddenBox.Configura(NORRARA.Visual.TiposDados.Numero, Nothing, Nothing, 0, False)

            ' DocumentBox is linked to QuickSearchButton, the button whose click opens the lookup
            ' that fills this box.
            Me.DocumentBox.Configura(NORRARA.Visual.TiposDados.Numero_SemLateralEsquerda, Me.QuickSearchButton, Nothing, 0, False)
            Me.CodeBox.Configura(NORRARA.Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
            ' 44 matches the exact length that the option 3, 4 and 5 routines require, so a longer
            ' key cannot be entered.
            Me.CodeBox.MaxLength = 44

            Me.PhoneBox.Configura(NORRARA.Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
            Me.PhoneBox.MaxLength = 15

            ' Reads NCMSH from RazaoGuiaEXCO with the always-true filter "1=1". When the value
            ' differs from the current text, the assignment raises DocumentBox_TextChanged, which
            ' fills ResultBox and the caption.
            Me.DocumentBox.Text = Trim(UCase(AppSession.GetDatabase().TBLerCampoTabela("RazaoGuiaEXCO", "1=1", "NCMSH", False)))

            'Características
            DateBox.Value = Today

            ' Set last, so the flag marks only a setup that ran to the end.
            mblnCarregado = True
        End If
    End Sub

    Private Sub Remarks_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Remarks.TextChanged
        ' Removing "$" reassigns Text, which raises this handler again; the second pass finds no
        ' "$" and stops. For example, "a$b$" becomes "ab".
        If InStr(1, Me.Remarks.Text, "$") > 0 Then
            Me.Remarks.Text = Replace(Me.Remarks.Text, "$", String.Empty)
        End If
    End Sub

    Private Sub NameBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameBox.TextChanged
        BuscaNome()
    End Sub

    Private Sub DocumentBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DocumentBox.TextChanged
        ' Single quotes are doubled before the typed text goes between the two fixed pieces of the
        ' lookup expression. For example, O'B becomes O''B, so a quote in the input stays part of
        ' the value.
        ResultBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), "1=1", StringResources.GetCachedString(1276648071) & Replace(DocumentBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)

        ' ResultBox was just overwritten by the lookup, so the suffix chosen here comes after the
        ' lookup result; IsStateTwo picks both the caption and that suffix.
        If AccessChecker.IsStateTwo(DocumentBox.Text) Then
            Me.Text = StringResources.GetCachedString(1276440617)
            ResultBox.Text &= StringResources.GetCachedString(1276440677)
        Else
            Me.Text = StringResources.GetCachedString(1276440013)
            ResultBox.Text &= StringResources.GetCachedString(1276440692)
        End If

        ' The blocked marker is added to whichever caption was chosen above.
        If AccessChecker.IsBlocked(DocumentBox.Text) Then
            Me.Text = Me.Text & StringResources.GetCachedString(1277132993)
        End If

        ' With the document changed, BuscaNome clears the key computed for the old inputs when
        ' option 1 is active.
        BuscaNome()
    End Sub

    Private Sub DateBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateBox.TextChanged
        BuscaNome()
    End Sub

    Private Sub BuscaNome()
        ' CodeBox is cleared only when the selector's leading number is 1, where it shows the
        ' computed key. For other options the key typed by the user is kept.
        If Val(OperationSelector.Text) = 1 Then
            CodeBox.Text = String.Empty
        End If
    End Sub

    Private Sub RunButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunButton.Click
        Dim scpCursor As System.Windows.Forms.Cursor
        Dim dblIndexRazao As Double

        ' The form stays disabled under a wait cursor while the chosen routine runs. Validation
        ' failures re-enable it early so focus can move, and the lines after the dispatch
        ' re-enable it whenever the routine returns.
        Me.Enabled = False
        scpCursor = System.Windows.Forms.Cursors.WaitCursor
        NORRARA.Visual.Forms.Cursor(scpCursor, Nothing)

        'Determina o item de pesquisa com base no índice 
        dblIndexRazao = Val(OperationSelector.Text)

        ' The same leading-number rule as in EscolhaCombo, so the button runs the routine that
        ' matches the controls now shown.
        If dblIndexRazao = 5 Then
            IncluiRazaoEXCO()
        ElseIf dblIndexRazao = 4 Then
            EditaRazaoEXCO()
        ElseIf dblIndexRazao = 3 Then
            ExcluiRazaoEXCO()
        ElseIf dblIndexRazao = 2 Then
            GerenciaBaseLegalEXCO()
        ElseIf dblIndexRazao = 1 Then
            EditaBaseLegalEXCO()
        Else
            CarregaOutrasOperacoes()
        End If

        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Me.Enabled = True
        Me.BringToFront()
    End Sub

    Private Sub QuickSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' The lookup dialog writes into DocumentBox, and that text change runs
        ' DocumentBox_TextChanged.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646650), Me.DocumentBox, String.Empty, String.Empty, Nothing, String.Empty)
    End Sub

    Private Sub EditaBaseLegalEXCO()
        Dim objNfe As AccessChecker2
        Dim intCodigo As Integer
        Dim strMsg As String

        ' The checks stop at the first failure. Each failure re-enables the form before Foco,
        ' because a control on a disabled form cannot take focus.
        If Trim(DocumentBox.Text) = String.Empty Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276440646), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(DocumentBox, True, True)
            Exit Sub
        End If

        If Val(NameBox.Text) <= 0 OrElse Val(NameBox.Text) > Integer.MaxValue Then
            ' The number must be positive and at most 2147483647; blank or zero text gives 0 from Val
            ' and is rejected.
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276441003), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(NameBox, True, True)
            Exit Sub
        End If

        ' intCodigo and strMsg start empty. The trimmed return value goes into CodeBox, and when
        ' it is empty, strMsg as left by the call is shown there instead.
        objNfe = New AccessChecker2
        intCodigo = 0
        strMsg = String.Empty
        CodeBox.Text = Trim(objNfe.irt(DocumentBox.Text, CInt(Val(NameBox.Text)), DateBox.Value, intCodigo, strMsg))
        If CodeBox.Text = String.Empty Then
            CodeBox.Text = strMsg
        End If
        objNfe = Nothing
    End Sub

    Private Sub GerenciaBaseLegalEXCO()
        Dim intFinal As Integer

        If Trim(DocumentBox.Text) = String.Empty Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276440646), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(DocumentBox, True, True)
            Exit Sub
        End If

        ' The same range rule as in EditaBaseLegalEXCO, but with its own message string.
        If Val(NameBox.Text) <= 0 OrElse Val(NameBox.Text) > Integer.MaxValue Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276440973), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(NameBox, True, True)
            Exit Sub
        End If

        ' Remarks must have at least 15 characters after trimming: 14 is rejected and 15 is
        ' accepted.
        If Len(Trim(Remarks.Text)) < 15 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276441055), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(Remarks, True, True)
            Exit Sub
        End If

        Dim strMsg As String
        ' Every check above has passed, so NameBox holds a positive number that CInt accepts
        ' (at most 2147483647, although the box allows ten digits).
        Dim intInicial As Integer = CInt(Val(NameBox.Text))
        intFinal = 0
        Dim strTipo As String

        Select Case AppSession.Session.Logger.GetAccessLevel()
            Case UserRole.STIL_4964_93, UserRole.STIL_No_8078_90, UserRole.STIL_No_8078_90_RS
                intFinal = CInt(Val(HiddenBox.Text))
        End Select

        ' A zero, blank or negative end falls back to the start. NameBox 10 with HiddenBox blank
        ' gives the range 10 to 10; HiddenBox 15 gives 10 to 15.
        If intFinal <= 0 Then
            intFinal = intInicial
        End If

        ' IsStateTwo is tested first, so a document that passes both checks gets the state-two
        ' text.
        strTipo = StringResources.GetCachedString(1277135306)
        If AccessChecker.IsStateTwo(DocumentBox.Text) Then
            strTipo = StringResources.GetCachedString(1276440932)
        ElseIf AccessChecker.IsStateThree(DocumentBox.Text) Then
            strTipo = StringResources.GetCachedString(1276440909)
        End If

        ' The question embeds the type, both range ends and the document; DefaultButton2 makes the
        ' second button the default.
        If NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276444344) & strTipo & StringResources.GetCachedString(1276444398) & CStr(intInicial) & StringResources.GetCachedString(1277059770) & CStr(intFinal) & StringResources.GetCachedString(1277147602) & DocumentBox.Text & StringResources.GetCachedString(1276120056), MsgBoxStyle.DefaultButton2, String.Empty) Then
            Dim objNfe As New AccessChecker2
            Dim strErro As String = String.Empty
            strMsg = String.Empty
            ' On True, strMsg is shown as the result. On False, it goes to ExibeErros only when it
            ' is not blank, so a failure with an empty message shows nothing.
            If objNfe.irt(DocumentBox.Text, intInicial, intFinal, Trim(Remarks.Text), strMsg, strErro) Then
                NORRARA.Geral.MsgBox(strMsg, MsgBoxStyle.Exclamation, String.Empty)
            ElseIf Trim(strMsg) <> String.Empty Then
                NORRARA.Geral.ExibeErros(strMsg)
            End If
        End If
    End Sub

    Private Sub ExcluiRazaoEXCO()
        Dim strRetorno, strProtocolo As String

        ' Blank and wrong length get separate messages; a blank box would also fail the length
        ' test but stops here first.
        If Trim(CodeBox.Text) = String.Empty Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276444410), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(CodeBox, True, True)
            Exit Sub
        End If

        ' Exactly 44 characters are required after trimming; with MaxLength 44, the case left to
        ' reject is a key of 1 to 43 characters.
        If Len(Trim(CodeBox.Text)) <> 44 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276444382), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(CodeBox, True, True)
            Exit Sub
        End If

        Dim objNfe As New AccessChecker2
        strProtocolo = String.Empty
        strRetorno = String.Empty
        ' Both output holders start empty, and the OutputKind argument is built from the integer 1
        ' with CType.
        objNfe.irt(CodeBox.Text, strRetorno, strProtocolo, String.Empty, String.Empty, True, CType(1, OutputKind))
    End Sub

    Private Sub CarregaOutrasOperacoes()
        Dim strMsg, strUf As String
        Dim blnAdmin As Boolean

        Dim objNfe As New AccessChecker2
        strMsg = String.Empty
        ' The state uses the same address field as the heading, and the admin flag is read once
        ' for both calls.
        strUf = Trim(UCase(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276647743))))
        blnAdmin = AccessChecker.HasAdminAccess()
        objNfe.irt(strUf, blnAdmin, False, strMsg)
        ' The second call differs only by True in the third argument and runs only when
        ' FeatureFlags.vvy returns True; strMsg carries over from the first call.
        If AppSession.Session.FeatureFlags.vvy() Then
            objNfe.irt(strUf, blnAdmin, True, strMsg)
        End If
        objNfe = Nothing
    End Sub

    Private Sub EditaRazaoEXCO()
        Dim objNfe As AccessChecker2
        Dim intQuantidade As Integer

        ' The checks run in this order: key present, exactly 44 characters, PhoneBox non-blank,
        ' Remarks at least 15 characters.
        If Trim(CodeBox.Text) = String.Empty Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276444410), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(CodeBox, True, True)
            Exit Sub
        End If

        If Len(Trim(CodeBox.Text)) <> 44 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276444232), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(CodeBox, True, True)
            Exit Sub
        End If

        If Trim(PhoneBox.Text) = String.Empty Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276444450), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(PhoneBox, True, True)
            Exit Sub
        End If

        If Len(Trim(Remarks.Text)) < 15 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276444514), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(Remarks, True, True)
            Exit Sub
        End If

        If NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276443819) & CodeBox.Text & StringResources.GetCachedString(1276443788), MsgBoxStyle.DefaultButton2, String.Empty) Then
            objNfe = New AccessChecker2
            ' The second irt call runs only if the first returns True; it fills intQuantidade,
            ' which the message then shows.
            If objNfe.irt(CodeBox.Text, Trim(Remarks.Text), Trim(PhoneBox.Text), False) Then
                intQuantidade = 0
                If objNfe.irt(intQuantidade, True, False, False) Then
                    ' The count picks one of two strings: 0 or 1 gives the second, and 2 or more
                    ' gives the first.
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276443684) & CStr(intQuantidade) & StringResources.GetCachedString(1276443730) & If(intQuantidade > 1, StringResources.GetCachedString(1277148943), StringResources.GetCachedString(1277148972)) & StringResources.GetCachedString(1276443742), MsgBoxStyle.Information, String.Empty)
                Else
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276444128), MsgBoxStyle.Information, String.Empty)
                End If
            End If
            ' If the first call returns False, nothing is shown here.
            objNfe = Nothing
        End If
    End Sub

    Private Sub IncluiRazaoEXCO()
        Dim strMsg, strErro As String

        ' The checks are the same as in EditaRazaoEXCO without PhoneBox: key present, exactly 44
        ' characters, Remarks at least 15 characters.
        If Trim(CodeBox.Text) = String.Empty Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276443921), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(CodeBox, True, True)
            Exit Sub
        End If

        If Len(Trim(CodeBox.Text)) <> 44 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276444021), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(CodeBox, True, True)
            Exit Sub
        End If

        If Len(Trim(Remarks.Text)) < 15 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276443306), MsgBoxStyle.Exclamation, String.Empty)
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(Remarks, True, True)
            Exit Sub
        End If

        If NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276443372), MsgBoxStyle.DefaultButton2, String.Empty) Then
            Dim objNfe As New AccessChecker2
            strErro = String.Empty
            strMsg = String.Empty
            ' The result is handled as in GerenciaBaseLegalEXCO: strMsg is shown on True, and on
            ' False only when it is not blank.
            If objNfe.irt(CodeBox.Text, Trim(Remarks.Text), strMsg, strErro) Then
                NORRARA.Geral.MsgBox(strMsg, MsgBoxStyle.Exclamation, String.Empty)
            ElseIf Trim(strMsg) <> String.Empty Then
                NORRARA.Geral.ExibeErros(strMsg)
            End If
        End If
    End Sub

End Class
