''' <summary>
''' Shows and saves one company record. On its first load the form sets up its controls, reads the
''' record with one SQL query and loads two addresses for entity key 1, then fills every box; if the
''' query returns no rows, it blanks them instead. The billing and delivery addresses are kept in
''' two fields that the address dialogs edit and that the save writes back after the main record.
''' Saving checks the name and the tax numbers first, disables the form while the row is written,
''' and only then stores both addresses and reloads the session field values. The attachment, link
''' and report handlers use the same session objects, and the attachment flag is read again after
''' each change.
''' </summary>
Public NotInheritable Class CadastroForm
    ''' <summary>
    ''' Initialize resets this to False and nothing else in the form changes it; only the save reads
    ''' it, passing its negation to TBGravaRegistro.
    ''' </summary>
    Private modoConsulta As Boolean
    ''' <summary>
    ''' These hold the addresses between loading, the two address dialogs and saving. Whatever they
    ''' contain when Gravar is clicked is what SaveEndereco writes.
    ''' </summary>
    Private enderecoCobranca,
        enderecoEntrega As NORRARA.Enderecos.DadosEndereco

    Private Sub CadastroForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        '
        ' Libera os recursos que o Formulário pode estar usando.
        '
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)
        ' After Dispose this instance is gone, along with the Static flag in Initialize. Reopening
        ' the form needs a new instance, whose first Load runs the full setup again.
        Dispose()
    End Sub

    Private Sub CadastroForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        '
        ' Realiza a configuração inicial da Tela.
        '
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276958693), 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)
        ' Passing False means only the first Load of this instance runs the setup. Later calls
        ' need forcar True to rebuild the screen.
        Initialize(False)
    End Sub

    Public Sub Initialize(Optional forcar As Boolean = False)
        ' A Static local keeps its value per form instance across calls, so it limits the setup to
        ' once per instance unless forcar is True.
        Static carregado As Boolean
        '
        ' Realiza as configurações e atribuições do formulário.
        '
        If forcar OrElse Not carregado Then
            modoConsulta = False
            TipoCombo.Items.Clear()
            TipoCombo.Items.Add(StringResources.GetCachedString(1276958712))
            TipoCombo.Items.Add(StringResources.GetCachedString(1276958668))
            TipoCombo.Items.Add(StringResources.GetCachedString(1276958499))
            ' Index 0 is the default. CarregaTela replaces it with the stored type when a row is
            ' found.
            TipoCombo.SelectedIndex = 0
            DataNascimentoBox.Configura(NORRARA.Visual.TiposDados.Numerico, Nothing, Nothing, 0, False)
            NumeroBox.Configura(NORRARA.Visual.TiposDados.TextoEspecial, Nothing, Nothing, 0, False)
            CpfCnpjBox.Configura(NORRARA.Visual.TiposDados.Numerico, Nothing, Nothing, 0, False)
            InscricaoEstadualBox.Configura(NORRARA.Visual.TiposDados.TextoEspecial, Nothing, Nothing, 0, False)
            CnpjBox.Configura(NORRARA.Visual.TiposDados.Numerico, Nothing, Nothing, 14, False)
            AnexosControl.Text = StringResources.GetCachedString(1276958518)
            AnexosControl.TextoSelecionarAnexo = StringResources.GetCachedString(1276958465)
            AnexosControl.TextoExibirAnexo = StringResources.GetCachedString(1276822549)
            AnexosControl.TextoRemoverAnexo = StringResources.GetCachedString(1276682316)
            AnexosControl.TemAnexo = False
            ' The screen is loaded after the boxes are configured, so the loaded text goes into
            ' boxes that already have their data types.
            CarregaTela()
            VisualizarButton.PermiteImprimir(True)
            ImprimirButton.PermiteImprimir(True)
            carregado = True
        End If
    End Sub

    '
    ' Monta o Formulário com os dados do cadastro.
    '
    Private Sub CarregaTela()
        Dim registro As NORRARA.Dados.Recordset = Nothing

        ' The length of this text, formatting characters included, picks the radio. A 14-character
        ' value selects CNPJ and an 11-character value selects CPF.
        CpfCnpjBox.Text = AppSession.Session.FeatureFlags.vvu()
        If CpfCnpjBox.Text.Length > 11 Then
            RadioCnpj.Checked = True
        Else
            RadioCpf.Checked = True
        End If
        ' The labels and the secondary registry field follow the radio that was just set.
        AtualizaTipoPessoa()

        ' A positive return means a row came back in registro. Zero or less takes the branch that
        ' blanks every field.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276958560), registro, String.Empty, True, String.Empty, False) > 0 Then
            NomeBox.Text = registro.Value(StringResources.GetCachedString(1276645214))
            InscricaoEstadualBox.Text = registro.Value(StringResources.GetCachedString(1276679450))
            ' Any value that Val reads as not positive shows as an empty box, so a stored "0"
            ' appears blank rather than as "0".
            DataNascimentoBox.Text = If(Val(registro.Value(StringResources.GetCachedString(1276958633))) <= 0, String.Empty, registro.Value(StringResources.GetCachedString(1276958633)))
            NumeroBox.Text = registro.Value(StringResources.GetCachedString(1276958296))
            RegistroSecundarioBox.Text = registro.Value(StringResources.GetCachedString(1276840650))
            TelefoneBox.Text = registro.Value(StringResources.GetCachedString(1276679521))
            FaxBox.Text = registro.Value(StringResources.GetCachedString(1276679533))
            CelularBox.Text = registro.Value(StringResources.GetCachedString(1276682164))
            EmailBox.Text = registro.Value(StringResources.GetCachedString(1276681375))
            SiteBox.Text = registro.Value(StringResources.GetCachedString(1276680702))
            RazaoSocialBox.Text = registro.Value(StringResources.GetCachedString(1276958543))
            CnpjBox.Text = registro.ValueStr(StringResources.GetCachedString(1276958558))
            ' Both addresses use entity key 1, the same key GravarButton_Click saves them under.
            enderecoCobranca = AppSession.Session.FieldValues.GetAddressLoader().LoadEndereco(EnderecoService.TipoEntidade.Empresa, 1, EnderecoService.TipoRegistro.Cobranca)
            EnderecoCobrancaBox.Text = NORRARA.Enderecos.MontaEnderecoTelas(enderecoCobranca, String.Empty, String.Empty, False)
            enderecoEntrega = AppSession.Session.FieldValues.GetAddressLoader().LoadEndereco(EnderecoService.TipoEntidade.Empresa, 1, EnderecoService.TipoRegistro.Entrega)
            EnderecoEntregaBox.Text = NORRARA.Enderecos.MontaEnderecoTelas(enderecoEntrega, String.Empty, String.Empty, False)
            ' LocalizaItemCombo looks up the stored numeric type in the combo, and its result
            ' becomes the selected index.
            TipoCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(TipoCombo, Val(registro.Value(StringResources.GetCachedString(1276644508))), True, True, -1)
            ObservacoesBox.Text = registro.Value(StringResources.GetCachedString(1276644303))
            NomeFantasiaBox.Text = registro.Value(StringResources.GetCachedString(1276840611))
            ComplementoBox.Text = registro.Value(StringResources.GetCachedString(1276840585))
        Else
            NomeBox.Text = String.Empty
            InscricaoEstadualBox.Text = String.Empty
            DataNascimentoBox.Text = String.Empty
            NumeroBox.Text = String.Empty
            RegistroSecundarioBox.Text = String.Empty
            TelefoneBox.Text = String.Empty
            FaxBox.Text = String.Empty
            CelularBox.Text = String.Empty
            EmailBox.Text = String.Empty
            SiteBox.Text = String.Empty
            RazaoSocialBox.Text = String.Empty
            CnpjBox.Text = String.Empty
            ' With no row, both address fields still receive fresh empty values, so the dialogs
            ' and the save start from empty addresses instead of earlier ones.
            enderecoCobranca = NORRARA.Enderecos.LimpaEndereco()
            EnderecoCobrancaBox.Text = NORRARA.Enderecos.MontaEnderecoTelas(enderecoCobranca, String.Empty, String.Empty, False)
            enderecoEntrega = NORRARA.Enderecos.LimpaEndereco()
            EnderecoEntregaBox.Text = NORRARA.Enderecos.MontaEnderecoTelas(enderecoEntrega, String.Empty, String.Empty, False)
            TipoCombo.SelectedIndex = 0
            ObservacoesBox.Text = String.Empty
            NomeFantasiaBox.Text = String.Empty
            ComplementoBox.Text = String.Empty
        End If
        registro = Nothing
        ' The attachment flag is refreshed on both branches.
        AtualizaAnexo()
    End Sub

    '
    ' Controla o acionamento do endereço de Cobrança.
    '
    Public Sub EditEnderecoPrincipal(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkEnderecoPrincipal.LinkClicked
        ' The session's address editor is initialized, filled with every billing field and shown
        ' modally. Its values are read back only when IsConfirmed returns True.
        AppHost.AppSession.AddressEditor().Initialize(False)
        AppHost.AppSession.AddressEditor().CarregaEndereco(enderecoCobranca.Rua, enderecoCobranca.Numero, enderecoCobranca.Complemento, enderecoCobranca.Bairro, enderecoCobranca.Cidade, enderecoCobranca.CEP, enderecoCobranca.UF, enderecoCobranca.Pais, enderecoCobranca.Obs, enderecoCobranca.CodigoIBGE, StringResources.GetCachedString(1276939663))
        AppHost.AppSession.AddressEditor().ShowDialog(Me)
        Dim dados As ClientRecord = AppHost.AppSession.AddressEditor()
        If dados.IsConfirmed() Then
            enderecoCobranca.Rua = dados.vub()
            enderecoCobranca.Numero = dados.Numero
            enderecoCobranca.Complemento = dados.Complemento
            enderecoCobranca.Bairro = dados.Bairro
            enderecoCobranca.Cidade = dados.Cidade
            enderecoCobranca.CEP = dados.kzo()
            enderecoCobranca.UF = dados.kzp()
            enderecoCobranca.Pais = dados.Pais
            enderecoCobranca.Obs = dados.kzr()
            EnderecoCobrancaBox.Text = NORRARA.Enderecos.MontaEnderecoTelas(enderecoCobranca, String.Empty, String.Empty, False)
            enderecoCobranca.CodigoIBGE = dados.CodigoIBGE
            ' Confirming a billing edit also replaces the delivery address with the billing one
            ' and redraws its box. A different delivery address therefore has to be entered after
            ' the billing address.
            enderecoEntrega = enderecoCobranca
            EnderecoEntregaBox.Text = NORRARA.Enderecos.MontaEnderecoTelas(enderecoEntrega, String.Empty, String.Empty, False)
        End If
        dados = Nothing
        AppHost.AppSession.klo(CType(Nothing, ClientRecord))
    End Sub

    '
    ' Controla o acionamento do endereço de Entrega.
    '
    Public Sub EditEnderecoSecundario(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkEnderecoSecundario.LinkClicked
        AppHost.AppSession.AddressEditor().Initialize(False)
        ' This follows the same flow as the billing handler, but only the delivery address changes
        ' and the billing address stays as it was.
        AppHost.AppSession.AddressEditor().CarregaEndereco(enderecoEntrega.Rua, enderecoEntrega.Numero, enderecoEntrega.Complemento, enderecoEntrega.Bairro, enderecoEntrega.Cidade, enderecoEntrega.CEP, enderecoEntrega.UF, enderecoEntrega.Pais, enderecoEntrega.Obs, enderecoEntrega.CodigoIBGE, StringResources.GetCachedString(1276939663))
        AppHost.AppSession.AddressEditor().ShowDialog(Me)
        Dim dados As ClientRecord = AppHost.AppSession.AddressEditor()
        If dados.IsConfirmed() Then
            enderecoEntrega.Rua = dados.vub()
            enderecoEntrega.Numero = dados.Numero
            enderecoEntrega.Complemento = dados.Complemento
            enderecoEntrega.Bairro = dados.Bairro
            enderecoEntrega.Cidade = dados.Cidade
            enderecoEntrega.CEP = dados.kzo()
            enderecoEntrega.UF = dados.kzp()
            enderecoEntrega.Pais = dados.Pais
            enderecoEntrega.Obs = dados.kzr()
            EnderecoEntregaBox.Text = NORRARA.Enderecos.MontaEnderecoTelas(enderecoEntrega, String.Empty, String.Empty, False)
            enderecoEntrega.CodigoIBGE = dados.CodigoIBGE
        End If
        dados = Nothing
        AppHost.AppSession.klo(CType(Nothing, ClientRecord))
    End Sub

    '
    ' Controla o acionamento do link do site.
    '
    Public Sub OpenSite(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSite.LinkClicked
        ' Blank or whitespace-only text does nothing.
        If Trim(SiteBox.Text) <> String.Empty Then
            ' InStr with CompareMethod.Text ignores case. If the prefix appears nowhere in the
            ' text, it is prepended and written back into SiteBox, so a later save stores the
            ' prefixed value.
            If InStr(1, SiteBox.Text, StringResources.GetCachedString(1276957874), CompareMethod.Text) <= 0 Then
                SiteBox.Text = StringResources.GetCachedString(1276957874) & SiteBox.Text
            End If
            ' The command run is the text after any prefixing.
            NORRARA.Geral.ExecutarCMD(SiteBox.Text, String.Empty, False, True)
        End If
    End Sub

    '
    ' Controla o acionamento do link do e-mail.
    '
    Public Sub OpenEmail(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkEmail.LinkClicked
        ' This runs even when EmailBox is empty, in which case only the prefix is passed.
        NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276957884) & EmailBox.Text, String.Empty, False, True)
    End Sub

    Private Sub TipoPessoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TipoPessoa_Changed(RadioCnpj, New System.EventArgs())
    End Sub

    Private Sub TipoPessoa_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub AtualizaTipoPessoa()
        ' CNPJ shows the secondary registry row and CPF hides it. The hidden box's text is still
        ' saved by GravarButton_Click.
        If RadioCnpj.Checked Then
            RotuloNome.Text = StringResources.GetCachedString(1276957838)
            RotuloTipoPessoa.Text = StringResources.GetCachedString(1276896832)
            RotuloCpfCnpj.Text = StringResources.GetCachedString(1276957853)
            RotuloRegistroSecundario.Visible = True
            RegistroSecundarioBox.Visible = True
        Else
            RotuloNome.Text = StringResources.GetCachedString(1276645214)
            RotuloTipoPessoa.Text = StringResources.GetCachedString(1276837341)
            RotuloCpfCnpj.Text = StringResources.GetCachedString(1276837128)
            RotuloRegistroSecundario.Visible = False
            RegistroSecundarioBox.Visible = False
        End If
    End Sub

    Private Sub ExibirAnexo() Handles AnexosControl.ExibirAnexo
        ' An empty return means no attachment file was produced, so nothing is opened.
        Dim arquivo As String = AppSession.Session.FieldValues.SavePicture(String.Empty, True, String.Empty)
        '
        ' A execução do comando só ocorre se algum anexo existir.
        '
        If arquivo <> String.Empty Then NORRARA.Geral.ExecutarCMD(arquivo, String.Empty, False, True)
    End Sub

    Private Sub RemoverAnexo() Handles AnexosControl.RemoverAnexo
        ' Removal needs permission in deletion mode. Without it nothing happens, not even the flag
        ' refresh.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645390), StringResources.GetCachedString(1276644140), DialogMode.Exclusao, True, String.Empty, False) Then
            ' The session field values are reloaded only when the delete succeeds, but the
            ' attachment flag is read again either way.
            If AppSession.Session.FieldValues.GetImageBuilder().DeleteRecord(AttachmentStore.AttachmentCategory.Empresa, StringResources.GetCachedString(1276651315), 0, String.Empty) Then
                AppSession.Session.FieldValues.Reload()
            End If
            AtualizaAnexo()
        End If
    End Sub

    Private Sub SelecionarAnexo() Handles AnexosControl.SelecionarAnexo
        ' A non-blank return from ImportImage marks a completed import. A blank return leaves the
        ' session values and the flag untouched.
        If Trim(AppSession.Session.FieldValues.GetImageBuilder().ImportImage(StringResources.GetCachedString(1276651315), AttachmentStore.AttachmentCategory.Empresa, 0, StringResources.GetCachedString(1276957943))) <> String.Empty Then
            AppSession.Session.FieldValues.Reload()
            AtualizaAnexo()
        End If
    End Sub

    ''' <summary>
    ''' HasPicture reads the session values, so callers reload those first whenever the attachment
    ''' has changed.
    ''' </summary>
    Private Sub AtualizaAnexo()
        '
        ' Verifica se há algum anexo para mostrar.
        '
        AnexosControl.TemAnexo = AppSession.Session.FieldValues.HasPicture()
    End Sub

    Private Sub EmailBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles EmailBox.KeyDown
        ' F4 opens the e-mail link. The handler reads neither argument, so Nothing is passed for
        ' both.
        If e.KeyCode = Keys.F4 Then
            OpenEmail(Nothing, Nothing)
        End If
    End Sub

    Private Sub SiteBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SiteBox.KeyDown
        ' F4 opens the site link in the same way, with both arguments Nothing.
        If e.KeyCode = Keys.F4 Then
            OpenSite(Nothing, Nothing)
        End If
    End Sub

    '
    ' Chama Relatório na Impressora Padrão.
    '
    Private Sub ImprimirButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirButton.Click
        ' Printer mode holds only for the call below and is then set back to screen mode.
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora
        Me.VisualizarButton_Click(Me.VisualizarButton, New System.EventArgs())
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Tela
    End Sub

    '
    ' Chama Relatório na Tela.
    '
    Private Sub VisualizarButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualizarButton.Click
        Dim relatorio As ReportBuilder2
        ' A return of -1 means no option was chosen. Option 1 goes to the printer and option 2 to
        ' the preview.
        Dim opcao As Integer = ReportHelper.ShowPrintOptions(New String() {StringResources.GetCachedString(1276957902), StringResources.GetCachedString(1276957745)}, Nothing, Name, 0, 0, String.Empty, False)

        If opcao <> -1 Then
            relatorio = New ReportBuilder2()
            Select Case opcao
                Case 1
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Impressora)
                    ' Printing adds one page built from two reports, BuildCompanyDataReport(False,
                    ' False) and BuildCompanyDataReport(True, False). The preview branch instead
                    ' passes one report and an empty second argument.
                    AppHost.AppSession.PrintPreviewForm().AddPage(relatorio.BuildCompanyDataReport(False, False), relatorio.BuildCompanyDataReport(True, False), True, False)
                    relatorio = Nothing
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Impressora, True, False, False, String.Empty, False)
                Case 2
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Visualizacao)
                    AppHost.AppSession.PrintPreviewForm().AddPage(relatorio.BuildCompanyDataReport(False, True), String.Empty, True, False)
                    relatorio = Nothing
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Visualizacao, True, False, False, String.Empty, False)
            End Select
            ' Any other option adds no page, but the form is still brought to the front and
            ' refocused.
            relatorio = Nothing
            BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If
    End Sub

    Private Sub EnderecoCobrancaBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles EnderecoCobrancaBox.KeyDown
        ' F2 or F4 opens the billing address dialog, which also overwrites the delivery address
        ' when confirmed.
        If e.KeyCode = Keys.F2 OrElse e.KeyCode = Keys.F4 Then
            EditEnderecoPrincipal(Nothing, Nothing)
        End If
    End Sub

    Private Sub EnderecoEntregaBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles EnderecoEntregaBox.KeyDown
        ' F2 or F4 opens the delivery address dialog, which leaves the billing address alone.
        If e.KeyCode = Keys.F2 OrElse e.KeyCode = Keys.F4 Then
            EditEnderecoSecundario(Nothing, Nothing)
        End If
    End Sub

    Private Sub GravarButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GravarButton.Click
        Dim chave As String = StringResources.GetCachedString(1276954941)
        ' NomeBox is the only required field, and a failure here stops the save before any other
        ' check.
        If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276954986)}, New System.Windows.Forms.TextBox() {NomeBox}, True) Then
            If CpfCnpjBox.Text <> String.Empty Then
                If RadioCnpj.Checked Then
                    ' So_Numeros strips formatting so the validator sees only digits. Here the
                    ' radio, not the length, chooses between CNPJ and CPF, and a failure focuses
                    ' the box and aborts the save.
                    If Not NORRARA.Validacoes.Verifica_CNPJ(NORRARA.Formatacao.So_Numeros(CpfCnpjBox.Text, False)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276954999), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(CpfCnpjBox, True, True)
                        Return
                    End If
                Else
                    If Not NORRARA.Validacoes.Verifica_CPF(NORRARA.Formatacao.So_Numeros(CpfCnpjBox.Text, False)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276954968), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(CpfCnpjBox, True, True)
                        Return
                    End If
                End If
            End If

            ' A country that differs from the expected code only triggers a warning, and the save
            ' continues.
            If NORRARA.Enderecos.ProcessaSiglaPais(enderecoCobranca.Pais) <> StringResources.GetCachedString(1276939086) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276958396), MsgBoxStyle.Exclamation, String.Empty)
            End If

            ' The state registration is checked against the billing UF only for CNPJ. As with the
            ' country test, a failure only warns.
            If InscricaoEstadualBox.Text <> String.Empty And RadioCnpj.Checked Then
                If Not NORRARA.Validacoes.Verifica_InscEst(NORRARA.Formatacao.So_Numeros(InscricaoEstadualBox.Text, False), enderecoCobranca.UF) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276958407), MsgBoxStyle.Exclamation, String.Empty)
                End If
            End If

            If CnpjBox.Text <> String.Empty Then
                ' The length of the digits picks the check here. Over 11 digits is tested as a
                ' company number, and anything shorter as a person's number.
                If Len(NORRARA.Formatacao.So_Numeros(CnpjBox.Text, False)) > 11 Then
                    ' For example, "123.456.789-09" has 14 characters but 11 digits, so it takes
                    ' the CPF branch here. CarregaTela's raw length test would pick CNPJ for the
                    ' same text.
                    If Not NORRARA.Validacoes.Verifica_CNPJ(NORRARA.Formatacao.So_Numeros(CnpjBox.Text, False)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276958267), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(CnpjBox, True, True)
                        Return
                    End If
                Else
                    If Not NORRARA.Validacoes.Verifica_CPF(NORRARA.Formatacao.So_Numeros(CnpjBox.Text, False)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276958312), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(CnpjBox, True, True)
                        Return
                    End If
                End If
            End If

            ' The form is disabled during the write and re-enabled whether or not the write
            ' succeeds.
            Me.Enabled = False

            ' Names and values are matched by position, 19 of each, so adding a column means
            ' adding its value at the same index. The person flag stores 1 for CPF and 0 for CNPJ.
            ' Val(TipoCombo.Text) saves the leading number of the selected item, or 0 if it has
            ' none. Not modoConsulta is True here, since modoConsulta is always False.
            If AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276675641),
                                  New String() {StringResources.GetCachedString(1276958296), StringResources.GetCachedString(1276958633), StringResources.GetCachedString(1276644844),
                                                StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276679495), StringResources.GetCachedString(1276679439),
                                                StringResources.GetCachedString(1276679450), StringResources.GetCachedString(1276679521), StringResources.GetCachedString(1276679533),
                                                StringResources.GetCachedString(1276681375), StringResources.GetCachedString(1276681437), StringResources.GetCachedString(1276644303),
                                                StringResources.GetCachedString(1276840611), StringResources.GetCachedString(1276682164), StringResources.GetCachedString(1276840650),
                                                StringResources.GetCachedString(1276840585), StringResources.GetCachedString(1276644508), StringResources.GetCachedString(1276958598),
                                                StringResources.GetCachedString(1276958609)},
                                  New Object() {NumeroBox.Text, Val(DataNascimentoBox.Text), 1, NomeBox.Text, If(RadioCpf.Checked, 1, 0), CpfCnpjBox.Text,
                                                InscricaoEstadualBox.Text, TelefoneBox.Text, FaxBox.Text, EmailBox.Text, SiteBox.Text, ObservacoesBox.Text,
                                                NomeFantasiaBox.Text, CelularBox.Text, RegistroSecundarioBox.Text, ComplementoBox.Text, Val(TipoCombo.Text),
                                                RazaoSocialBox.Text, CnpjBox.Text},
                                  StringResources.GetCachedString(1276792742), Not modoConsulta, True, chave, chave, True, False, False, String.Empty, String.Empty) Then
                ' The addresses are saved under entity key 1 only after the record write succeeds.
                ' The session field values are then reloaded.
                AppSession.Session.FieldValues.GetAddressLoader().SaveEndereco(EnderecoService.TipoEntidade.Empresa, 1, enderecoCobranca, EnderecoService.TipoRegistro.Cobranca)
                AppSession.Session.FieldValues.GetAddressLoader().SaveEndereco(EnderecoService.TipoEntidade.Empresa, 1, enderecoEntrega, EnderecoService.TipoRegistro.Entrega)
                AppSession.Session.FieldValues.Reload()
            End If
            Me.Enabled = True
        End If
    End Sub

End Class
