Imports System.Reflection
Imports Quadatro.Recursos

''' <summary>
''' 004: ReportForm (the numbered reports screen), opened as the program's dispatch opens it,
''' behind the licence check (its stand-in always refuses): the session is set up as the login and a
''' restored activation would leave it (a SQLite file made here with the rows, the administrator with
''' role Dba, edition Basica, which the catalogue asks of it). Where a hidden string stops the report,
''' the test shows how far it got.
''' </summary>
Public Class ReportFormTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    Private Shared Function AbrirSessao() As String
        Dim arquivo As String = AbrirSessaoLicenciada("g5rf", NORRARA.Licencas.Lorrania.EdicoesQuadatro.Basica)
        AppSession.ProgressPopup = New NORRARA.Visual.PopUpProgress()
        Dim db As NORRARA.Dados.BaseDadosX = CType(AppSession.GetDatabase(), NORRARA.Dados.BaseDadosX)
        ' The rows a report of the screen (readers and their registration dates) would be built from.
        Dim rs As NORRARA.Dados.Recordset = Nothing
        db.TBExecutaSql("CREATE TABLE Leitores (Codigo INTEGER, Nome VARCHAR(40), Cadastro DATE)", rs, "", False, "", False)
        db.TBExecutaSql("INSERT INTO Leitores VALUES (1, 'Ana Souza', '2026-03-02')", rs, "", False, "", False)
        db.TBExecutaSql("INSERT INTO Leitores VALUES (2, 'Bruno Lima', '2026-05-20')", rs, "", False, "", False)
        Return arquivo
    End Function

    Private Shared Sub FecharSessao(arquivo As String)
        ' Closing ReportForm runs its FormClosed handlers: any window they leave is closed too.
        Caixas(Sub()
                   For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                       Try : janela.Close() : janela.Dispose() : Catch : End Try
                   Next
               End Sub)
        FecharBancoDaSessao(arquivo)
        AppSession.ProgressPopup = Nothing
    End Sub

    ''' <summary>
    ''' Runs the action while a timer closes every window but ReportForm (answering the print-mode
    ''' dialog with OK when aceitar); keeps their texts and the exceptions of the screens' events.
    ''' </summary>
    Private Shared Function CaixasMenosTela(acao As Action, erros As List(Of Exception), Optional aceitar As Boolean = False) As List(Of String)
        Dim vistas As New List(Of String)
        Dim aoErro As Threading.ThreadExceptionEventHandler = Sub(o, e) erros.Add(e.Exception)
        AddHandler Application.ThreadException, aoErro
        Using relogio As New Timer() With {.Interval = 100}
            AddHandler relogio.Tick,
                Sub()
                    For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If TypeOf janela Is ReportForm Then Continue For
                        If aceitar AndAlso TypeOf janela Is PrintOptionsDialog AndAlso janela.Visible Then
                            vistas.Add("ok: " & janela.Text)
                            janela.DialogResult = DialogResult.OK
                            Continue For
                        End If
                        Dim texto As String = janela.GetType().Name & ": " & janela.Text
                        For Each c As Control In janela.Controls : texto &= " | " & c.Text : Next
                        For Each c In janela.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(f) f.FieldType Is GetType(String))
                            texto &= " | " & CStr(c.GetValue(janela))
                        Next
                        vistas.Add(texto)
                        janela.Close()
                    Next
                End Sub
            relogio.Start()
            Try
                acao()
            Catch ex As Exception
                erros.Add(ex)
            End Try
            Application.DoEvents()
            relogio.Stop()
        End Using
        RemoveHandler Application.ThreadException, aoErro
        Return vistas
    End Function

    ''' <summary>Opens ReportForm as the main window's list does: the dispatch in query mode with its code.</summary>
    Private Shared Function AbrirTela(erros As List(Of Exception), vistas As List(Of String)) As ReportForm
        Dim tela As ReportForm = Nothing
        vistas.AddRange(CaixasMenosTela(
            Sub()
                FormStateHelpers.OpenScreenByCode(True, StringResources.GetCachedString(1276646610))
                tela = Application.OpenForms.OfType(Of ReportForm)().FirstOrDefault(Function(f) f.Visible)
            End Sub, erros))
        Return tela
    End Function

    Private Sub Mostra(vistas As List(Of String), erros As List(Of Exception))
        For Each v In vistas : saida.WriteLine("box: " & v) : Next
        For Each e In erros : saida.WriteLine("exception: " & e.GetType().Name & ": " & e.Message) : Next
    End Sub

    ''' <summary>
    ''' The screen opens from the dispatch (#1276646610). Its Load lists the numbered reports (36, and
    ''' 4 more the licence's flag gives), reads the categories with hidden SQL (#1276177733: refused)
    ''' and stops in the report-selection handler at the hidden control names of
    ''' FormStateHelpers.ApplyQueryStatusStyle (#1276643883), before the grid's report runner is made.
    ''' The query button (the form's accept button) then runs report 0 (each report's number is read
    ''' from its hidden item text, where Val finds 0) and stops with a null reference at the missing
    ''' runner: the rows written here never reach the grid.
    ''' </summary>
    <Fact>
    Public Sub ReportForm_AbrePeloDespachoEConsulta()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim erros As New List(Of Exception)
            Dim vistas As New List(Of String)
            Dim tela As ReportForm = AbrirTela(erros, vistas)
            Mostra(vistas, erros)
            Assert.NotNull(tela)
            Assert.Equal(40, tela.cboReport.Items.Count)
            Assert.Contains(vistas, Function(v) v.Contains("#1276177733"))
            Assert.Contains(erros, Function(e) TypeOf e Is MissingMemberException AndAlso e.Message.Contains("#1276643883"))
            Assert.Equal(0, tela._fieldsCheckList.Items.Count)
            Assert.Null(GetType(ReportForm).GetField("_reportRunner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(tela))

            erros.Clear()
            Assert.Same(tela.btnLimpar, tela.AcceptButton)
            vistas = CaixasMenosTela(Sub() tela.btnLimpar.PerformClick(), erros)
            Mostra(vistas, erros)
            Assert.Contains(vistas, Function(v) v.Contains("NullReferenceException"))
            Assert.True(tela.grdResults.Rows <= 0)
            Assert.True(tela.Enabled)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The view button asks for the print mode first (ReportHelper.SelectPrintMode shows
    ''' PrintOptionsDialog). Answered with OK, the dialog hides itself in its own FormClosing,
    ''' which under Mono leaves its result Cancel: no mode, so the screen comes back enabled and no
    ''' preview is made. (With a mode, the preview would get the report's hidden SQL.)
    ''' </summary>
    <Fact>
    Public Sub ReportForm_VisualizarPedeOModoDeImpressao()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim erros As New List(Of Exception)
            Dim vistas As New List(Of String)
            Dim tela As ReportForm = AbrirTela(erros, vistas)
            Assert.NotNull(tela)
            erros.Clear()
            vistas = CaixasMenosTela(Sub() tela.bvCurso.PerformClick(), erros, True)
            Mostra(vistas, erros)
            Assert.Equal({"ok: #1275832262"}, vistas.ToArray())
            Assert.Empty(erros)
            Assert.True(tela.Enabled)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The reader code box (txtSearchText, filled by its lookup) is quoted in each report's criteria: a code with an
    ''' apostrophe (O'Neil) reaches the preview's SQL with the quote doubled, in the detail report (RunReport) and in
    ''' the registration reports. The report number is read from a hidden item text, so each report is run directly
    ''' in preview mode; the preview keeps the SQL handed to it (its rows are hidden SQL and don't come).
    ''' </summary>
    <Fact>
    Public Sub ReportForm_CodigoComApostrofoFicaNoLiteral()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim erros As New List(Of Exception)
            Dim vistas As New List(Of String)
            Dim tela As ReportForm = AbrirTela(erros, vistas)
            Assert.NotNull(tela)
            tela.txtSearchText.Text = "O'Neil"
            GetType(ReportForm).GetField("_previewMode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(tela, True)
            For Each relatorio In {"RunReport", "PrintRegistrations", "PrintBasicList", "PrintFullRegistrations", "PrintGroupedReport:", "PrintSortedReport:"}
                ' A name ending in ":" is the report's overload that takes the extra-filter flag (given False).
                Dim comFlag As Boolean = relatorio.EndsWith(":")
                relatorio = relatorio.TrimEnd(":"c)
                Dim metodo As MethodInfo = GetType(ReportForm).GetMethod(relatorio, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, If(comFlag, {GetType(Boolean)}, Type.EmptyTypes), Nothing)
                Dim sql As String = Nothing
                CaixasMenosTela(Sub()
                                    metodo.Invoke(tela, If(comFlag, New Object() {False}, Nothing))
                                    sql = AppHost.AppSession.PrintPreviewForm.GetDocumentSource()
                                End Sub, erros)
                saida.WriteLine(relatorio & ": " & sql)
                Assert.Contains("O''Neil", sql)
            Next
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The grouped layout (PrintGroupedReport, report 36) takes the product name box (BuildNameFilter)
    ''' into its criteria as the other layouts of ReportForm.ReportLayouts do: the name reaches the
    ''' preview's SQL.
    ''' </summary>
    <Fact>
    Public Sub ReportForm_AgrupadoFiltraPeloNome()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim erros As New List(Of Exception)
            Dim tela As ReportForm = AbrirTela(erros, New List(Of String))
            Assert.NotNull(tela)
            tela.CmbProdutos.Text = "Parafuso"
            GetType(ReportForm).GetField("_previewMode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(tela, True)
            Dim sql As String = Nothing
            CaixasMenosTela(Sub()
                                GetType(ReportForm).GetMethod("PrintGroupedReport", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, Type.EmptyTypes, Nothing).Invoke(tela, Nothing)
                                sql = AppHost.AppSession.PrintPreviewForm.GetDocumentSource()
                            End Sub, erros)
            saida.WriteLine(sql)
            Assert.Contains("parafuso", sql)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' Closing ReportForm shows no lookup (the one for txtLinkedCode was wired to FormClosed): no
    ''' other window comes up and the screen is disposed.
    ''' </summary>
    <Fact>
    Public Sub ReportForm_FecharNaoAbreConsulta()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim erros As New List(Of Exception)
            Dim tela As ReportForm = AbrirTela(erros, New List(Of String))
            Assert.NotNull(tela)
            erros.Clear()
            Dim vistas As List(Of String) = CaixasMenosTela(Sub() tela.Close(), erros)
            Mostra(vistas, erros)
            Assert.Empty(vistas)
            Assert.True(tela.IsDisposed)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

End Class
