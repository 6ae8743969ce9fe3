Imports Quadatro.Recursos

''' <summary>
''' The screens the code names under names no file declares, joined to the screens that
''' hold them (DriverListForm = DocumentSearchForm, DailySummaryForm = BalanceAdjustmentForm,
''' QueryForm26 = FreightReportForm), and ListViewerForm (in no file) opened by the dispatch. Each is
''' reached through its caller, behind the licence as a licensed login leaves it (Janelas).
''' </summary>
Public Class ScreenAliasesTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>
    ''' Runs the action while a timer clicks the pop-up menu entry whose text is menuTexto, hands
    ''' each dialog to aoVer before closing it and closes the message boxes; returns what it saw
    ''' ("menu:", "modal:" and the class, the boxes' texts) and, in falhas, what was thrown.
    ''' </summary>
    Private Shared Function Rodar(acao As Action, falhas As List(Of Exception), Optional menuTexto As String = Nothing, Optional aoVer As Action(Of Form) = Nothing) As List(Of String)
        Dim vistas As New List(Of String)
        Dim guarda As Threading.ThreadExceptionEventHandler = Sub(o, ev) falhas.Add(ev.Exception)
        AddHandler Application.ThreadException, guarda
        Using relogio As New Timer() With {.Interval = 50}
            AddHandler relogio.Tick,
                Sub()
                    For Each menu As ContextMenuStrip In MenusAbertos()
                        Dim item As ToolStripItem = menu.Items.Cast(Of ToolStripItem)().FirstOrDefault(Function(i) i.Text = menuTexto)
                        vistas.Add("menu:" & String.Join("|", menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text)))
                        If item IsNot Nothing Then item.PerformClick() Else menu.Close()
                    Next
                    For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If janela.GetType().Name.Contains("MessageBox") Then
                            Dim texto As String = janela.Text
                            For Each campo In janela.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                If campo.FieldType Is GetType(String) Then texto &= " | " & CStr(campo.GetValue(janela))
                            Next
                            vistas.Add(texto)
                            janela.Close()
                        ElseIf janela.Modal Then
                            vistas.Add("modal:" & janela.GetType().Name)
                            If aoVer IsNot Nothing Then aoVer(janela)
                            janela.Close()
                        End If
                    Next
                End Sub
            relogio.Start()
            Try
                acao()
                Application.DoEvents()
            Catch ex As Exception
                falhas.Add(ex)
            Finally
                relogio.Stop()
                RemoveHandler Application.ThreadException, guarda
            End Try
        End Using
        Return vistas
    End Function

    ''' <summary>The pop-up menus on screen (Mono's ToolStripManager keeps every tool strip made).</summary>
    Private Shared Function MenusAbertos() As List(Of ContextMenuStrip)
        Dim campo = GetType(ToolStripManager).GetField("toolstrips", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        Dim lista As IEnumerable = If(campo Is Nothing, Nothing, TryCast(campo.GetValue(Nothing), IEnumerable))
        Dim menus As New List(Of ContextMenuStrip)
        If lista Is Nothing Then Return menus
        For Each item In lista
            Dim strip As Object = If(TypeOf item Is WeakReference, DirectCast(item, WeakReference).Target, item)
            If TypeOf strip Is ContextMenuStrip AndAlso DirectCast(strip, ContextMenuStrip).Visible Then menus.Add(DirectCast(strip, ContextMenuStrip))
        Next
        Return menus
    End Function

    Private Sub Anotar(passo As String, vistas As List(Of String), falhas As List(Of Exception))
        saida.WriteLine(passo & ": " & String.Join(" || ", vistas) & " / falhas: " & String.Join(" || ", falhas.Select(Function(x) x.GetType().Name & " " & x.Message & " @ " & x.StackTrace)))
    End Sub

    Private Shared Function Aberta(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>
    ''' The main window's alert entry #1275820394 (DriverListForm in MainForm.Commands) sets up
    ''' DocumentSearchForm: its Initialize runs and stops where it builds the period's end date
    ''' from hidden strings ("31#1276685616...": InvalidCastException), before the filters are
    ''' preset and the screen shown. That is as far as the entry gets here.
    ''' </summary>
    <Fact>
    Public Sub AvisoDaJanelaPrincipal_AbreDocumentSearchFormFiltrada()
        Dim arquivo As String = AbrirSessaoLicenciada("pj", NORRARA.Licencas.Lorrania.EdicoesQuadatro.Basica)
        Dim janela As MainForm = Nothing
        Try
            Dim falhas As New List(Of Exception)
            Dim vistas As List(Of String) = Rodar(
                Sub()
                    janela = New MainForm()
                    Dim item = janela.GetDetailsList().Items.Add("1")
                    item.SubItems.Add(StringResources.GetCachedString(1275820394))
                    item.SubItems.Add(String.Empty)
                    item.Selected = True
                    janela.HandleSearchButtonClick(Nothing, EventArgs.Empty)
                End Sub, falhas)
            Anotar("aviso", vistas, falhas)
            Dim falha As Exception = Assert.Single(falhas)
            Assert.IsType(Of InvalidCastException)(falha)
            Assert.Contains("DocumentSearchForm.Initialize", falha.StackTrace)
            Assert.Contains("#1276685616", falha.Message)
        Finally
            If janela IsNot Nothing Then janela.Dispose()
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The query mode of ClientRecordForm's code (#1276646129, QueryForm26 in the dispatch) shows
    ''' FreightReportForm; its Load stops in Initialize at a date built from hidden strings.
    ''' </summary>
    <Fact>
    Public Sub DespachoEmConsulta_DoCadastroDeClientes_AbreFreightReportForm()
        Dim arquivo As String = AbrirSessaoLicenciada("pj", NORRARA.Licencas.Lorrania.EdicoesQuadatro.Plus)
        Try
            Dim falhas As New List(Of Exception)
            Dim vistas As List(Of String) = Rodar(Sub() FormStateHelpers.OpenScreenByCode(True, StringResources.GetCachedString(1276646129)), falhas)
            Anotar("consulta", vistas, falhas)
            Assert.NotNull(Aberta(Of FreightReportForm)())
            Dim falha As Exception = Assert.Single(falhas)
            Assert.IsType(Of InvalidCastException)(falha)
            Assert.Contains("FreightReportForm.Initialize", falha.StackTrace)
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' RecordEditorForm's menu entry (#1275598297) shows BalanceAdjustmentForm (DailySummaryForm in
    ''' RecordEditorForm) as a dialog, set to today and searched (the grid shown after the search).
    ''' </summary>
    <Fact>
    Public Sub MenuDoRecordEditorForm_MostraBalanceAdjustmentFormDeHoje()
        Dim arquivo As String = AbrirSessaoLicenciada("pj", NORRARA.Licencas.Lorrania.EdicoesQuadatro.Basica)
        Try
            Dim falhas As New List(Of Exception)
            Dim vistas As List(Of String) = Rodar(Sub() FormStateHelpers.OpenScreenByCode(False, StringResources.GetCachedString(1276646202)), falhas)
            Anotar("abrir", vistas, falhas)
            Dim tela As RecordEditorForm = Aberta(Of RecordEditorForm)()
            Assert.NotNull(tela)
            Dim data As Date = Nothing, gradeVisivel As Boolean = False
            falhas.Clear()
            vistas = Rodar(Sub() tela.MenuButton.PerformClick(), falhas, StringResources.GetCachedString(1275598297),
                           Sub(dialogo)
                               Dim saldo As BalanceAdjustmentForm = TryCast(dialogo, BalanceAdjustmentForm)
                               If saldo Is Nothing Then Return
                               data = saldo.ReferenceDatePicker.Value.Date
                               gradeVisivel = saldo.ItemGrid.Visible
                           End Sub)
            Anotar("menu", vistas, falhas)
            Assert.Empty(falhas)
            Assert.Contains("modal:BalanceAdjustmentForm", vistas)
            Assert.Equal(Today, data)
            Assert.True(gradeVisivel)
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

    ''' <summary>ListViewerForm (#1276643515, in no file) opens from the dispatch as an empty dialog.</summary>
    <Fact>
    Public Sub Despacho_ListViewerFormEmNenhumArquivo_AbreVazia()
        Dim arquivo As String = AbrirSessaoLicenciada("pj", NORRARA.Licencas.Lorrania.EdicoesQuadatro.Basica)
        Try
            Dim falhas As New List(Of Exception)
            Dim vistas As List(Of String) = Rodar(Sub() FormStateHelpers.OpenScreenByCode(False, StringResources.GetCachedString(1276643515)), falhas)
            Anotar("lista", vistas, falhas)
            Assert.Empty(falhas)
            Assert.Equal({"modal:ListViewerForm"}, vistas)
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

End Class
