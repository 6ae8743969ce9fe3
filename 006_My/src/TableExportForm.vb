' Windows form that pushes locally logged sales data for a set of client ids to a remote web
' database and reports the outcome. The manual-run button calls EnvioDadosProServidor. That method
' reads the client ids from the local log, opens the web database and sends each table from
' TabelasASeremEnviadas, filtered by those ids. BD_AtualizandoOD is passed along as a callback
' that rewrites the rows of one table. The ByRef parameters carry the per-table report, the error
' text and a received-row count back to the button handler for its final message. A second button
' only tests the web connection.
Imports QUAVOTRA.Comum
Imports QUAVOTRA.Core
Imports System.Text

Public NotInheritable Class TableExportForm

    ''' <summary>
    ''' Set by Initialize on its first call, so later calls do nothing unless forced.
    ''' </summary>
    Private JaIniciada As Boolean

    ''' <summary>
    ''' Returns True in two cases: when the log is empty, with an explanatory text in
    ''' ErrosEnviaDadosServidor, and when every table was sent. Returns False if the web database
    ''' cannot be opened or any table fails, after cleaning up. ValorRecebido is added to, not
    ''' reset, so callers pass zero.
    ''' </summary>
    Private Function EnvioDadosProServidor(ByRef ResultadoAtualizaDadosServidor As StringBuilder, ByRef ErrosEnviaDadosServidor As String, ByRef ValorRecebido As Integer) As Boolean
        Dim Item As QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb
        Dim RetornoExecutaSql As Boolean
        Dim TipoRetornoExecutaSql As String
        Dim BaseWeb As NORRARA.Dados.BaseWebDB

        Dim Sql As String
        Dim Rst As NORRARA.Dados.Recordset = Nothing
        Dim BD As NORRARA.Dados.BaseDadosX = AppRuntime.GetDatabase()

        Dim ListagemLojas As String

        Sql = ResourceStrings.Lookup(735103413)

        ' A row count of zero or less means there is nothing to sync. ValorRecebido stays
        ' unchanged, so the caller shows its no-data message.
        If (BD.TBExecutaSql(Sql, Rst) <= 0) Then
            ErrosEnviaDadosServidor = "Não existem dados no log para sincronizar"

            Return True
        Else
            ListagemLojas = ""

            ' Builds a comma-separated list, wrapping each log value in the same looked-up text on
            ' both sides. With rows A and B this gives text-A-text,text-B-text, which is then
            ' wrapped as Log.ClienteId IN (...). This filter is appended to every table query and
            ' to the cleanup deletes.
            Do While Not Rst.EOF

                ListagemLojas &= (If(ListagemLojas.Length = 0, "", ",")) & ResourceStrings.Lookup(735076448) & Rst.ValueStr(ResourceStrings.Lookup(735103322)) & ResourceStrings.Lookup(735076448)
                Rst.MoveNext()
            Loop

            ListagemLojas = "Log.ClienteId IN (" & ListagemLojas & ")"
        End If

        ' Read after the loop has consumed the recordset, and used only in the progress caption.
        Dim ColTotalRegs As Integer = Rst.RecordCount

        Rst = Nothing

        ' A failure here returns False with the error text in ErrosEnviaDadosServidor.
        BaseWeb = WebTableImportForm.OpenWebDatabase(ErrosEnviaDadosServidor)

        If (BaseWeb Is Nothing) Then
            Return False
        End If

        ' The progress range is set to the number of tables returned here.
        Dim col As List(Of QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb) = TabelasASeremEnviadas()

        AppRuntime.ProgressScreen.BarraProgressoInicializa(col.Count, "Iniciando processo de sincronização. Existem " & ColTotalRegs & " registros para atualizar", "", True, True)

        NORRARA.Visual.WinForms.Base.AtualizaCursor(Cursors.WaitCursor)
        Application.DoEvents()

        ResultadoAtualizaDadosServidor = New StringBuilder

        For Each Item In col
            Dim ValRecebido As Integer = 0

            ' Each table query gets the client filter appended. ValRecebido is local to each
            ' table, so only the LojaVendaObjetivoDiario count is added to ValorRecebido.
            ' BD_AtualizandoOD is the callback handed to the send routine.
            RetornoExecutaSql = QUAVOTRA.Core.TabelasRepVendas.EnviarDadosTabelaSite(AppRuntime.GetDatabase().Conexao, BaseWeb, Item.Nome, Item.Sql & ListagemLojas, False, "", ErrosEnviaDadosServidor, ValRecebido, AddressOf BD_AtualizandoOD)

            ' The loop stops at the first failing table, so later tables are never sent. Remote
            ' rows for these clients are deleted from two tables, and any delete errors are
            ' appended to the error text. The web connection, progress bars and cursor are then
            ' released before returning False.
            If (Not RetornoExecutaSql) Then
                ResultadoAtualizaDadosServidor.AppendLine("  - " & Item.Descricao & ": Não atualizado")
                ' Ensures the caller always has some error text to show for a failed table.
                If (ErrosEnviaDadosServidor Is Nothing OrElse ErrosEnviaDadosServidor.Length = 0) Then
                    ErrosEnviaDadosServidor = "Falha durante o processo de sincronismo com o servidor web"
                End If
                TipoRetornoExecutaSql = ""
                BaseWeb.TBExecutaSql("delete from LojaEstatisticas where " & ListagemLojas, TipoRetornoExecutaSql, "", Nothing, True)
                If (Not String.IsNullOrWhiteSpace(TipoRetornoExecutaSql)) Then
                    ErrosEnviaDadosServidor &= vbCrLf & TipoRetornoExecutaSql
                End If

                TipoRetornoExecutaSql = ""
                BaseWeb.TBExecutaSql("delete from LojaVendaResumoMes where " & ListagemLojas, TipoRetornoExecutaSql, "", Nothing, True)
                If (Not String.IsNullOrWhiteSpace(TipoRetornoExecutaSql)) Then
                    ErrosEnviaDadosServidor &= vbCrLf & TipoRetornoExecutaSql
                End If

                TipoRetornoExecutaSql = ""

                BaseWeb.DBFechar()
                BaseWeb = Nothing

                AppRuntime.ProgressScreen.BarraProgresso2Finaliza()
                AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)
                NORRARA.Visual.WinForms.Base.AtualizaCursor(Nothing)
                Application.DoEvents()

                Return False
            Else
                If (Item.Nome.Equals("LojaVendaObjetivoDiario", StringComparison.InvariantCultureIgnoreCase)) Then
                    ValorRecebido += ValRecebido
                End If
                ResultadoAtualizaDadosServidor.AppendLine("  - " & Item.Descricao & ResourceStrings.Lookup(735103728))
                AppRuntime.ProgressScreen.BarraProgressoAtualiza(-1, "Enviando dados da tabela: " & Item.Descricao & ResourceStrings.Lookup(735113320), False)
            End If

        Next
        col = Nothing

        ' Each matching log row's logs column is passed to a ReceiptPrinter. Two further local
        ' statements then run with the same client filter, and their errors are collected in
        ' ErrosEnviaDadosServidor.
        If (ListagemLojas <> "") Then
            Dim RstLogs As NORRARA.Dados.Recordset = Nothing

            If (AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735103595) & ListagemLojas & ResourceStrings.Lookup(735103556), RstLogs, "", True, "", False) > 0) Then
                Dim CapturaLogs As New ReceiptPrinter
                Do While Not RstLogs.EOF
                    CapturaLogs.PrintReport(RstLogs.ValueStr("logs"), "")

                    RstLogs.MoveNext()
                Loop
                CapturaLogs = Nothing
            End If

            RstLogs = Nothing

            AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735103969) & ListagemLojas, False, 0, False, "", ErrosEnviaDadosServidor)

            AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735103940) & ListagemLojas, False, 0, False, "", ErrosEnviaDadosServidor)
        Else
            ErrosEnviaDadosServidor = "Falha INESPERADA ao tentar enviar dados para o sincronismo com o servidor web"
        End If

        ' Any error text, including errors from the local statements above, marks the report as
        ' failed, even though the method still returns True.
        If (ErrosEnviaDadosServidor IsNot Nothing AndAlso ErrosEnviaDadosServidor.Length > 0) Then
            ResultadoAtualizaDadosServidor.AppendLine("Falha na atualizacao")
        Else
            ResultadoAtualizaDadosServidor.AppendLine("Tabelas sincronizadas com sucesso")
        End If

        BaseWeb.DBFechar()
        BaseWeb = Nothing

        AppRuntime.ProgressScreen.BarraProgresso2Finaliza()
        AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)
        NORRARA.Visual.WinForms.Base.AtualizaCursor(Nothing)
        Application.DoEvents()

        Return True
    End Function

    ''' <summary>
    ''' Runs for any sender but acts only on a Recordset whose source is LojaVendaObjetivoDiario. It
    ''' stamps every row with the current user's ProLojaCadastrada and blanks Sincronizar. Rewinding
    ''' after the loop leaves the cursor on the first row, so the caller reads all rows.
    ''' </summary>
    Private Sub BD_AtualizandoOD(ByVal sender As Object, ByVal e As System.EventArgs)
        If (TypeOf (sender) Is NORRARA.Dados.Recordset) Then
            Dim Rst As NORRARA.Dados.Recordset = DirectCast(sender, NORRARA.Dados.Recordset)

            If (Rst.SourceName.Equals("LojaVendaObjetivoDiario", StringComparison.InvariantCultureIgnoreCase)) Then
                Rst.MoveFirst()

                Do While Not Rst.EOF
                    Rst.SetValue("ProLojaCadastrada", AppRuntime.Config.Usuario.ProLojaCadastrada)
                    Rst.SetValue("Sincronizar", "")
                    Rst.MoveNext()
                Loop

                Rst.MoveFirst()

                Rst = Nothing
            End If

        End If

    End Sub

    ''' <summary>
    ''' Disables the form for the whole run so the button cannot be pressed again mid-sync. The
    ''' timer starts before the send, so the elapsed time in the message covers the entire run.
    ''' </summary>
    Private Sub CmdExecutarManualmente_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdExecutarManualmente.Click
        Me.Enabled = False

        Dim Cronometro As New NORRARA.Timer
        Dim ResultadoAtualizaDadosServidor As StringBuilder = Nothing
        Dim ErrosEnviaDadosServidor As String = ""
        Dim ValorRecebido As Integer = 0

        If (EnvioDadosProServidor(ResultadoAtualizaDadosServidor, ErrosEnviaDadosServidor, ValorRecebido)) Then
            ' A successful run with zero received rows, including the empty-log case, shows only a
            ' warning. Otherwise the message shows the elapsed time, the count and the per-table
            ' report.
            If (ValorRecebido = 0) Then
                NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735102156), MsgBoxStyle.Exclamation, "")
            Else
                NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735102114) & Cronometro.ElapsedTimeText(True) & ResourceStrings.Lookup(735102027) & ValorRecebido & ResourceStrings.Lookup(735079348) & If(ResultadoAtualizaDadosServidor Is Nothing, "", ResourceStrings.Lookup(735078404) & ResultadoAtualizaDadosServidor.ToString()), MsgBoxStyle.Information, "")
            End If
        Else
            ' The failure message adds the partial per-table report and the error text only when
            ' each is present.
            NORRARA.Geral.MsgBox(ResourceStrings.Lookup(735101995) & Cronometro.ElapsedTimeText(True) & ResourceStrings.Lookup(735079348) & If(ResultadoAtualizaDadosServidor Is Nothing, "", ResourceStrings.Lookup(735078404) & ResultadoAtualizaDadosServidor.ToString()) & If(ErrosEnviaDadosServidor Is Nothing OrElse ErrosEnviaDadosServidor.Length = 0, "", ResourceStrings.Lookup(735084264) & ErrosEnviaDadosServidor) & ResourceStrings.Lookup(735113926), MsgBoxStyle.Exclamation, "")
        End If

        Cronometro = Nothing

        Me.Enabled = True
        Application.DoEvents()

        ' Puts focus back on the form once it is enabled again.
        Dim Controle As Control = Me
        NORRARA.Visual.WinForms.Base.SelecionaObjeto(Controle, True, True)
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Loading sets the icon, registers the window with the support window list and runs
    ''' Initialize.
    ''' </summary>
    Private Sub Sincronizador_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Icon = QUAVOTRA.ResLib.AppResLib.RecIcone("DsRepVnd.ico")

        AppHost.Instancia.JanelaSuporte.AdicionaJanelaSuporte(Me.Text, Me.Name, False)

        Me.Initialize()
    End Sub

    ''' <summary>
    ''' Closing makes the same support-window call as loading, then disposes the form.
    ''' </summary>
    Private Sub Sincronizador_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.Instancia.JanelaSuporte.AdicionaJanelaSuporte(Me.Text, Me.Name, False)

        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Only the first call, or a call with ForcaAtualizacao True, sets JaIniciada. No other work
    ''' happens here.
    ''' </summary>
    Public Sub Initialize(Optional ByVal ForcaAtualizacao As Boolean = False)
        If (ForcaAtualizacao OrElse Not JaIniciada) Then
            JaIniciada = True

        End If
    End Sub

    ''' <summary>
    ''' Checks the remote connection by running TestarConexao. An empty or whitespace reply means
    ''' success, and anything else is shown as an error. The form and cursor are restored on both
    ''' paths.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ApplyButton.Click
        Me.Enabled = False
        NORRARA.Visual.WinForms.Base.AtualizaCursor(Cursors.WaitCursor)
        Application.DoEvents()

        Dim BaseWeb As NORRARA.Dados.BaseWebDB

        Dim ErrosEnviaDadosServidor As String = ""

        BaseWeb = WebTableImportForm.OpenWebDatabase(ErrosEnviaDadosServidor)

        If (Not BaseWeb Is Nothing) Then
            Dim strRetornoW As String = ""

            BaseWeb.TBExecutaSql("TestarConexao", strRetornoW, "", Nothing, True)

            If (String.IsNullOrWhiteSpace(strRetornoW)) Then
                NORRARA.Geral.MsgBox("Conexão com o banco de dados remoto realizada com sucesso", MsgBoxStyle.Information)
            Else
                NORRARA.Geral.ExibeErros(strRetornoW)
            End If

            BaseWeb.DBFechar()
        Else
            NORRARA.Geral.ExibeErros(ErrosEnviaDadosServidor)
        End If

        BaseWeb = Nothing

        Me.Enabled = True
        NORRARA.Visual.WinForms.Base.AtualizaCursor(Nothing)
    End Sub

    ''' <summary>
    ''' Builds the two tables to send. Each Sql joins looked-up text, the field list of the local
    ''' table with the same name, more looked-up text and the table name. EnvioDadosProServidor
    ''' appends the client filter directly after this text. The second entry uses the same looked-up
    ''' text for both Descricao and Nome.
    ''' </summary>
    Private Function TabelasASeremEnviadas() As List(Of QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb)
        Dim Lista As New List(Of QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb)
        Dim Info As QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb = Nothing

        Info = New QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb
        Info.Descricao = ResourceStrings.Lookup(735102296)
        Info.Nome = ResourceStrings.Lookup(735102272)
        Info.Sql = ResourceStrings.Lookup(735064019) & AppRuntime.Tables.Tabela(AppRuntime.Tables.GetTabelaIndex(Info.Nome)).ListarCampos() & ResourceStrings.Lookup(735102251) & Info.Nome
        Lista.Add(Info)

        Info = New QUAVOTRA.Core.TabelasRepVendas.InfoTabelasRepVendasWeb
        Info.Descricao = ResourceStrings.Lookup(735082604)
        Info.Nome = ResourceStrings.Lookup(735082604)
        Info.Sql = ResourceStrings.Lookup(735064019) & AppRuntime.Tables.Tabela(AppRuntime.Tables.GetTabelaIndex(Info.Nome)).ListarCampos() & ResourceStrings.Lookup(735102251) & Info.Nome
        Lista.Add(Info)

        Return Lista
    End Function

End Class
