''' <summary>
''' Builds a plain-text report of open titles in a chosen date range, optionally narrowed by four
''' numeric codes, writes it to a file under the desktop folder and then hands that file to
''' ExecutarCMD. Load calls Initialize, which sets the defaults once, and the two code boxes look up
''' a display name on every text change. Gerar checks the month span, asks for confirmation and
''' checks two access rights before calling Exportar. Exportar queries the titles and, for each row,
''' fills and loads the form returned by GetSearchForm4, copies its fields into the report and a
''' running total, and calls its save handler. The output path is set in Initialize and used by both
''' Exportar and Gerar, so Initialize must run before any export.
''' </summary>
Public NotInheritable Class ExportForm
    Dim arquivoSaida As String
    Dim inicializado As Boolean

    Private Sub ExportForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        AppHost.AppSession.MainWindow().Refresh(Me.Text, Me.Name, False)

        Me.Dispose()

    End Sub

    Private Sub ExportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Icon = ResourceLoader.LoadIcon("ImagemRelatorio", 0)
        AppHost.AppSession.MainWindow().Refresh(Me.Text, Me.Name, False)

        Me.Initialize(False)

    End Sub
    ''' <summary>
    '''     Inicializa/Mostra inicialmente a tela
    ''' </summary>
    Sub Initialize(Optional forca As Boolean = False)

        ' With forca False a second call returns at once, so the dates are reset to today and the
        ' combo is refilled only on the first call.
        If Not forca AndAlso inicializado Then Exit Sub

        ToGroupBox.Configura(NORRARA.Visual.TiposDados.ApenasNumerosPositivos)
        FromGroupBox.Configura(NORRARA.Visual.TiposDados.ApenasNumerosPositivos)

        FromCodeBox.Configura(NORRARA.Visual.TiposDados.ApenasNumerosPositivos, FirstSearchButton, Nothing)
        ToCodeBox.Configura(NORRARA.Visual.TiposDados.ApenasNumerosPositivos, ToSearchButton, Nothing)

        StartDatePicker.Value = Today
        EndDatePicker.Value = Today

        ' The file name is joined to the returned folder with no separator added here.
        arquivoSaida = NORRARA.Arquivos.RetornaPastaDesktop() & "Relação de Entidade-NovaCorrente-Atual.txt"

        ' Clearing first keeps a single item even when Initialize is forced again; Gerar only acts
        ' when index 0 is selected.
        OptionCombo.Items.Clear()
        OptionCombo.Items.Add("Cliente/Fornecedor/Intermediaria")
        OptionCombo.SelectedIndex = 0

        inicializado = True
    End Sub

    Private Sub PesquisaEntidade(ByVal sender As Object, ByVal e As EventArgs) Handles FirstSearchButton.Click

        FormStateHelpers.ShowLookupDialog("ent", FromCodeBox, "", "", AddressSearchForm.FieldSlot.None, "")

    End Sub
    Private Sub PesquisaDeposito(ByVal sender As Object, ByVal e As EventArgs) Handles ToSearchButton.Click

        FormStateHelpers.ShowLookupDialog("corr", ToCodeBox, "", "", AddressSearchForm.FieldSlot.None, "")

    End Sub
    Private Sub LerEntidade(ByVal sender As Object, ByVal e As EventArgs) Handles FromCodeBox.TextChanged

        ' Val turns empty or non-numeric text into 0, so a cleared box queries ent_chav=0; the
        ' lookup runs on every keystroke.
        NameLookupBox.Text = AppSession.GetDatabase().TBLerCampoTabela("ent", "ent_nome", "ent_chav" & "=" & Val(FromCodeBox.Text), False)

    End Sub

    Private Sub LerDeposito(ByVal sender As Object, ByVal e As EventArgs) Handles ToCodeBox.TextChanged

        ' The name is read from tgr_corr, but the filter column is still ent_chav.
        ToNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela("tgr_corr", "tgr_corr_nome", "ent_chav" & "=" & Val(ToCodeBox.Text), False)

    End Sub
    Private Sub Fechar(ByVal sender As Object, ByVal e As EventArgs) Handles CancelFormButton.Click

        Close()

    End Sub
    Private Sub Gerar(ByVal sender As Object, ByVal e As EventArgs) Handles RunButton.Click

        ' DateDiff counts month boundaries crossed, so 31 Jan to 1 Apr gives 3 and is rejected,
        ' while 1 Jan to 31 Mar gives 2 and passes; Abs makes the order of the two pickers
        ' irrelevant.
        If Math.Abs(DateDiff(DateInterval.Month, EndDatePicker.Value, StartDatePicker.Value)) > 2 Then

            NORRARA.Geral.MsgBox("Intervalo maior que 2 meses, método lento", MsgBoxStyle.Exclamation)

            NORRARA.Visual.Forms.Foco(EndDatePicker, True, True)
            Exit Sub

        End If

        If NORRARA.Geral.MsgBox_Pergunta("Executar o Relatório ?", MsgBoxStyle.DefaultButton2) Then

            Dim qtd As Integer = 0

            ' The Saida label re-enables the form and restores the cursor, so the access-check
            ' GoTo must land there rather than exit the method.
            Me.Enabled = False

            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)

            If OptionCombo.SelectedIndex = 0 Then

                ' If either right is missing, control jumps to Saida with qtd still 0, so nothing
                ' is logged, opened or closed.
                If Not AccessControl.CheckAccess("ConsultaEntidade", "Relatorios", DialogMode.Query, True, "Consulta de Entidade", False) OrElse Not AccessControl.CheckAccess("ControleCalculoDebitoCredito", "Relatorios", DialogMode.Query, True, "Controle de Cálculo Débito/Crédito", False) Then GoTo Saida

                ' The two group-box values become dep and nc, and the two code boxes become entid
                ' and corr.
                qtd = Exportar(Val(FromGroupBox.Text), Val(ToGroupBox.Text), Val(FromCodeBox.Text), Val(ToCodeBox.Text), StartDatePicker.Value, EndDatePicker.Value)

            End If

            ' Exportar returns -1 when no title matches, and qtd stays 0 when no option is selected.
            ' Only a positive count is logged.
            If qtd > 0 Then

                AppSession.Session.Logger.Write("Relação de entidade,  de Depósito/Nova Corrente/Corrente" & OptionCombo.Text, "Data: " & Today & " - Quantidade de Registros : " & StartDatePicker.Value & " a " & EndDatePicker.Value & " - Encontrado(s): " & qtd & " - Foi exportado para o arquivo!", CType(1, NORRARA.Dados.TiposLog), "")

                NORRARA.Geral.MsgBox("Foi encontrado " & qtd & " entidade( s ) na corrente " & OptionCombo.Text & _
                                  ", foi exportado para o arquivo " & "" & "!", MsgBoxStyle.Exclamation)

            End If

            If qtd > 0 Then NORRARA.Geral.ExecutarCMD(arquivoSaida)

Saida:
            Me.Enabled = True

            NORRARA.Visual.Forms.Cursor()

            ' The form closes only after a successful export; otherwise it stays open with its
            ' inputs kept.
            If qtd > 0 Then Me.Close()

        End If

    End Sub
    ''' <summary>
    ''' Returns the number of rows written, or -1 when the query finds nothing; any argument passed
    ''' as 0 drops its filter.
    ''' </summary>
    Private Function Exportar(dep As Integer, nc As Integer, entid As Integer, corr As Integer, dte As Date, dti As Date) As Integer
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim murmurar As Double = 0

        ' Any earlier report is deleted first, so after a -1 return no report file is left at the
        ' path.
        If NORRARA.Arquivos.ArquivoExiste(arquivoSaida, False) Then Kill(arquivoSaida)

        Dim bd As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()

        ' Both date bounds are inclusive, rows dated in 2002 and movement types 1, 8, 9 and 37 are
        ' excluded, and only a positive balance counts; for example corr=5 with the other codes 0
        ' adds only " and t.tit_corr=5".
        Dim cmd As String = "Select t.tit_sequ, t.tit_nota From TIT as t " & _
                            "Left join MOV as m On (m.mov_tpmv=t.tit_tpmv) " & _
                            "Where Year(t.tit_move) <>2002 and m.mov_tpmv not in(1,8,9,37) and t.tit_sald>" & 0 & _
                            " and t.tit_move>=" & AppSession.GetDatabase().CDataDB(dte, True) & _
                            " and t.tit_move<=" & AppSession.GetDatabase().CDataDB(dti, True) & _
                            If(corr <> 0, " and t.tit_corr=" & corr, "") & _
                            If(entid <> 0, " and t.tit_ccor=" & entid, "") & _
                            If(dep <> 0, " and t.tit_depo=" & dep, "") & _
                            If(nc <> 0, " and t.tit_corn=" & nc, "")

        ' A result of zero or less from TBExecutaSql is treated as no rows found.
        If bd.TBExecutaSql(cmd, rs, "", False) <= 0 Then

            NORRARA.Geral.MsgBox("Não Foi encontrado nenhum Título em aberto, por entidade/depósito, no Período Selecionado!", MsgBoxStyle.Exclamation)

            rs = Nothing

            Return -1

        End If

        AppSession.ProgressPopup.Hide2()
        ' The bar is sized to RecordCount and advanced once per row by Update(-1) inside the loop.
        AppSession.ProgressPopup.Show(rs.RecordCount, "", "Gerando arquivo...", True, True)
        ' The search form is initialized and kept hidden because the loop fills it and reads it
        ' once for each title.
        AppHost.AppSession.GetSearchForm4().Initialize(False)
        AppHost.AppSession.GetSearchForm4().Visible = False

        Dim Arq As Short = FreeFile()

        FileOpen(Arq, arquivoSaida, OpenMode.Output)

        PrintLine(Arq, "Entidade/NovaCorrente/Atual")

        ' The vbNewLine inside each PrintLine adds a blank line after each filter header.
        If dep <> 0 Then PrintLine(Arq, "Vencimento Período: " & dep & vbNewLine)
        If nc <> 0 Then PrintLine(Arq, "Nova Corrente: " & nc & vbNewLine)
        If entid <> 0 Then PrintLine(Arq, "Entidade: " & entid & vbNewLine)
        If corr <> 0 Then PrintLine(Arq, "Corrente Atual: " & corr & vbNewLine)

        PrintLine(Arq, "Período De: " & AppSession.GetDatabase().CDataDB(dte, True) & "  á  " & AppSession.GetDatabase().CDataDB(dti, True) & vbNewLine)
        PrintLine(Arq, "Data Hora: " & Now & " Usuário: " & AppSession.Session.Logger.UserName())

        PrintLine(Arq, OptionCombo.Text)

        PrintLine(Arq, New String("-", 150))

        While Not rs.EOF
            ' The key and value must be set before LoadRecord, because the report line and the
            ' total are read back from the controls it fills.
            AppHost.AppSession.GetSearchForm4().SearchKeyTextBox.Text = rs.Value("tit_sequ")
            AppHost.AppSession.GetSearchForm4().ValueTextBox.Text = Val(rs.Value("tit_nota"))
            AppHost.AppSession.GetSearchForm4().LoadRecord()

            ' Lets the progress popup repaint and pending events run during a long loop.
            Application.DoEvents()

            PrintLine(Arq, "Nota Fiscal: " & Val(rs.Value("tit_nota")) & " - Sequência: " & rs.Value("tit_sequ") & " - Qtd Parc Pagas: " & Val(AppHost.AppSession.GetSearchForm4().NotesTextBox.Text) & " - " & AppHost.AppSession.GetSearchForm4().Label2.Text)

            ' The running sum is printed in the footer as "Qtd Parc Pagas", formatted to two
            ' decimals.
            murmurar += NORRARA.Numeros.ValEx(AppHost.AppSession.GetSearchForm4().VisualTextBox20.Text)

            AppHost.AppSession.GetSearchForm4().IsReadOnly = True

            ' After IsReadOnly is set, the save handler is also invoked for every row in the loop.
            AppHost.AppSession.GetSearchForm4().SaveButtonClick(Nothing, Nothing)

            AppSession.ProgressPopup.Update(-1, "", False)

            rs.MoveNext()

        End While

        PrintLine(Arq, New String("-", 150))
        PrintLine(Arq, "Quantidade de Registro(s): " & rs.RecordCount & " - Qtd Parc Pagas: " & ReportHelper.FormatTwoDecimals(murmurar, "") & " - Foi exportado para o arquivo!")
        PrintLine(Arq, New String("-", 150))

        FileClose(Arq)

        ' Assigning the function name does not exit, so the release and popup hide below still run
        ' before returning.
        Exportar = rs.RecordCount

        AppHost.AppSession.ReleaseSearchScreen(Nothing)

        AppSession.ProgressPopup.Hide(True)

        rs = Nothing

    End Function

End Class
