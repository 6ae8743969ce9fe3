' Windows form for database maintenance: it compacts and repairs the database, brings the tables
' and views up to date, exports the data to a file and restores it from one. Clicking update runs
' CriarTabelas and then AnalisarBaseDados, and the analysis is skipped only when CriarTabelas sets
' bolAtualizacaoNegada. Export and restore each build an ExportaBaseDados and route its two groups
' of progress events to the primary and secondary bars of AppRuntime.ProgressScreen. Restore also
' routes SelecionarTabelas to a dialog where the user picks the files. While a long operation
' runs, buttons are switched off through HabilitarBotoes, or the whole form is disabled, which
' FormClosing uses to refuse closing.
Option Strict Off
Option Explicit On

Imports QUAVOTRA.Core
Imports QUAVOTRA.ResLib
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Licencas
Imports NORRARA.Visual.WinForms
Imports NORRARA.Visual.Telas

Public NotInheritable Class DatabaseToolsForm

    ''' <summary>
    ''' Set at the end of Initialize, so later calls without RecarregarControles leave the path,
    ''' images and button visibility as they are.
    ''' </summary>
    Private bolInicializado As Boolean

    ''' <summary>
    ''' Set when the database does not allow its tables to be updated, so the analysis pass is skipped.
    ''' </summary>
    Private bolAtualizacaoNegada As Boolean

    ''' <summary>
    ''' The chosen option is trimmed and lowercased before matching, so menu captions are compared
    ''' without regard to case or padding.
    ''' </summary>
    Private Sub MenuButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuButton.Click

        Dim objMenu As New PopUpMenu
        objMenu.Title = ResourceStrings.Lookup(735064779)

        Dim strOpcao As String

        strOpcao = LCase(Trim(objMenu.ShowPopupMenu(MenuButton)))

        Select Case strOpcao
            Case String.Empty
        End Select

    End Sub

    ''' <summary>
    ''' The update and repair handlers disable this button while they run, so it cannot dispose the
    ''' form in the middle of those operations.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CloseButton.Click

        Me.Dispose()

    End Sub

    ''' <summary>
    ''' The wait cursor and the disabled buttons are restored before any message box appears. An
    ''' empty or whitespace message shows nothing, whatever the result. A message with a True result
    ''' shows as information, and with False it goes to ExibeErros.
    ''' </summary>
    Private Sub CompactarReparar(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RepairButton.Click

        AtualizaCursor(Cursors.WaitCursor)

        Dim strMessage As String
        Dim bolResult As Boolean

        HabilitarBotoes(False)

        ' Cleared before the call, so only text the call itself supplies can be shown.
        strMessage = String.Empty
        bolResult = AppRuntime.GetDatabase().Conexao.DBCompactarRepararBancoDados(strMessage)

        HabilitarBotoes(True)

        AtualizaCursor(Nothing)

        If Not String.IsNullOrWhiteSpace(strMessage) Then
            If bolResult Then
                MsgBox(strMessage, MsgBoxStyle.Information, String.Empty)
                Exit Sub
            End If
            ExibeErros(strMessage)
        End If

    End Sub

    ''' <summary>
    ''' Second stage of the update. On any database type other than SqlServer, it calls
    ''' DBConverteNulos on each table, in the order given by Tabela, with one progress step per
    ''' table. On SqlServer it skips straight to the success message. The message only appears while
    ''' the form is visible.
    ''' </summary>
    Private Sub AnalisarBaseDados()

        HabilitarBotoes(False)

        ' Lets the form repaint the disabled buttons before the long loop holds the UI thread.
        Application.DoEvents()
        DoEvents()

        If AppRuntime.GetDatabase().Info.Tipo <> Dados.TiposBaseDados.SqlServer Then
            ' The progress caption is filled only when the form named by that resource key is
            ' open; otherwise it is empty.
            AppRuntime.ProgressScreen.BarraProgressoInicializa(AppRuntime.Tables.TotalTabelas, String.Empty, If(FormHelpers.IsFormOpen(ResourceStrings.Lookup(735064749)), ResourceStrings.Lookup(735064732), String.Empty), True, True)

            Dim c As Integer

            For c = 0 To AppRuntime.Tables.TotalTabelas - 1
                With AppRuntime.Tables.Tabela(c)
                    AppRuntime.ProgressScreen.BarraProgressoAtualiza(-1, ResourceStrings.Lookup(735064688) & .Descricao & "...", False)
                    AppRuntime.GetDatabase().Conexao.DBConverteNulos(.Nome, String.Empty)
                End With
            Next c

            AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)
        End If

        If Me.Visible Then MsgBox("Operação realizada com sucesso!" & Chr(13) & Chr(13) & "Sua Base de Dados foi compactada e analisada, o espaço ocupado em disco foi recuperado.", MsgBoxStyle.Information, String.Empty)

        HabilitarBotoes(True)

    End Sub

    ''' <summary>
    ''' The form's Load event calls this with False. A caller passes True to reload the path and
    ''' buttons after the first load. Export and restore are shown only to the four administrator
    ''' types listed. For example, Administrador_da_Central makes both visible, while any other
    ''' TipoAdmin hides them.
    ''' </summary>
    Public Sub Initialize(Optional ByVal RecarregarControles As Boolean = False)

        If RecarregarControles OrElse Not bolInicializado Then

            PathTextBox.Text = AppRuntime.GetDatabase().Info.BaseDados
            UpdateButton.Image = AppResLib.RecImagem(ResourceStrings.Lookup(735065062))
            RepairButton.Image = AppResLib.RecImagem(ResourceStrings.Lookup(735065039))

            Dim bolUsuarioProprietario As Boolean

            Select Case AppRuntime.Paths.Usuario.TipoAdmin
                Case Lorrania.TiposUsuarios.Administrador_Mestre, _
                        Lorrania.TiposUsuarios.Administrador_de_Contrato, _
                        Lorrania.TiposUsuarios.Administrador_da_Filial
                    bolUsuarioProprietario = True

                Case Lorrania.TiposUsuarios.Administrador_da_Central
                    bolUsuarioProprietario = True

                Case Else
                    bolUsuarioProprietario = False
            End Select

            ExportButton.Visible = bolUsuarioProprietario
            ExportButton.Image = AppResLib.RecImagem(ResourceStrings.Lookup(735065016))

            RestoreButton.Visible = bolUsuarioProprietario
            RestoreButton.Image = AppResLib.RecImagem(ResourceStrings.Lookup(735064988))

            bolInicializado = True

        End If

    End Sub

    ''' <summary>
    ''' The flag is reset on each click, so a denial from an earlier click does not block this one.
    ''' If CriarTabelas does nothing because the form is disabled, the flag stays False and the
    ''' analysis still runs.
    ''' </summary>
    Public Sub OnUpdateClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UpdateButton.Click

        bolAtualizacaoNegada = False
        CriarTabelas()
        If Not bolAtualizacaoNegada Then AnalisarBaseDados()

    End Sub

    ''' <summary>
    ''' Handler for the restore's SelecionarTabelas event. It lists each file, using the table
    ''' description when DescreveTabela returns one and the raw entry otherwise. It then replaces
    ''' pArquivos with the checked entries only. pOpera is True only when the dialog returns Ok and
    ''' at least one row is checked. Example: with three files and one unchecked, pArquivos ends
    ''' with two entries.
    ''' </summary>
    Private Sub Importar_SelecionarTabelas(ByRef pArquivos() As String, ByRef pOpera As Boolean, ByVal pMensagem As String)

        pOpera = False

        If pMensagem IsNot Nothing AndAlso pMensagem.Length > 0 Then
            MsgBox(pMensagem, MsgBoxStyle.Information, String.Empty)
        End If

        Dim frmEscolha As frmSelecionar

        frmEscolha = New frmSelecionar

        frmEscolha.Initialize()
        frmEscolha.ConfiguraForm("Arquivos de Dados", "Selecione os arquivos de dados que deverão ser restaurados.", False, True)

        frmEscolha.GridSelecao.Columns.Clear()
        frmEscolha.GridSelecao.Rows = 0
        frmEscolha.GridSelecao.AddColumnCheck("Marcado", False, String.Empty, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.MiddleCenter, False)
        frmEscolha.GridSelecao.AddColumnText("Descricao", TiposDadosForms.Texto, 0, True, String.Empty, 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)

        Dim c As Integer
        Dim strDescricao As String

        ' Each pass adds exactly one row to a grid emptied above, so c is also the new row's
        ' index.
        For c = 0 To pArquivos.Count - 1
            strDescricao = Trim(AppRuntime.Tables.DescreveTabela(RetornaNomeArquivo(pArquivos(c), False)))

            If strDescricao.Length = 0 Then
                strDescricao = pArquivos(c)
            End If

            frmEscolha.GridSelecao.AddRow()
            frmEscolha.GridSelecao.TextMatrix(c, 1) = strDescricao
            ' The original entry is kept in the cell tag because the displayed text may be a
            ' description, and the sort below reorders the rows.
            frmEscolha.GridSelecao.CellTag(c, 1) = pArquivos(c)
        Next c

        frmEscolha.GridSelecao.Sort(frmEscolha.GridSelecao.Columns(1), System.ComponentModel.ListSortDirection.Ascending)

        ' Every row starts out checked, so accepting the dialog without changes restores all
        ' files.
        frmEscolha.cmdMarcarTodos_Click(Nothing, Nothing)

        AtualizaCursor(Nothing)

        frmEscolha.ObrigarSelecionarUmItem = True
        frmEscolha.ShowDialog()

        pOpera = frmEscolha.Ok AndAlso frmEscolha.TotalLinhasMarcadas > 0

        If pOpera Then

            ' ReDim without Preserve drops the old list. The entries are refilled from the grid
            ' tags in sorted grid order, not in the order they arrived.
            ReDim pArquivos(frmEscolha.TotalLinhasMarcadas - 1)

            Dim d As Integer = 0
            Dim b As Integer

            For b = 0 To frmEscolha.TotalLinhas - 1
                If frmEscolha.LinhaMarcada(b) Then
                    pArquivos(d) = frmEscolha.GridSelecao.CellTag(b, 1)
                    d += 1
                End If
            Next b

        End If


    End Sub

    ''' <summary>
    ''' Runs only while the form is enabled. After a permission check, it creates each table and
    ''' then each view, with a progress bar sized to the combined count. A failing table or view
    ''' reports its own error, using a fallback text with its name when none is returned, and the
    ''' loops continue. InformaVersaoTabela runs after both loops, even when some creations failed.
    ''' </summary>
    Private Sub CriarTabelas()

        If Me.Enabled Then

            Dim c As Integer
            Dim d As Integer
            Dim strMSGErro As String
            Dim strMSGErroView As String

            HabilitarBotoes(False)

            ' On denial, bolAtualizacaoNegada tells OnUpdateClick to skip AnalisarBaseDados, and
            ' nothing is created.
            If Not TabelasRepVendas.PermiteAtualizarTabela(AppRuntime.GetDatabase().Conexao) Then
                bolAtualizacaoNegada = True
                ExibeErros(ResourceStrings.Lookup(735064958))
            Else
                AppRuntime.ProgressScreen.BarraProgressoInicializa(AppRuntime.Tables.TotalTabelas + AppRuntime.Tables.TotalViews, String.Empty, ResourceStrings.Lookup(735055072), True, True)

                For c = 0 To AppRuntime.Tables.TotalTabelas - 1
                    With AppRuntime.Tables.Tabela(c)
                        AppRuntime.ProgressScreen.BarraProgressoAtualiza(-1, ResourceStrings.Lookup(735055027) & .Descricao, False)

                        strMSGErro = String.Empty

                        If Not AppRuntime.GetDatabase().Conexao.DBCriaTabela(AppRuntime.Tables.Tabela(c), strMSGErro) Then
                            If String.IsNullOrWhiteSpace(strMSGErro) Then
                                strMSGErro = ResourceStrings.Lookup(735055001) & AppRuntime.Tables.Tabela(c).Nome
                            End If
                            ExibeErros(strMSGErro)
                        End If
                    End With
                Next c

                ' Views are created after all tables, so their SQL can refer to the tables built
                ' above.
                For d = 0 To AppRuntime.Tables.TotalViews - 1
                    With AppRuntime.Tables.View(d)
                        AppRuntime.ProgressScreen.BarraProgressoAtualiza(-1, ResourceStrings.Lookup(735054966) & .Descricao, False)

                        strMSGErroView = String.Empty

                        If Not AppRuntime.GetDatabase().Conexao.DBCriaView(.Nome, .Sql, strMSGErroView) Then
                            If String.IsNullOrWhiteSpace(strMSGErroView) Then
                                strMSGErroView = ResourceStrings.Lookup(735055001) & .Nome
                            End If
                            ExibeErros(strMSGErroView)
                        End If
                    End With
                Next d

                TabelasRepVendas.InformaVersaoTabela(AppRuntime.GetDatabase().Conexao)

                AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)

                If Me.Visible Then MsgBox(ResourceStrings.Lookup(735054942), MsgBoxStyle.Information, String.Empty)
            End If

            HabilitarBotoes(True)

        End If

    End Sub

    ''' <summary>
    ''' Affects only the update, repair and close buttons. Export and restore guard themselves by
    ''' disabling the whole form instead.
    ''' </summary>
    Private Sub HabilitarBotoes(ByRef pHabilitar As Boolean)

        UpdateButton.Enabled = pHabilitar
        RepairButton.Enabled = pHabilitar
        CloseButton.Enabled = pHabilitar

    End Sub

    ''' <summary>
    ''' Disabling the form makes FormClosing cancel any close attempt until the export ends. The
    ''' destination folder is built from three INI values and the user's database name, joined by
    ''' resource separators. The file name comes from the database path with one substring replaced
    ''' and a suffix added.
    ''' </summary>
    Private Sub ExportButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExportButton.Click

        Me.Enabled = False

        If MsgBox_Pergunta(ResourceStrings.Lookup(735055281), MsgBoxStyle.OkOnly, String.Empty) Then

            Dim objDadosBackup As New ExportaBaseDados(AppRuntime.GetDatabase().Conexao, Lorrania.SistemasLorrania.RepVendas)
            Dim strDiretorioDestino As String

            AddHandler objDadosBackup.IniciaProcesso, AddressOf Importar_IniciaProcesso
            AddHandler objDadosBackup.Processando, AddressOf Importar_Processando
            AddHandler objDadosBackup.FinalizaProcesso, AddressOf Importar_FinalizaProcesso

            AddHandler objDadosBackup.IniciaProcesso2, AddressOf Importar_IniciaProcesso2
            AddHandler objDadosBackup.Processando2, AddressOf Importar_Processando2
            AddHandler objDadosBackup.FinalizaProcesso2, AddressOf Importar_FinalizaProcesso2

            strDiretorioDestino = AppRuntime.Paths.IniFile.LerValor(ResourceStrings.Lookup(735083672), True) & ResourceStrings.Lookup(735055505) & AppRuntime.Paths.Usuario.UsuarioBD & ResourceStrings.Lookup(735079340) & AppRuntime.Paths.IniFile.LerValor(ResourceStrings.Lookup(735070331), True) & ResourceStrings.Lookup(735079340) & AppRuntime.Paths.IniFile.LerValor(ResourceStrings.Lookup(735070920), True)

            objDadosBackup.GerarArquivoDados(Replace(AppRuntime.GetDatabase().Info.BaseDados, ResourceStrings.Lookup(735079348), ResourceStrings.Lookup(735081062)) & ResourceStrings.Lookup(735055486), True, strDiretorioDestino, True, Nothing)

            objDadosBackup = Nothing

        End If

        ' Re-enabled whether or not the user confirmed.
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Same wiring as export, plus the file-selection handler. An error is shown only when the
    ''' restore returns False with a non-empty message. A False with no message passes silently.
    ''' </summary>
    Private Sub RestoreButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RestoreButton.Click

        Me.Enabled = False

        If MsgBox_Pergunta("Deseja mesmo executar manutenções em sua Base de Dados?" & Chr(13) & Chr(13) & _
                           "Esta operação irá reparar tanto as tabelas quanto a indexação das mesmas, podendo corrigir lentidões e travamentos presentes em seu sistema.", MsgBoxStyle.Critical, String.Empty) Then

            Dim dadosExportador As New ExportaBaseDados(AppRuntime.GetDatabase().Conexao, Lorrania.SistemasLorrania.RepVendas)
            Dim strMSGErro As String

            AddHandler dadosExportador.IniciaProcesso, AddressOf Importar_IniciaProcesso
            AddHandler dadosExportador.Processando, AddressOf Importar_Processando
            AddHandler dadosExportador.FinalizaProcesso, AddressOf Importar_FinalizaProcesso

            AddHandler dadosExportador.IniciaProcesso2, AddressOf Importar_IniciaProcesso2
            AddHandler dadosExportador.Processando2, AddressOf Importar_Processando2
            AddHandler dadosExportador.FinalizaProcesso2, AddressOf Importar_FinalizaProcesso2

            AddHandler dadosExportador.SelecionarTabelas, AddressOf Importar_SelecionarTabelas

            strMSGErro = String.Empty

            If Not dadosExportador.RestaurarArquivoDados(ResourceStrings.Lookup(735055679), True, True, strMSGErro, AppRuntime.Tables, True) AndAlso strMSGErro.Length > 0 Then
                ExibeErros(strMSGErro & Chr(13) & "A importação de dados está sendo cancelada, nenhuma informação foi importada.")
            End If

        End If

        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Loads the icon and logo, and registers the form with the MDI parent's window menu before the
    ''' first Initialize.
    ''' </summary>
    Private Sub DatabaseToolsForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.Icon = AppResLib.RecIcone(ResourceStrings.Lookup(735064604))

        LogoPicture.Image = AppResLib.RecImagem(ResourceStrings.Lookup(735065084))

        AppHost.Forms.frmPaiMDI.MDISetTelasMenu(Me.Text, Me.Name, False)

        Initialize(False)

    End Sub

    ''' <summary>
    ''' Makes the same MDI menu call as Load, then disposes the form.
    ''' </summary>
    Private Sub DatabaseToolsForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        AppHost.Forms.frmPaiMDI.MDISetTelasMenu(Me.Text, Me.Name, False)
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' A disabled form, meaning an export or restore is running, cannot be closed. Otherwise
    ''' closing proceeds.
    ''' </summary>
    Private Sub DatabaseToolsForm_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        If Me.Enabled = False Then
            eventArgs.Cancel = True
            Exit Sub
        End If

        eventArgs.Cancel = False

    End Sub

    ''' <summary>
    ''' These three handlers forward ExportaBaseDados's primary progress events to the main progress
    ''' bar: start with its size, step with a message, then finish.
    ''' </summary>
    Private Sub Importar_IniciaProcesso(ByVal pTamanho As Integer)
        AppRuntime.ProgressScreen.BarraProgressoInicializa(pTamanho, String.Empty, String.Empty, True, True)
    End Sub

    Private Sub Importar_Processando(ByVal pMensagem As String)
        AppRuntime.ProgressScreen.BarraProgressoAtualiza(-1, pMensagem, False)
    End Sub

    Private Sub Importar_FinalizaProcesso()
        AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)
    End Sub

    ''' <summary>
    ''' These three forward the secondary events to the second progress bar, which shows finer
    ''' detail within the main bar's steps.
    ''' </summary>
    Private Sub Importar_IniciaProcesso2(ByVal pTamanho As Integer)
        AppRuntime.ProgressScreen.BarraProgresso2Inicializa(pTamanho, String.Empty)
    End Sub

    Private Sub Importar_Processando2(ByVal pMensagem As String)
        AppRuntime.ProgressScreen.BarraProgresso2Atualiza(-1, False, pMensagem)
    End Sub

    Private Sub Importar_FinalizaProcesso2()
        AppRuntime.ProgressScreen.BarraProgresso2Finaliza()
    End Sub


End Class
