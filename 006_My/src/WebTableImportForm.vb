' Copies a fixed set of tables from the remote web database into the local application database,
' and can also flag the server's definitions table for update. On the import path,
' ImportButton_Click asks for confirmation and calls ImportTables. ImportTables opens the server
' through OpenWebDatabase and checks the server's TabDefinicoesWeb row. It then walks the list
' from TabelasRepVendasWeb: each table is queried, adjusted by FormataWeb, exported to text lines
' and imported locally, while Me_Progresso drives the secondary progress bar. The first failing
' table stops the run, and every exit tears down the connection, both progress bars and the wait
' cursor.
#Region " Imports "

Imports System.Text

#End Region

Public NotInheritable Class WebTableImportForm

#Region " Métodos Criação/Destruição "

    ''' <summary>
    ''' Combines the configured access token with the license looked up for the configured CNPJ/CPF
    ''' and hands both to AbrirWebDB. Callers treat a Nothing result as failure and read the message
    ''' written into erro.
    ''' </summary>
    Friend Shared Function OpenWebDatabase(ByRef erro As String) As NORRARA.Dados.BaseWebDB

        Dim retorno As NORRARA.Dados.BaseWebDB = Nothing

        Dim e As String = String.Empty

        Dim srtToken As String = AppRuntime.Config.Sistema.ObterAcesso().TokenAcesso
        Dim oLicWebDB As NORRARA.Licencas.Lorrania.LicencasWebDB = QUAVOTRA.Core.TabelasRepVendas.LicencaWebDB(AppRuntime.Config.Sistema.ObterCnpjCpf())

        retorno = QUAVOTRA.Core.TabelasRepVendas.AbrirWebDB(srtToken, oLicWebDB, erro, e)

        Return retorno

    End Function

#End Region

    ''' <summary>
    ''' TotalMinirec is added to and never reset, so the caller must pass 0 to get this run's total.
    ''' Returns False with the connection error in errosTabelas when the connection cannot be opened.
    ''' </summary>
    Public Function ImportTables(ByRef resultados As System.Text.StringBuilder, ByRef errosTabelas As String, ByRef TotalMinirec As Integer) As Boolean

        ' Cleared first so that a blank value means success. The failure branches later test for
        ' blank to decide whether to add a generic header before naming the table.
        errosTabelas = String.Empty

        'Estabelece conexão com servidor 
        Dim HostDB As NORRARA.Dados.BaseWebDB
        Dim hDBTemp As NORRARA.Dados.Recordset
        Dim tabelas As List(Of QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb)
        Dim tabela As QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb

        Dim totalRegistros As Integer

        'WebService

        HostDB = OpenWebDatabase(errosTabelas)
        ' Nothing was opened, so there is nothing to close; errosTabelas already holds the message
        ' from OpenWebDatabase.
        If HostDB Is Nothing Then
            Return False
        End If

        'Verificar se existe o registro inicial
        hDBTemp = Nothing
        ' The checks below run only when the query reports at least one row. With zero rows or an
        ' error count, validation is skipped and the import still proceeds.
        If HostDB.TBExecutaSql("SELECT * FROM TabDefinicoesWeb", hDBTemp, String.Empty, String.Empty, Nothing, False) > 0 Then
            ' A TabID other than 1 rejects the server response. The connection is closed before
            ' returning False, because the caller never receives HostDB.
            If hDBTemp.ValueInteger("TabID") <> 1 Then
                errosTabelas = "Erro interno no formato da resposta do servidor!"
                hDBTemp = Nothing
                HostDB.DBFechar()
                HostDB = Nothing

                Return False
            Else
                If hDBTemp.ValueStr("LicencaFuncionarios") <> String.Empty Then

                    ' A blank field skips this check (see the test above). Otherwise the text is
                    ' converted with ValEx, and a larger value aborts with the value quoted in the
                    ' message.
                    If NORRARA.Numeros.ValEx(hDBTemp.ValueStr("LicencaFuncionarios")) > 201811182326 Then
                        errosTabelas = "Servidor com configuração (Número de Funcionarios) superior as licenças do software: " & hDBTemp.ValueStr("LicencaFuncionarios") & ", por favor contatar suporte técnico!"
                        hDBTemp = Nothing
                        HostDB.DBFechar()
                        HostDB = Nothing

                        Return False
                    End If

                End If
            End If
        End If

        hDBTemp = Nothing

        ' The list order is the import order; each table is fully fetched and written locally
        ' before the next one starts.
        tabelas = TabelasRepVendasWeb()

        ' Iniciar barra de progresso
        AppRuntime.ProgressScreen.BarraProgressoInicializa(tabelas.Count, "Conversão de " & CStr(tabelas.Count) & " tabelas", String.Empty, True, True)

        ' Wait cursor plus DoEvents lets the UI repaint before the long loop. Every exit below
        ' restores the cursor with AtualizaCursor(Nothing).
        NORRARA.Visual.WinForms.Base.AtualizaCursor(Cursors.WaitCursor)
        System.Windows.Forms.Application.DoEvents()

        For Each tabela In tabelas
            hDBTemp = Nothing
            ' Reset per table because ImportaArquivosRecordset fills totalRegistros by reference.
            ' The condition below accepts a zero count, so an empty remote table is still
            ' formatted and imported, and AndAlso skips FormataWeb when the query count is
            ' negative.
            totalRegistros = 0

            'Formata conforme estrutura da tabela
            If HostDB.TBExecutaSql(tabela.Sql, hDBTemp, errosTabelas, String.Empty, Nothing, True) >= 0 AndAlso FormataWeb(tabela.Nome, hDBTemp, errosTabelas) = True Then

                ' The recordset is serialized with ExportToIni, split on CRLF into lines and
                ' imported into the local connection under the same table name. Me_Progresso
                ' receives the per-record progress callbacks.
                If NORRARA.Dados.ExportaBaseDados.ImportaArquivosRecordset(AppRuntime.GetDatabase().Conexao, tabela.Nome, Split(hDBTemp.ExportToIni(String.Empty, Nothing, False), vbCrLf), errosTabelas, totalRegistros, True, True, True, AddressOf Me_Progresso) Then

                    ' Example: with tables of 3, 0 and 12 rows and 0 passed in, TotalMinirec ends
                    ' at 15.
                    TotalMinirec = TotalMinirec + totalRegistros
                    resultados.AppendLine("Tabela " & tabela.Descricao & ": OK")
                    hDBTemp = Nothing
                Else
                    'Terminar Barra de progresso
                    AppRuntime.ProgressScreen.BarraProgresso2Finaliza()

                    ' The failing table is the last line in resultados, after the OK lines of
                    ' earlier tables, so the caller's message shows how far the run got.
                    resultados.AppendLine("Tabela " & tabela.Descricao & ": ERRO")

                    ' Keeps any message already written by the query or the import and only
                    ' supplies a generic header when none exists; the table description is then
                    ' appended.
                    If String.IsNullOrWhiteSpace(errosTabelas) Then errosTabelas = "Erro ao gerar estrutura inicial para exportação: "
                    errosTabelas = errosTabelas & vbCrLf & "- Tabela: " & tabela.Descricao & " Causa: "

                    hDBTemp = Nothing
                    tabelas = Nothing

                    ' Same teardown as the normal end: close the server, finish both bars and
                    ' restore the cursor. Otherwise the progress screen and wait cursor would stay
                    ' up after returning False.
                    HostDB.DBFechar()
                    HostDB = Nothing

                    ' Terminar barra de progresso
                    AppRuntime.ProgressScreen.BarraProgresso2Finaliza()
                    AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)

                    NORRARA.Visual.WinForms.Base.AtualizaCursor(Nothing)
                    System.Windows.Forms.Application.DoEvents()

                    Return False
                End If
            Else
                'Terminar Barra de progresso
                AppRuntime.ProgressScreen.BarraProgresso2Finaliza()

                ' Reached only when TBExecutaSql returns a negative count, since FormataWeb as
                ' written returns True in every case.
                resultados.AppendLine("Tabela " & tabela.Descricao & ": ERRO")

                If String.IsNullOrWhiteSpace(errosTabelas) Then errosTabelas = "Erro ao gerar estrutura inicial para exportação: "
                errosTabelas = errosTabelas & vbCrLf & "- Tabela: " & tabela.Descricao & " Causa: "

                hDBTemp = Nothing
                tabelas = Nothing

                HostDB.DBFechar()
                HostDB = Nothing

                ' Terminar barra de progresso
                AppRuntime.ProgressScreen.BarraProgresso2Finaliza()
                AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)

                NORRARA.Visual.WinForms.Base.AtualizaCursor(Nothing)
                System.Windows.Forms.Application.DoEvents()

                Return False
            End If

            ' The main bar advances only after a table succeeded, because every failure path has
            ' already returned.
            AppRuntime.ProgressScreen.BarraProgressoAtualiza(-1, "Gerando tabela: " & tabela.Descricao & " ... ", False)
        Next

        ' Sent to the server only after all tables imported; failure paths close the connection
        ' without it.
        HostDB.TBExecutaSql("COMMIT", String.Empty, String.Empty, Nothing, True)

        tabelas = Nothing
        HostDB.DBFechar()
        HostDB = Nothing

        ' Terminar barra de progresso
        AppRuntime.ProgressScreen.BarraProgresso2Finaliza()
        AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)

        NORRARA.Visual.WinForms.Base.AtualizaCursor(Nothing)
        System.Windows.Forms.Application.DoEvents()

        Return True

    End Function

    ''' <summary>
    ''' Maps import progress events onto the secondary bar: Iniciando sets its total, Atualizando
    ''' moves it to e.Item, and Finalizando closes it. A null event is ignored.
    ''' </summary>
    Private Sub Me_Progresso(ByVal Sender As Object, ByVal e As NORRARA.Visual.ProgressoEventArgs)

        If e Is Nothing Then Exit Sub

        Select Case e.Status
            Case NORRARA.Visual.ProgressoEventArgs.StatusProgresso.Iniciando
                AppRuntime.ProgressScreen.BarraProgresso2Inicializa(e.Total, String.Empty)

            Case NORRARA.Visual.ProgressoEventArgs.StatusProgresso.Finalizando
                AppRuntime.ProgressScreen.BarraProgresso2Finaliza()

            Case NORRARA.Visual.ProgressoEventArgs.StatusProgresso.Atualizando
                AppRuntime.ProgressScreen.BarraProgresso2Atualiza(e.Item, False, String.Empty)

        End Select

    End Sub

    ' Formata de acordo com o que esta no WEB
    Private Function FormataWeb(ByVal NomeTabela As String, ByRef minirec As NORRARA.Dados.Recordset, ByRef errorText As String) As Boolean

        ' Lowercasing lets "tabdefinicoesweb" from the table list match whatever case is used.
        ' Tables other than the definitions table pass through unchanged.
        Select Case NomeTabela.ToLower
            Case "tabdefinicoesweb"

                ' On the first row, TabID is forced to "1" and the last-check date and time are
                ' set to now before export, so the local copy carries the import moment. An empty
                ' recordset is left untouched.
                If minirec.RecordCount > 0 Then
                    minirec.MoveFirst()
                    minirec.SetValue("TabID", "1")
                    minirec.SetValue("DataUltVerificacao", NORRARA.Formatacao.CDataBrasil(Today, False))

                    minirec.SetValue("HoraUltVerificacao", NORRARA.DataHora.ConvHoraDecimal(Now.TimeOfDay.ToString, False, True, String.Empty))
                End If

        End Select

        Return True

    End Function

    Private Sub ImportButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportButton.Click

        ' The form stays disabled for the whole run so the buttons cannot start a second import;
        ' the timer starts here so elapsed time covers the full import.
        If NORRARA.Geral.MsgBox_Pergunta("Confirma a importação das tabelas do servidor?", MsgBoxStyle.OkOnly, String.Empty) Then
            Me.Enabled = False

            Dim cronometro As New NORRARA.Timer
            Dim resultados As New System.Text.StringBuilder
            Dim erros As String = String.Empty
            Dim total As Integer = 0

            ' total starts at 0 because ImportTables only adds to it. resultados is shown on both
            ' outcomes, and erros is added only on failure.
            If ImportTables(resultados, erros, total) Then
                NORRARA.Geral.MsgBox("Importação concluída em " & cronometro.ElapsedTimeText(True) & " - Resultados: " & resultados.ToString(), MsgBoxStyle.Information, String.Empty)
            Else
                NORRARA.Geral.MsgBox("Importação interrompida após " & cronometro.ElapsedTimeText(True) & " - Resultados: " & resultados.ToString() & vbCrLf & erros & " Verifique e tente novamente.", MsgBoxStyle.Exclamation, String.Empty)
            End If

            cronometro = Nothing
            Me.Enabled = True
            System.Windows.Forms.Application.DoEvents()
            ' Re-enabled and refocused on both outcomes.
            NORRARA.Visual.WinForms.Base.SelecionaObjeto(Me, True, True)
            Me.Focus()
        End If

    End Sub

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = QUAVOTRA.ResLib.AppResLib.RecIcone("Pedidos")
        ' Registers the window in the history with the same arguments used again on close.
        AppHost.Instancia().Historico().RegistraJanela(Me.Text, Me.Name, False)
        Me.Initialize(False)

    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        AppHost.Instancia().Historico().RegistraJanela(Me.Text, Me.Name, False)
        MyBase.Dispose()

    End Sub

    Public Sub Initialize(Optional ByVal forcar As Boolean = False)

        Static inicializado As Boolean

        If forcar OrElse Not inicializado Then
            inicializado = True
        End If

    End Sub

    ''' <summary>
    ''' Sets Atualizar = 1 on every row of the server's TabDefinicoesWeb, since the statement has no
    ''' WHERE clause. A blank errosExecucao is taken as success, and the connection is closed only
    ''' when it was opened.
    ''' </summary>
    Private Sub UpdateButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpdateButton.Click

        Me.Enabled = False
        NORRARA.Visual.WinForms.Base.AtualizaCursor(Cursors.WaitCursor)
        System.Windows.Forms.Application.DoEvents()

        Dim HostDB As NORRARA.Dados.BaseWebDB
        Dim erro As String = String.Empty
        HostDB = OpenWebDatabase(erro)

        If HostDB IsNot Nothing Then
            Dim errosExecucao As String = String.Empty
            HostDB.TBExecutaSql("UPDATE TabDefinicoesWeb SET Atualizar = 1", errosExecucao, String.Empty, Nothing, True)

            If String.IsNullOrWhiteSpace(errosExecucao) Then
                NORRARA.Geral.MsgBox("Operação concluída.", MsgBoxStyle.Information, String.Empty)
            Else
                NORRARA.Geral.ExibeErros(errosExecucao)
            End If
            HostDB.DBFechar()
        Else
            NORRARA.Geral.ExibeErros(erro)
        End If

        HostDB = Nothing
        Me.Enabled = True
        NORRARA.Visual.WinForms.Base.AtualizaCursor(Nothing)

    End Sub

    Private Function TabelasRepVendasWeb() As List(Of QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb)

        ' The configured seller code filters the seller-specific tables, while shared tables are
        ' fetched whole. For example, code 42 gives "SELECT * FROM TabClientes WHERE CodVendedor =
        ' 42". The first entry's name matches the FormataWeb case.
        Dim codigo As Integer = AppRuntime.Config.Sistema.ObterCodigoVendedor()

        Return New List(Of QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb) From {
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("tabdefinicoesweb", "Definições Web", "SELECT * FROM TabDefinicoesWeb"),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabEmpresas", "Empresas", "SELECT * FROM TabEmpresas"),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabClientes", "Clientes", "SELECT * FROM TabClientes WHERE CodVendedor = " & CStr(codigo)),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabProdutos", "Produtos", "SELECT * FROM TabProdutos WHERE CodVendedor = " & CStr(codigo)),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabGrupos", "Grupos de Produtos", "SELECT * FROM TabGrupos"),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabUnidades", "Unidades", "SELECT * FROM TabUnidades"),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabPrecos", "Tabelas de Preço", "SELECT * FROM TabPrecos WHERE CodVendedor = " & CStr(codigo) & " ORDER BY CodTabela"),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabCondPagto", "Condições de Pagamento", "SELECT * FROM TabCondPagto"),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabFormasPagto", "Formas de Pagamento", "SELECT * FROM TabFormasPagto"),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabTransportadoras", "Transportadoras", "SELECT * FROM TabTransportadoras"),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabCidades", "Cidades", "SELECT * FROM TabCidades"),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabRamos", "Ramos de Atividade", "SELECT * FROM TabRamos"),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabTitulos", "Títulos", "SELECT * FROM TabTitulos WHERE CodVendedor = " & CStr(codigo)),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabPedidos", "Pedidos", "SELECT * FROM TabPedidos WHERE CodVendedor = " & CStr(codigo)),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabItensPedido", "Itens de Pedido", "SELECT * FROM TabItensPedido WHERE CodVendedor = " & CStr(codigo)),
            QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb.Criar("TabMetas", "Metas", "SELECT * FROM TabMetas WHERE CodVendedor = " & CStr(codigo))
        }

    End Function

End Class
