Imports System.Reflection
Imports Quadatro.Recursos

''' <summary>
''' 004: the licence's editions, the fiscal export's file name, the older grid API's columns (001's
''' Visual.FlexGrid) and the screens that stopped on them, through the dispatcher
''' (FormStateHelpers.OpenScreenByCode) or the screen's own buttons, behind the licence check: the
''' session is the one a licensed login leaves (Janelas.AbrirSessaoLicenciada; its server stand-in
''' always refuses, so the test sets the restored licence).
''' </summary>
Public Class EditionsAndGridsTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>
    ''' Runs the action while a timer closes the message boxes, dialogs and pop-up menus the program
    ''' shows (the screens stay); returns their texts and keeps the exceptions of the screens' events.
    ''' </summary>
    Private Function Rodar(acao As Action, erros As List(Of Exception)) As List(Of String)
        Dim vistas As New List(Of String)
        Dim aoErro As Threading.ThreadExceptionEventHandler = Sub(o, e) erros.Add(e.Exception)
        AddHandler Application.ThreadException, aoErro
        Using relogio As New Timer() With {.Interval = 100}
            AddHandler relogio.Tick,
                Sub()
                    Dim menus As IEnumerable = TryCast(GetType(ToolStripManager).GetField("toolstrips", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing), IEnumerable)
                    For Each item In menus.Cast(Of Object)().ToList()
                        Dim menu As ContextMenuStrip = TryCast(If(TypeOf item Is WeakReference, DirectCast(item, WeakReference).Target, item), ContextMenuStrip)
                        If menu IsNot Nothing AndAlso menu.Visible Then menu.Close()
                    Next
                    For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If Not janela.Modal AndAlso janela.GetType().Assembly Is GetType(AppSession).Assembly Then Continue For
                        Dim texto As String = janela.GetType().Name & ": " & janela.Text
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
                Application.DoEvents()
            Catch ex As Exception
                erros.Add(ex)
            End Try
            relogio.Stop()
        End Using
        RemoveHandler Application.ThreadException, aoErro
        For Each v In vistas : saida.WriteLine("box: " & v) : Next
        For Each e In erros : saida.WriteLine("exception: " & e.ToString()) : Next
        Return vistas
    End Function

    ''' <summary>Opens the screen of the code through the dispatcher and returns it (Nothing when refused).</summary>
    Private Function Despachar(codigo As Integer, consulta As Boolean, erros As List(Of Exception), Optional ByRef vistas As List(Of String) = Nothing) As Form
        Dim antes As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
        vistas = Rodar(Sub() FormStateHelpers.OpenScreenByCode(consulta, StringResources.GetCachedString(codigo)), erros)
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso Not antes.Contains(f))
    End Function

    ''' <summary>Closes every window (their closing handlers may show boxes and menus), then the session.</summary>
    Private Sub Fechar(arquivo As String, Optional erros As List(Of Exception) = Nothing)
        Rodar(Sub()
                  For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                      janela.Close()
                      If Not janela.IsDisposed Then janela.Dispose()
                  Next
              End Sub, If(erros, New List(Of Exception)))
        FecharBancoDaSessao(arquivo)
        AppSession.ProgressPopup = Nothing
    End Sub

    Private Shared Function Sessao(edicao As NORRARA.Licencas.Lorrania.EdicoesQuadatro) As String
        Dim arquivo As String = AbrirSessaoLicenciada("eg", edicao)
        AppSession.ProgressPopup = New NORRARA.Visual.PopUpProgress()
        Return arquivo
    End Function

    ''' <summary>
    ''' The editions (20.1, 26): Ultra (Extintores, 6) opens the Estoque screens (catalogued as
    ''' edition 6, equal only: RecordMaintenanceForm7, #1276646824) and the Cadastros (Fiscal's:
    ''' QueryForm11, #1276643470), Plus the Imobilizado ones (edition 5 or less: RecordSearchForm2,
    ''' #1276646656) and not Estoque's (the edition message #1276683099); Basica opens Administracao
    ''' (Business's: QueryForm21, #1276645505) and is refused the fiscal export (#1276643437, Pro or
    ''' Plus only: AccessControl's message #1276683106).
    ''' </summary>
    <Fact>
    Public Sub Edicoes_UltraAbreOEstoqueEOsCadastros_PlusOImobilizado_BasicaAAdministracao()
        Dim erros As New List(Of Exception)
        Dim vistas As List(Of String) = Nothing
        Dim arquivo As String = Sessao(NORRARA.Licencas.Lorrania.EdicoesQuadatro.Ultra)
        Try
            Assert.IsType(Of RecordMaintenanceForm7)(Despachar(1276646824, False, erros))
            Assert.IsType(Of QueryForm11)(Despachar(1276643470, True, erros))
        Finally
            Fechar(arquivo)
        End Try
        arquivo = Sessao(NORRARA.Licencas.Lorrania.EdicoesQuadatro.Basica)
        Try
            Assert.IsType(Of QueryForm21)(Despachar(1276645505, True, erros))
            Assert.Null(Despachar(1276643437, False, erros, vistas))
            Assert.Contains(vistas, Function(v) v.Contains("#1276683106"))
        Finally
            Fechar(arquivo)
        End Try
        arquivo = Sessao(NORRARA.Licencas.Lorrania.EdicoesQuadatro.Plus)
        Try
            Assert.IsType(Of RecordSearchForm2)(Despachar(1276646656, False, erros))
            Assert.Null(Despachar(1276646824, False, erros, vistas))
            Assert.Contains(vistas, Function(v) v.Contains("#1276683099"))
        Finally
            Fechar(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The fiscal export's mode 3 (20.2), from ReportFilterForm6's own button, the screen opened by
    ''' the dispatcher for a Pro licence (26: its gate, Pro or Plus, and its catalogue edition,
    ''' Corporativo, both pass): the zip goes into the desktop folder under the licence's alias
    ''' (FeatureFlags.myd()), not under the Boolean of the Faturamento flag ("True - ...").
    ''' </summary>
    <Fact>
    Public Sub ExportacaoFiscal_Modo3ZipaNaPastaComOAliasDaLicenca()
        Dim arquivo As String = Sessao(NORRARA.Licencas.Lorrania.EdicoesQuadatro.Pro)
        Dim campo As FieldInfo = GetType(LicenseManager).GetField("BDL", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim dados As NORRARA.Licencas.Lorrania.LicencasQuadatro = CType(campo.GetValue(AppSession.CurrentState.Issuer), NORRARA.Licencas.Lorrania.LicencasQuadatro)
        dados.Alias = "Filial"
        campo.SetValue(AppSession.CurrentState.Issuer, dados)
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Dim zip As String = NORRARA.Arquivos.RetornaPastaDesktop() & "FILIAL - 01.12.2026 #31.12.2026.ZIP"
        Try
            If IO.File.Exists(zip) Then IO.File.Delete(zip)
            Dim erros As New List(Of Exception)
            ' The dispatcher shows it modal (Rodar closes it); the test then shows it as before to use its button.
            Dim vistasDespacho As List(Of String) = Nothing
            Despachar(1276643437, False, erros, vistasDespacho)
            Assert.Contains(vistasDespacho, Function(v) v.StartsWith("ReportFilterForm6: "))
            Dim tela As ReportFilterForm6 = Quadatro.Recursos.My.MyProject.Forms.ReportFilterForm6
            Rodar(Sub() FormStateHelpers.ShowOrActivateForm(tela, False, False, True, True, String.Empty, 0, DialogResult.None), erros)
            Dim vistas As List(Of String) = Rodar(Sub()
                                                      tela.StartDatePicker.Value = New Date(2026, 12, 1)
                                                      tela.EndDatePicker.Value = New Date(2026, 12, 31)
                                                      tela.ModeSelector.SelectedIndex = tela.ModeSelector.Items.Cast(Of Object)().ToList().FindIndex(Function(i) CStr(i).StartsWith("3"))
                                                      tela.GenerateButton.PerformClick()
                                                  End Sub, erros)
            Assert.Contains(vistas, Function(v) v.Contains(StringResources.GetCachedString(1275720981) & IO.Path.GetFileName(zip)))
            Assert.True(IO.File.Exists(zip))
        Finally
            Try : IO.File.Delete(zip) : Catch : End Try
            Fechar(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The four screens whose list columns were given no items (20.3) open from the dispatcher with
    ''' their grids set up: a list given no items is a text column, and every column asked with its
    ''' button has it, so the columns the screens read by number are where their code reads them
    ''' (RecordMaintenanceForm3's 18 is the field its code reads into it, after its list column;
    ''' SearchForm4's and RecordEditForm4's 14 after a date and a list column with buttons).
    ''' BatchProcessForm makes a SearchForm4.
    ''' </summary>
    <Theory>
    <InlineData(1276647108, "BatchProcessForm", "", 0, 0)>
    <InlineData(1276646610, "SearchForm4", "GridColumns", 14, 1277130644)>
    <InlineData(1276646625, "RecordMaintenanceForm3", "ResultGrid", 18, 1277130721)>
    <InlineData(1276647384, "RecordEditForm4", "ItemsGrid", 14, 1277130644)>
    Public Sub ColunasDeLista_AsQuatroTelasAbremComOGrid(codigo As Integer, tela As String, grade As String, coluna As Integer, titulo As Integer)
        Dim arquivo As String = Sessao(NORRARA.Licencas.Lorrania.EdicoesQuadatro.Pro)
        Try
            ' The screen as the dispatcher makes it new: an earlier test's callers (ReportFilterForm4,
            ' RecordEditorForm5...) may have left My.Forms' instance set up and its grid emptied. Its
            ' disposal may show what its closing shows, so it runs under Rodar too.
            Dim formas As Object = Quadatro.Recursos.My.MyProject.Forms
            Rodar(Sub() formas.GetType().GetProperty(tela).SetValue(formas, Nothing), New List(Of Exception))
            Dim erros As New List(Of Exception)
            Dim aberta As Form = Despachar(codigo, False, erros)
            Assert.Equal(tela, aberta.GetType().Name)
            Assert.Empty(erros)
            If grade <> "" Then
                Dim grid As NORRARA.Visual.FlexGrid = CType(aberta.GetType().GetProperty(grade, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(aberta), NORRARA.Visual.FlexGrid)
                Assert.Equal(StringResources.GetCachedString(titulo), grid.ColHeader(coluna))
            End If
        Finally
            Fechar(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' RecordEditForm2 (20.4, an Estoque screen: Ultra) opens from the dispatcher; its load writes
    ''' the default category into the 12 preset rows of its category grid, not the items grid.
    ''' </summary>
    <Fact>
    Public Sub RecordEditForm2_AbreComAsCategoriasNaGradeDeCategorias()
        Dim arquivo As String = Sessao(NORRARA.Licencas.Lorrania.EdicoesQuadatro.Ultra)
        Try
            Dim erros As New List(Of Exception)
            Dim tela As RecordEditForm2 = Assert.IsType(Of RecordEditForm2)(Despachar(1276646869, False, erros))
            Assert.Empty(erros)
            Assert.Equal(12, tela.CategoryGrid.Rows)
            Assert.All(Enumerable.Range(0, 12), Sub(i) Assert.Equal(StringResources.GetCachedString(1276641573), tela.CategoryGrid.TextMatrix(i, 0)))
            Assert.Equal(0, tela.ItemsGrid.Rows)
        Finally
            Fechar(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' RecordForm14 and ReportForm in query mode: a column added to a grid that holds its
    ''' new row (RecordForm14's check columns; the address grid ReportForm's closing fills) no longer
    ''' stops under Mono (ArgumentOutOfRangeException): the older API adds it with that row left
    ''' out, as ConfigCol does.
    ''' </summary>
    <Theory>
    <InlineData(1276645593, False, "RecordForm14")>
    <InlineData(1276646610, True, "ReportForm")>
    Public Sub ColunasNovas_RecordForm14EReportFormAbremEFecham(codigo As Integer, consulta As Boolean, tela As String)
        Dim arquivo As String = Sessao(NORRARA.Licencas.Lorrania.EdicoesQuadatro.Basica)
        Dim erros As New List(Of Exception)
        Try
            Assert.Equal(tela, Despachar(codigo, consulta, erros).GetType().Name)
        Finally
            Fechar(arquivo, erros)
        End Try
        Assert.DoesNotContain(erros, Function(e) TypeOf e Is ArgumentOutOfRangeException)
    End Sub

    ''' <summary>
    ''' SelectionForm opens from the dispatcher: its ColVisible(37) is the last of its 38
    ''' columns (32 asked, 6 of them with their button column, its two date columns' included).
    ''' </summary>
    <Fact>
    Public Sub SelectionForm_AbreComAColuna37()
        Dim arquivo As String = Sessao(NORRARA.Licencas.Lorrania.EdicoesQuadatro.Basica)
        Try
            Dim erros As New List(Of Exception)
            Dim tela As SelectionForm = Assert.IsType(Of SelectionForm)(Despachar(1276647189, False, erros))
            Assert.Empty(erros)
            Assert.Equal(38, tela.GetResultsGrid().ColumnCount)
            Assert.Equal(StringResources.GetCachedString(1276149593), tela.GetResultsGrid().ColHeader(37))
            Assert.False(tela.GetResultsGrid().ColVisible(37))
        Finally
            Fechar(arquivo)
        End Try
    End Sub

End Class
