Imports System.Windows.Forms
Imports Quadatro.Recursos

''' <summary>
''' 004: the maintenance screens (ImportForm's buttons, RecordSearchForm2,
''' RecordMaintenanceForm3, RecordMaintenanceForm4), through the program's own code, behind the
''' licence check (its stand-in always refuses, so the screens are shown the way the dispatcher shows
''' them once its check has passed). Where a hidden string stops an action, the test shows how far it got.
''' </summary>
Public Class MaintenanceScreensTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>The session as the login leaves it, on a new SQLite database.</summary>
    Private Shared Function AbrirSessao() As String
        Return AbrirSessaoSemLicenca("g8m")
    End Function

    Private Shared Sub FecharSessao(arquivo As String)
        Mostrar(Sub()
                    For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        Try : janela.Close() : Catch : End Try
                        If Not janela.IsDisposed Then Try : janela.Dispose() : Catch : End Try
                    Next
                End Sub)
        FecharBancoDaSessao(arquivo)
    End Sub

    Private Shared Sub Executar(db As NORRARA.Dados.BaseDadosX, ParamArray comandos() As String)
        For Each comando As String In comandos
            Dim rs As NORRARA.Dados.Recordset = Nothing
            Dim erro As String = String.Empty
            db.TBExecutaSql(comando, rs, erro, False)
            Assert.True(erro = String.Empty, comando & ": " & erro)
        Next
    End Sub

    ''' <summary>
    ''' Runs the action while a timer closes the message boxes, dialogs and pop-up menus the program
    ''' shows (their loops run the timer); returns their texts ("menu:" and the items of a pop-up
    ''' menu, "modal:" and the class of a dialog). Exceptions of the screens' handlers are kept in
    ''' naUi (without a handler Mono's WinForms would end the message loop).
    ''' </summary>
    Private Shared Function Mostrar(acao As Action, Optional naUi As List(Of Exception) = Nothing) As List(Of String)
        Dim vistas As New List(Of String)
        Dim guarda As Threading.ThreadExceptionEventHandler = Sub(o, ev) If naUi IsNot Nothing Then naUi.Add(ev.Exception)
        AddHandler Application.ThreadException, guarda
        Using relogio As New Timer() With {.Interval = 50}
            AddHandler relogio.Tick,
                Sub()
                    For Each menu As ContextMenuStrip In MenusAbertos()
                        vistas.Add("menu:" & String.Join("|", menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text)))
                        menu.Close()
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
                            janela.Close()
                        End If
                    Next
                End Sub
            relogio.Start()
            Try
                acao()
                Try
                    Application.DoEvents()
                Catch ex As Exception
                    If naUi IsNot Nothing Then naUi.Add(ex)
                End Try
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
        If lista Is Nothing Then Return New List(Of ContextMenuStrip)
        Dim menus As New List(Of ContextMenuStrip)
        For Each item In lista
            Dim strip As Object = If(TypeOf item Is WeakReference, DirectCast(item, WeakReference).Target, item)
            If TypeOf strip Is ContextMenuStrip AndAlso DirectCast(strip, ContextMenuStrip).Visible Then menus.Add(DirectCast(strip, ContextMenuStrip))
        Next
        Return menus
    End Function

    ''' <summary>Shows the screen as the dispatcher shows it once its access check has passed.</summary>
    Private Function Abrir(tela As Form) As List(Of String)
        Dim naUi As New List(Of Exception)
        Dim caixas As List(Of String) = Mostrar(Sub() FormStateHelpers.ShowOrActivateForm(tela, False, False, True, True, String.Empty, 0, DialogResult.None), naUi)
        saida.WriteLine(tela.GetType().Name & " aberta: " & String.Join(" / ", caixas) & " | " & String.Join(" // ", naUi.Select(Function(x) x.GetType().Name & ": " & x.Message)))
        Assert.Empty(naUi)
        Assert.True(tela.Visible)
        Return caixas
    End Function

    ''' <summary>
    ''' The dispatcher's code of the screen, as a Mestre user with no licence restored: the access
    ''' check answers with the edition message (#1276683099) and the screen is not opened.
    ''' </summary>
    Private Sub DespachoRecusa(codigo As String, nome As String)
        Dim caixas As List(Of String) = Mostrar(Sub() FormStateHelpers.OpenScreenByCode(False, codigo))
        saida.WriteLine(nome & " pelo despacho (" & codigo & "): " & String.Join(" / ", caixas))
        Assert.Contains(caixas, Function(t) t.Contains("#1276683099"))
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) f.GetType().Name = nome)
    End Sub

    ''' <summary>
    ''' Import of a small file through ImportForm's own button ("Eventos", GetRunButton): the file's
    ''' item line is put in the item grid, as the loaded loan's items would be, and the button pressed.
    ''' Its pop-up menu opens, but offers only its title (#1276121275): the import entry (#1276121473)
    ''' is offered only for a record that exists, and that check's table and field names are hidden
    ''' strings (SQL error), so the import is never reached.
    ''' </summary>
    <Fact>
    Public Sub ImportForm_ImportaArquivoPequenoPeloBotao_ParaNoMenu()
        Dim sessao As String = AbrirSessao()
        Dim arquivo As String = Path.Combine(Path.GetTempPath(), "g8m-import-" & Guid.NewGuid().ToString("N") & ".txt")
        Try
            File.WriteAllText(arquivo, "PARAFUSO;;Parafuso 6mm;UN;;2;0,50;1,00;0;1" & vbLf)
            DespachoRecusa("#1276646547", "ImportForm")
            Dim tela As ImportForm = Quadatro.Recursos.My.MyProject.Forms.ImportForm
            Abrir(tela)
            Dim naUi As New List(Of Exception)
            ' The record number first: its 500 ms timer reloads the record (hidden SQL) and empties the grid.
            Mostrar(Sub()
                        tela.FilterBox.Text = "1"
                        Esperar(1000)
                    End Sub, naUi)
            Mostrar(Sub()
                        For Each linha As String In File.ReadAllLines(arquivo)
                            Dim campos() As String = linha.Split(";"c)
                            Dim i As Integer = tela.ItemGrid.AddRow()
                            For c As Integer = 0 To campos.Length - 1
                                tela.ItemGrid.SetValue(i, c, campos(c))
                            Next
                        Next
                    End Sub, naUi)
            Assert.Equal(1, tela.ItemGrid.Rows)
            Dim caixas As List(Of String) = Mostrar(Sub() tela.GetRunButton.PerformClick(), naUi)
            saida.WriteLine("botão Eventos: " & String.Join(" / ", caixas) & " | " & String.Join(" // ", naUi.Select(Function(x) x.Message)))
            Assert.Empty(naUi)
            ' The record's existence check: SQL made of hidden names.
            Assert.Contains(caixas, Function(t) t.Contains("unrecognized token: ""#"""))
            ' The menu: its title only, no import entry.
            Dim menu As String = caixas.Single(Function(t) t.StartsWith("menu:"))
            Assert.Equal("menu:#1276121275", menu)
            ' Nothing went on to RecordMaintenanceForm3 (the return the import would fill).
            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) f.GetType().Name = "RecordMaintenanceForm3")
        Finally
            FecharSessao(sessao)
            Try : File.Delete(arquivo) : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' RecordSearchForm2 (dispatcher code #1276646656) on a batch written in the test: the code typed
    ''' and "search" pressed. The lookup stops at its first step, the batch's existence check, whose
    ''' table and field names are hidden strings (SQL error): the screen answers "not found"
    ''' (#1275786871) and lists nothing.
    ''' </summary>
    <Fact>
    Public Sub RecordSearchForm2_ProcuraLoteGravadoNoTeste_ParaNaTabelaOculta()
        Dim sessao As String = AbrirSessao()
        Try
            Executar(AppSession.GetDatabase(), "CREATE TABLE LOTE (CODIGO INTEGER PRIMARY KEY, DESCRICAO VARCHAR(60))", "INSERT INTO LOTE VALUES (7, 'Lote de teste')")
            DespachoRecusa("#1276646656", "RecordSearchForm2")
            Dim tela As RecordSearchForm2 = Quadatro.Recursos.My.MyProject.Forms.RecordSearchForm2
            Abrir(tela)
            Assert.Equal("#1275786804", tela.DescriptionTextBox.Text)
            Dim naUi As New List(Of Exception)
            Dim caixas As List(Of String) = Mostrar(Sub()
                                                        tela.CodeInput.Text = "7"
                                                        tela.SearchButton.PerformClick()
                                                    End Sub, naUi)
            saida.WriteLine("procurar 7: " & String.Join(" / ", caixas) & " | " & tela.DescriptionTextBox.Text & " | " & String.Join(" // ", naUi.Select(Function(x) x.Message)))
            Assert.Empty(naUi)
            Assert.Contains(caixas, Function(t) t.Contains("SQL logic error"))
            Assert.Equal("#1275786871", tela.DescriptionTextBox.Text)
            Assert.Equal(0, tela.RecordList.Items.Count)
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>Pumps the window messages for a while (the screens' key boxes load after a 500 ms timer).</summary>
    Private Shared Sub Esperar(ms As Integer)
        Dim fim As Date = Now.AddMilliseconds(ms)
        While Now < fim
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' RecordMaintenanceForm3 (dispatcher code #1276646625) on records written in the test. The client
    ''' code box shows the client's contact phone (plain SQL in the screen: TBLerCampoTabela("Pessoal",
    ''' "Telefone_Contato", ...), field Pessoal of table Telefone_Contato by 001's argument order); the
    ''' record number (BranchBox) loads the record: its own SQL is a hidden string (SQL error, the
    ''' screen starts a new record), then its alert history (table Alertas_Caixa, plain SQL) is listed
    ''' and summed. Its save button stops at the access check (area #1276646625, edition message).
    ''' </summary>
    <Fact>
    Public Sub RecordMaintenanceForm3_ProcuraRegistrosGravadosNoTeste()
        Dim sessao As String = AbrirSessao()
        Try
            Executar(AppSession.GetDatabase(),
                     "CREATE TABLE Telefone_Contato (idcliente INTEGER PRIMARY KEY, Pessoal VARCHAR(20))",
                     "INSERT INTO Telefone_Contato VALUES (5, '3333-4444')")
            DespachoRecusa("#1276646625", "RecordMaintenanceForm3")
            Dim tela As RecordMaintenanceForm3 = Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm3
            Dim naUi As New List(Of Exception)
            Dim caixas As List(Of String) = Mostrar(Sub() FormStateHelpers.ShowOrActivateForm(tela, False, False, True, True, String.Empty, 0, DialogResult.None), naUi)
            saida.WriteLine("aberta: " & String.Join(" / ", caixas) & " | " & String.Join(" // ", naUi.Select(Function(x) x.ToString())))
            Assert.True(tela.Visible)
            ' Its set-up runs to its end (each column made recounts the totals, whose alert history
            ' has no table yet: one SQL error box per column).
            Assert.Empty(naUi)
            Executar(AppSession.GetDatabase(),
                     "CREATE TABLE Alertas_Caixa (nrcaixa INTEGER, Item INTEGER, Descricao VARCHAR(40), Valor REAL)",
                     "INSERT INTO Alertas_Caixa VALUES (12, 1, 'Troca de peça', 10.5)",
                     "INSERT INTO Alertas_Caixa VALUES (12, 2, 'Revisão', 4.5)",
                     "INSERT INTO Alertas_Caixa VALUES (13, 1, 'Outro caixa', 99)")
            naUi.Clear()
            Mostrar(Sub() tela.ClientCodeBox.Text = "5", naUi)
            Assert.Equal("3333-4444", tela.ContactBox.Text)
            Mostrar(Sub() tela.ClientCodeBox.Text = "6", naUi)
            Assert.Equal(String.Empty, tela.ContactBox.Text)
            Assert.Empty(naUi)

            ' As ReportFilterForm4 and ItemSelectionForm open a record here: the number, then LoadRecord.
            Dim falha As Exception = Nothing
            caixas = Mostrar(Sub()
                                 Try
                                     tela.BranchBox.Text = "12"
                                     tela.LoadRecord()
                                 Catch ex As Exception
                                     falha = ex
                                 End Try
                             End Sub, naUi)
            saida.WriteLine("registro 12: " & String.Join(" / ", caixas) & " | histórico: " & tela.HistoryGrid.Rows & " | total: " & tela.ReferenceBox.Text & " | " & If(falha Is Nothing, "-", falha.ToString()) & " | " & String.Join(" // ", naUi.Select(Function(x) x.Message)))
            ' The record's own SQL (#1276133150) and its items' SQL (#1276133212) are hidden strings.
            Assert.Contains(caixas, Function(t) t.Contains("#127613315012"))
            Assert.Contains(caixas, Function(t) t.Contains("#127613321212"))
            ' Then the alert history of record 12 is read from the test's table (no SQL error), and
            ' under Mono the grid stops while it makes the columns for those rows (001's FlexGrid.AddSql:
            ' DataGridView.AutoResizeColumns, a Mono fault).
            Assert.DoesNotContain(caixas, Function(t) t.Contains("Alertas_Caixa"))
            Assert.IsType(Of ArgumentOutOfRangeException)(falha)
            Assert.Contains("FlexGrid.AddSql", falha.StackTrace)
            Assert.Contains("RecordMaintenanceForm3.UpdateSummaryTotals", falha.StackTrace)

            caixas = Mostrar(Sub() tela.SaveButton.PerformClick(), naUi)
            saida.WriteLine("gravar: " & String.Join(" / ", caixas))
            Assert.Contains(caixas, Function(t) t.Contains("#1276683099"))
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' RecordMaintenanceForm4 (dispatcher code #1276646599, beside its query screen ConsultationForm): made by
    ''' its InitializeComponents and shown. A key number typed loads the record: its SQL (#1277091938 ...) is a
    ''' hidden string and finds nothing, so the screen sets a new record's defaults, which stop at the first
    ''' list it selects (ComboBox38): no file makes that list or fills it (declared with the type its use
    ''' shows, empty). Its save button stops at the access check (edition message).
    ''' </summary>
    <Fact>
    Public Sub RecordMaintenanceForm4_ProcuraRegistro_ParaNaListaSemItens()
        Dim sessao As String = AbrirSessao()
        Try
            DespachoRecusa("#1276646599", "RecordMaintenanceForm4")
            Dim tela As RecordMaintenanceForm4 = Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm4
            Dim naUi As New List(Of Exception)
            Dim caixas As List(Of String) = Mostrar(Sub() FormStateHelpers.ShowOrActivateForm(tela, False, False, True, True, String.Empty, 0, DialogResult.None), naUi)
            saida.WriteLine("aberta: " & String.Join(" / ", caixas) & " | " & String.Join(" // ", naUi.Select(Function(x) x.ToString())))
            Assert.True(tela.Visible)
            Assert.Empty(naUi)
            ' Its set-up ran: the lists it fills have their entries.
            Assert.Equal(9, tela.DigitsComboBox.Items.Count)

            Dim falha As Exception = Nothing
            caixas = Mostrar(Sub()
                                 Try
                                     tela.ComboBox11.Text = "1"
                                 Catch ex As Exception
                                     falha = ex
                                 End Try
                             End Sub, naUi)
            saida.WriteLine("chave 1: " & String.Join(" / ", caixas) & " | " & If(falha Is Nothing, "-", falha.ToString()))
            Assert.Contains(caixas, Function(t) t.Contains("#1277091938"))
            Assert.IsType(Of ArgumentOutOfRangeException)(falha)
            Assert.Contains("RecordMaintenanceForm4.LoadFormData", falha.StackTrace)
            Assert.Equal(0, tela.ComboBox38.Items.Count)

            tela.Enabled = True
            caixas = Mostrar(Sub() tela.ButtonSave.PerformClick(), naUi)
            saida.WriteLine("gravar: " & String.Join(" / ", caixas) & " | " & String.Join(" // ", naUi.Select(Function(x) x.ToString())))
            Assert.Contains(caixas, Function(t) t.Contains("#1276683099"))
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

End Class
