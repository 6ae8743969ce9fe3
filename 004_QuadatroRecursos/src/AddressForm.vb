''' <summary>
''' Edits rows of the Trad_Local table, where each row is identified by a code together with a
''' country code that is normalized and held in txtCountry.Tag. Picking a country, through the
''' lookup or F2, stores that code, shows the country's name and empties the code box. A change to
''' the code box then queries the row for that code and country, and either fills the other boxes or
''' clears them. Save and delete pass an access check first and use the same code-and-country
''' filter. After each load, save, delete or new action, infoFlag receives a status number.
''' </summary>
Public NotInheritable Class AddressForm

    Private Sub btnSearchCountry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchCountry.Click
        Dim item As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
        ' When the dialog is confirmed, item.Text holds the chosen country code, which is
        ' normalized before it is stored in the Tag.
        If FormStateHelpers.ShowLookupDialog("0|Localiza Traduções de Endereços", New Object() {txtCountry, item}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
            txtCountry.Tag = NORRARA.Enderecos.ProcessaSiglaPais(item.Text)
            LoadCountry()
            ' LoadCountry empties txtCode, but WinForms raises TextChanged only when the text
            ' really changes. If the box was already empty, no event fires, so the handler is
            ' called directly to refresh the boxes for the new country.
            txtCode_TextChanged(txtCode, New EventArgs)
        End If
        item = Nothing
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        ' Nothing is removed unless the access check for the delete action passes.
        If AccessControl.CheckAccess("0|Pesquisa Guiada Localiza Traduções de Endereços", "Exclui_Aqui", DialogMode.Delete, True, String.Empty, False) Then
            Me.Enabled = False
            Dim deleted As Boolean
            ' Quotes are doubled so that a code such as O'X becomes O''X inside the SQL literal.
            ' The filter matches both code and country, like the load query. The form stays
            ' disabled for the duration of the call.
            deleted = AppSession.GetDatabase().TBApagaRegistro("Trad_Local", "Sigla = '" & Replace(txtCode.Text, "'", "''") & "' and Sigla_Pais = '" & Replace(NORRARA.Enderecos.ProcessaSiglaPais(txtCountry.Tag), "'", "''") & "'", True, True, False, "Cod", String.Empty, String.Empty)
            Me.Enabled = True
            ' Signals 1 when a row was removed. Otherwise it signals 2 if the flag is gray, else
            ' 0.
            infoFlag.Signal(If(deleted, 1, If(infoFlag.IsGray, 2, 0)))
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click

        If AccessControl.CheckAccess("0|Pesquisa Guiada Localiza Traduções de Endereços", "Grava_Aqui", DialogMode.Save, True, String.Empty, False) Then
            ''Verifica Campos Obrigatórios:
            If FormStateHelpers.ValidateRequiredFields(New String() {"Sigla", "Tradução", "País"}, New System.Windows.Forms.TextBox() {txtCode, txtTranslation, txtCountry}, True) Then
                Me.Enabled = False

                ' Column names and values are paired by position. Val keeps only the leading
                ' numeric part of the currency text, so "12a" gives 12 and an empty box gives 0.
                ' Isbn, Ean13 and Price pass through the same formatters used when loading. The
                ' filter identifies the code-and-country row the call applies to.
                Select Case AppSession.GetDatabase().TBGravaRegistro("Trad_Local", New String() {"Sigla_Moeda", "Sigla", "Traducao", "Conta_Editora", "Isbn", "Ean13", "Preco", "Sigla_Pais", "Referencia"}, New Object() {Val(txtCurrencyCode.Text), txtCode.Text, txtTranslation.Text, txtPublisherAccount.Text, ReportHelper.FormatTwoDecimalsMasked(txtIsbn.Text, String.Empty), ReportHelper.FormatTwoDecimalsMasked(txtEan13.Text, String.Empty), ReportHelper.FormatFourDecimals(txtPrice.Text, String.Empty), NORRARA.Enderecos.ProcessaSiglaPais(txtCountry.Tag), txtReference.Text}, "Sigla = '" & Replace(txtCode.Text, "'", "''") & "' and Sigla_Pais = '" & Replace(NORRARA.Enderecos.ProcessaSiglaPais(txtCountry.Tag), "'", "''") & "'", True, True, "Global", "Grava_Aqui", True, False, False, String.Empty, String.Empty)
                    Case True
                        ''Registro Confirmado. (Com/Sem Modificações)
                        Me.Enabled = True
                        infoFlag.Signal(0)
                    Case Else
                        ''Alterações NÃO Confirmadas, GRAVAÇÃO FALHOU:
                        Me.Enabled = True
                        ' On a failed write the flag shows 2 if it is gray, otherwise 1.
                        infoFlag.Signal(If(infoFlag.IsGray, 2, 1))
                End Select

            End If
        End If
    End Sub

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFirst.Click
        MoveRecord(NORRARA.Dados.TiposMov.VaiPrimeiro)
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrevious.Click
        MoveRecord(NORRARA.Dados.TiposMov.VaiAnterior)
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        MoveRecord(NORRARA.Dados.TiposMov.VaiProximo)
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLast.Click
        MoveRecord(NORRARA.Dados.TiposMov.VaiUltimo)
    End Sub

    Private Sub MoveRecord(ByVal direction As NORRARA.Dados.TiposMov)
        ' All four navigation buttons route here and differ only in the direction. The current
        ' code, the "Sigla" column and txtCode itself are handed to TBMovimenta, together with a
        ' caption that includes the current country code.
        AppSession.GetDatabase().TBMovimenta("Trad_Local", "Sigla = '" & Replace(txtCode.Text, "'", "''") & "'", "Sigla", txtCode, direction, String.Empty, False, "Localiza Traduções de Endereços: Traduções para País [ " & NORRARA.Enderecos.ProcessaSiglaPais(txtCountry.Tag) & "'")
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        ''Limpa, Foca, Seta mudança para NOVO:
        txtCode.Text = String.Empty
        NORRARA.Visual.Forms.Foco(txtCode, True, True)
        ' Clearing the code above raises TextChanged, which empties the boxes and signals 1 unless
        ' locked. This line runs afterwards, so 2 is the status that remains.
        infoFlag.Signal(2)
    End Sub

    Private Sub btnSearchCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchCode.Click
        ''Chama Pesquisa:
        Dim codeItem As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
        Dim countryItem As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
        codeItem.Text = String.Empty
        countryItem.Text = String.Empty
        ' The dialog's result slots are positional: index 0 receives the code and index 5 receives
        ' the country.
        If FormStateHelpers.ShowLookupDialog("0|Pesquisa Guiada Localiza Traduções de Endereços", New Object() {codeItem, String.Empty, String.Empty, String.Empty, String.Empty, countryItem}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
            ' The Tag is set and LoadCountry runs before txtCode.Text is assigned, so the
            ' TextChanged query uses the new country. Reversing the order would let LoadCountry
            ' wipe the code that was just chosen.
            txtCountry.Tag = NORRARA.Enderecos.ProcessaSiglaPais(countryItem.Text)
            LoadCountry()
            txtCode.Text = codeItem.Text
        End If
        codeItem = Nothing
        countryItem = Nothing
    End Sub

    Private Sub AddressForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("Img_Modulos", 0)

        ''Zera Tag Informações Sobre o Formulário Apartir da Hierarquia:
        AppHost.AppSession.MainWindow().ResetFormTag(Me.Text, Me.Name, False)
        ' Because force is False, a repeated Initialize call on the same instance leaves the
        ' controls untouched.
        Me.Initialize(False)
    End Sub

    Private Sub AddressForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ''Zera Tag Informações Sobre o Formulário Apartir da Hierarquia:
        AppHost.AppSession.MainWindow().ResetFormTag(Me.Text, Me.Name, False)
        ' The hierarchy tag is reset before disposal, while Me.Text and Me.Name can still be read.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Configura componentes e prepara a tela para um novo registro.
    ''' </summary>
    ''' <param name="force">Define se deve forçar a inicialização da tela.</param>
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        ' The setup below runs on the first call, or again when force is True.
        If force OrElse Not isInitialized Then
            ''Configura Componentes:
            infoFlag.Start(New System.Windows.Forms.Control() {txtCode})

            ''Carrega Nome Fantasia do País:
            LoadCountry()

            ''Configura Campo Sigla com Botão Pesquisa Rápida:
            txtCode.Configura(NORRARA.Visual.TiposDados.Texto, btnSearchCode, Nothing, 0, False)

            ''Configura Campos Numéricos:
            txtCurrencyCode.Configura(NORRARA.Visual.TiposDados.Inteiro, Nothing, Nothing, 0, False)
            txtIsbn.Configura(NORRARA.Visual.TiposDados.[Decimal], Nothing, Nothing, 0, False)
            txtEan13.Configura(NORRARA.Visual.TiposDados.[Decimal], Nothing, Nothing, 0, False)

            ''Configura Campo Preco:
            txtPrice.Configura(NORRARA.Visual.TiposDados.[Decimal], Nothing, Nothing, 0, False)

            ''Configura Campo Referencia:
            txtReference.Configura(NORRARA.Visual.TiposDados.Texto, Nothing, Nothing, 0, False)

            ''Limpa para Novo Registro:
            btnNew_Click(Nothing, Nothing)

            ' The flag is set only after the whole setup has run, including the new-record reset.
            isInitialized = True
        End If
    End Sub

    Private isInitialized As Boolean

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCode.TextChanged
        Dim rs As NORRARA.Dados.Recordset = Nothing
        ' While btnLock is checked, code changes neither load nor clear anything, and the boxes
        ' keep their current values.
        If Not DirectCast(btnLock, CheckBox).Checked Then
            infoFlag.Disabled = True
            ' A count above zero means a matching row exists, and rs then supplies the values for
            ' the boxes.
            If AppSession.GetDatabase().TBExecutaSql("Select * From Trad_Local Where Sigla = '" & Replace(txtCode.Text, "'", "''") & "' and Sigla_Pais = '" & Replace(NORRARA.Enderecos.ProcessaSiglaPais(txtCountry.Tag), "'", "''") & "'", rs, String.Empty, True, String.Empty, False) > 0 Then
                txtTranslation.Text = rs.Value("Traducao")
                txtPublisherAccount.Text = rs.Value("Conta_Editora")
                txtIsbn.Text = ReportHelper.FormatTwoDecimalsMasked(rs.Value("Isbn"), String.Empty)
                txtEan13.Text = ReportHelper.FormatTwoDecimalsMasked(rs.Value("Ean13"), String.Empty)
                txtPrice.Text = ReportHelper.FormatFourDecimals(rs.Value("Preco"), String.Empty)
                txtCurrencyCode.Text = rs.Value("Sigla_Moeda")
                txtReference.Text = rs.Value("Referencia")
                ' A found row signals 0, the same status a successful save leaves.
                infoFlag.Signal(0)
            Else
                txtTranslation.Text = String.Empty
                txtPublisherAccount.Text = String.Empty
                txtIsbn.Text = String.Empty
                txtEan13.Text = String.Empty
                txtPrice.Text = String.Empty
                txtCurrencyCode.Text = String.Empty
                txtReference.Text = String.Empty
                ' No match for this code and country signals 1, and all dependent boxes are
                ' emptied.
                infoFlag.Signal(1)
            End If
            ' infoFlag.Disabled stays True for the whole refill above and is set back to False
            ' only here.
            rs = Nothing
            infoFlag.Disabled = False
        End If
    End Sub

    Private Sub LoadCountry()
        'Pesquisa Linha na Tabela do País e Carrega Nome Fantasia:
        txtCountry.Tag = NORRARA.Enderecos.ProcessaSiglaPais(txtCountry.Tag)
        txtCountry.Text = AppSession.Session.FieldValues.GetCountries().GetName(txtCountry.Tag)

        ''Zera Campo Sigla e sua Tag:
        txtCode.Text = String.Empty
        ' If the code box was not empty, clearing it raises TextChanged, so the dependent boxes
        ' are refreshed at once.
        txtCode.Tag = String.Empty
    End Sub

    Private Sub txtCountry_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCountry.KeyDown
        ' F2 in the country box opens the same lookup as the search button.
        If e.KeyCode = Keys.F2 Then
            btnSearchCountry_Click(Nothing, Nothing)
        End If
    End Sub

End Class
