Imports NORRARA
Imports NORRARA.Geral
Imports NORRARA.Visual

Public NotInheritable Class MovimentoForm
    Private Sub ExcluirButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetExcluirButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645940), StringResources.GetCachedString(1276644140), DialogMode.Excluir, True, "", False) Then
            Enabled = False
            Dim apagou As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276686825), StringResources.GetCachedString(1276965714) & GetMovimentoCodigo.Text & StringResources.GetCachedString(1276629084) & GetDocumentoCodigo.Text & StringResources.GetCachedString(1276965027) & GetContaCodigo.Text & StringResources.GetCachedString(1276645316), True, True, False, StringResources.GetCachedString(1276647978), "", "")
            Enabled = True
            GetStatusFlag.Signal(If(apagou, InfoFlag.Flags.Unsaved, If(GetStatusFlag.IsGray, InfoFlag.Flags.Disabled, InfoFlag.Flags.Saved)))
        End If
    End Sub

    Private Sub GravarButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetGravarButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645940), StringResources.GetCachedString(1276644140), DialogMode.Gravar, True, "", False) Then


            If LCase(Trim(GetMovimentoCodigo.Text)) = LCase(Trim(GetContaCodigo.Text)) Then
                MsgBox(StringResources.GetCachedString(1276629431), MsgBoxStyle.Exclamation, "")
                NORRARA.Visual.Forms.Foco(GetMovimentoCodigo, True, True)
                Return
            End If

            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685091), StringResources.GetCachedString(1276648071) & GetMovimentoCodigo.Text & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                If Numeros.ValEx(GetFornecedorCodigo.Text, Numeros.TiposNumerosValEx.Padrao) <> 1 Then
                    MsgBox(StringResources.GetCachedString(1276629492), MsgBoxStyle.Exclamation, "")
                    NORRARA.Visual.Forms.Foco(GetMovimentoCodigo, True, True)
                    Return
                End If
            End If
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685091), StringResources.GetCachedString(1276648071) & GetContaCodigo.Text & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                If Numeros.ValEx(GetFornecedorCodigo.Text, Numeros.TiposNumerosValEx.Padrao) <> 1 Then
                    MsgBox(StringResources.GetCachedString(1276629370), MsgBoxStyle.Exclamation, "")
                    NORRARA.Visual.Forms.Foco(GetContaCodigo, True, True)
                    Return
                End If
            End If

            If Numeros.ValEx(GetFornecedorCodigo.Text, Numeros.TiposNumerosValEx.Padrao) <= 0 Then
                MsgBox(StringResources.GetCachedString(1276632824), MsgBoxStyle.Exclamation, "")
                NORRARA.Visual.Forms.Foco(GetFornecedorCodigo, True, True)
                Return
            End If

            If Trim(GetDocumentoCodigo.Text) <> "" Then

                Dim Tip As Integer = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & GetDocumentoCodigo.Text & StringResources.GetCachedString(1276645316), False))

                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & GetDocumentoCodigo.Text & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = False Then
                    MsgBox(StringResources.GetCachedString(1276632609), MsgBoxStyle.Exclamation, "")
                    NORRARA.Visual.Forms.Foco(GetDocumentoCodigo, True, True)
                    Return
                Else
                    If Tip <> 1 And Tip <> 3 And Tip <> 4 And Tip <> 5 Then
                        MsgBox(StringResources.GetCachedString(1276632581), MsgBoxStyle.Exclamation, "")
                        NORRARA.Visual.Forms.Foco(GetDocumentoCodigo, True, True)
                        Return
                    End If
                End If
            End If

            Enabled = False
            Dim gravou As Boolean = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276686825), New String() {StringResources.GetCachedString(1276965733), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276965643), StringResources.GetCachedString(1276965658), StringResources.GetCachedString(1276684478)}, New Object() {Numeros.ValEx(GetFornecedorCodigo.Text, Numeros.TiposNumerosValEx.Padrao), GetObservacao.Text, If(Trim(GetDocumentoCodigo.Text) = "", 0, 1), GetMovimentoCodigo.Text, GetContaCodigo.Text, GetDocumentoCodigo.Text}, StringResources.GetCachedString(1276965714) & GetMovimentoCodigo.Text & StringResources.GetCachedString(1276965027) & GetContaCodigo.Text & StringResources.GetCachedString(1277163924) & GetDocumentoCodigo.Text & StringResources.GetCachedString(1276645316), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, "", "")
            Enabled = True

            GetStatusFlag.Signal(If(gravou, InfoFlag.Flags.Saved, If(GetStatusFlag.IsGray, InfoFlag.Flags.Disabled, InfoFlag.Flags.Unsaved)))
        End If
    End Sub

    Private Sub PrimeiroButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetPrimeiroButton.Click
        Movimenta(NORRARA.Dados.TiposMov.PrimeiroReg)
    End Sub

    Private Sub AnteriorButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetAnteriorButton.Click
        Movimenta(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub ProximoButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetProximoButton.Click
        Movimenta(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub UltimoButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetUltimoButton.Click
        Movimenta(NORRARA.Dados.TiposMov.UltimoReg)
    End Sub

    Private Sub Movimenta(ByVal tipo As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276686825), StringResources.GetCachedString(1276645115) & GetDocumentoCodigo.Text & StringResources.GetCachedString(1276499737) & GetMovimentoCodigo.Text & StringResources.GetCachedString(1276965027) & GetContaCodigo.Text & StringResources.GetCachedString(1276645316), New String() {StringResources.GetCachedString(1276965643), StringResources.GetCachedString(1276965658), StringResources.GetCachedString(1276684478)}, New NORRARA.Visual.TextBox() {GetMovimentoCodigo, GetContaCodigo, GetDocumentoCodigo}, tipo, "", False, "")
    End Sub

    Private Sub NovoButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetNovoButton.Click
        GetContaCodigo.Text = ""
        If GetMovimentoCodigo.Visible Then NORRARA.Visual.Forms.Foco(GetMovimentoCodigo, True, True)
        GetStatusFlag.Signal(InfoFlag.Flags.Disabled)
    End Sub

    Private Sub FornecedorPesquisa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetFornecedorPesquisa.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645940), New NORRARA.Visual.TextBox() {GetMovimentoCodigo, GetContaCodigo, GetDocumentoCodigo}, "", "", AddressSearchForm.FieldSlot.Nenhum, "")
    End Sub

    Private Sub DocumentoPesquisa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetDocumentoPesquisa.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), GetDocumentoCodigo, StringResources.GetCachedString(1276632649), "", AddressSearchForm.FieldSlot.Nenhum, "")
    End Sub

    Private Sub MovimentoPesquisa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetMovimentoPesquisa.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646352), GetMovimentoCodigo, "", "", AddressSearchForm.FieldSlot.Nenhum, "")
    End Sub

    Private Sub ContaPesquisa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetContaPesquisa.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646352), GetContaCodigo, "", "", AddressSearchForm.FieldSlot.Nenhum, "")
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), CType(0, Short))
        My.Forms.MainForm.UpdateWindowList(Text, Name, False)
        Initialize(False)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateWindowList(Text, Name, False)
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal forcar As Boolean = False)
        Static Inicializado As Boolean
        If forcar OrElse Not Inicializado Then
            GetStatusFlag.Start(New System.Windows.Forms.Control() {GetMovimentoCodigo, GetContaCodigo, GetDocumentoCodigo})

            GetDocumentoCodigo.Configura(TiposDados.Numeros, GetDocumentoPesquisa, GetDocumentoLink, 0, False)
            GetMovimentoCodigo.Configura(TiposDados.Numeros, GetMovimentoPesquisa, GetMovimentoLink, 0, False)
            GetContaCodigo.Configura(TiposDados.Numeros, GetContaPesquisa, GetContaLink, 0, False)
            GetFornecedorCodigo.Configura(TiposDados.ValorMonetario, GetFornecedorPesquisa, Nothing, 0, False)

            DocumentoCodigo_TextChanged(GetDocumentoCodigo, New EventArgs)
            NovoButton_Click(Nothing, Nothing)

            Inicializado = True
        End If
    End Sub

    Public Sub AbrirDocumentoCadastro(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetDocumentoLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), 0, System.Windows.Forms.DialogResult.None) Then My.Forms.ProductForm.PhoneBox.Text = GetDocumentoCodigo.Text
    End Sub

    Public Sub AbrirMovimentoCadastro(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetMovimentoLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm10, False, False, True, True, StringResources.GetCachedString(1276646352), 0, System.Windows.Forms.DialogResult.None) Then My.Forms.RecordEditorForm10.GetCodeBox.Text = GetMovimentoCodigo.Text
    End Sub

    Public Sub AbrirContaCadastro(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetContaLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm10, False, False, True, True, StringResources.GetCachedString(1276646352), 0, System.Windows.Forms.DialogResult.None) Then My.Forms.RecordEditorForm10.GetCodeBox.Text = GetContaCodigo.Text
    End Sub

    Private Sub FornecedorCodigo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetFornecedorCodigo.TextChanged
        GetResumoLabel.Text = StringResources.GetCachedString(1276499365) & GetMovimentoCodigo.Text & StringResources.GetCachedString(1276499379) & Numeros.ValEx(GetFornecedorCodigo.Text, Numeros.TiposNumerosValEx.Padrao) & StringResources.GetCachedString(1276633086) & GetContaCodigo.Text & StringResources.GetCachedString(1276645316)
    End Sub

    Private Sub DocumentoCodigo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetDocumentoCodigo.TextChanged
        Dim rs As NORRARA.Dados.Recordset = Nothing
        GetStatusFlag.Disabled = True
        GetResumoTotalLabel.Text = StringResources.GetCachedString(1276499343) & If(Trim(GetDocumentoCodigo.Text) <> "", StringResources.GetCachedString(1276499439), StringResources.GetCachedString(1276499356))

        FornecedorCodigo_TextChanged(GetFornecedorCodigo, New System.EventArgs)

        GetFornecedorDescricao.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & GetDocumentoCodigo.Text & StringResources.GetCachedString(1276645316), False)

        If GetBloquearButton.Checked = False Then
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276633028) & GetDocumentoCodigo.Text & StringResources.GetCachedString(1276499737) & GetMovimentoCodigo.Text & StringResources.GetCachedString(1276965027) & GetContaCodigo.Text & StringResources.GetCachedString(1276645316), rs, "", True, "", False) > 0 Then
                GetObservacao.Text = rs.Value(StringResources.GetCachedString(1276644303))
                GetFornecedorCodigo.Text = rs.Value(StringResources.GetCachedString(1276965733))
                GetStatusFlag.Signal(InfoFlag.Flags.Saved)
            Else
                GetObservacao.Text = ""
                GetFornecedorCodigo.Text = ""
                GetStatusFlag.Signal(InfoFlag.Flags.Unsaved)
            End If
            FornecedorCodigo_TextChanged(GetFornecedorCodigo, New System.EventArgs)

            rs = Nothing
            GetStatusFlag.Disabled = False
        End If
    End Sub

    Private Sub MovimentoCodigo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetMovimentoCodigo.TextChanged
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646352), StringResources.GetCachedString(1276688218) & GetMovimentoCodigo.Text & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            GetMovimentoDescricao.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685091), StringResources.GetCachedString(1276648071) & GetMovimentoCodigo.Text & StringResources.GetCachedString(1276645316), False)
        Else
            GetMovimentoDescricao.Text = StringResources.GetCachedString(1276632888)
        End If
        DocumentoCodigo_TextChanged(GetDocumentoCodigo, New System.EventArgs)
    End Sub

    Private Sub ContaCodigo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetContaCodigo.TextChanged
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646352), StringResources.GetCachedString(1276688218) & GetContaCodigo.Text & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            GetContaDescricao.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685091), StringResources.GetCachedString(1276648071) & GetContaCodigo.Text & StringResources.GetCachedString(1276645316), False)
        Else
            GetContaDescricao.Text = StringResources.GetCachedString(1276632888)
        End If
        DocumentoCodigo_TextChanged(GetDocumentoCodigo, New System.EventArgs)
    End Sub
End Class
