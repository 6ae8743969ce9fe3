Imports Quadatro.Recursos

''' <summary>
''' 004: screens whose crashes were followed to their cause, opened through the dispatcher
''' (FormStateHelpers.OpenScreenByCode) behind the licence check: the session a licensed login leaves
''' (Janelas.AbrirSessaoLicenciada) and the progress pop-up the login makes before any screen opens
''' (DatabaseLoginForm). CalendarReportForm is not here: its holiday check shows error boxes without
''' end (README, "Where hidden strings stop a job").
''' </summary>
Public Class SearchResultsAndEntryEditFormTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>
    ''' Runs the dispatcher with the screen's code while a timer closes every message box (the screen
    ''' stays); returns the boxes' texts and adds the exceptions of the screen's events to erros.
    ''' </summary>
    Private Function Abrir(codigo As Integer, erros As List(Of Exception)) As List(Of String)
        Dim vistas As New List(Of String)
        Dim aoErro As Threading.ThreadExceptionEventHandler = Sub(o, e) erros.Add(e.Exception)
        AddHandler Application.ThreadException, aoErro
        Using relogio As New Timer() With {.Interval = 100}
            AddHandler relogio.Tick,
                Sub()
                    For Each caixa As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                        Dim texto As String = caixa.Text
                        For Each campo In caixa.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Where(Function(f) f.FieldType Is GetType(String))
                            texto &= " | " & CStr(campo.GetValue(caixa))
                        Next
                        vistas.Add(texto)
                        caixa.Close()
                    Next
                End Sub
            relogio.Start()
            Try
                FormStateHelpers.OpenScreenByCode(False, StringResources.GetCachedString(codigo))
                Application.DoEvents()
            Catch ex As Exception
                erros.Add(ex)
            Finally
                relogio.Stop()
                RemoveHandler Application.ThreadException, aoErro
            End Try
        End Using
        For Each v In vistas : saida.WriteLine(codigo & " caixa: " & v) : Next
        For Each e In erros : saida.WriteLine(codigo & " erro: " & e.ToString()) : Next
        Return vistas
    End Function

    ''' <summary>
    ''' SearchResultsForm (#1276643488) opens and its Load runs the search: the query is hidden SQL
    ''' (#1276945935, refused), the list stays empty and the screen ends enabled with the list shown
    ''' (without the login's progress pop-up the load stopped there with a NullReferenceException).
    ''' EntryEditForm (#1276646043) opens and its Load stops where the non-recurring layout gives
    ''' DatePicker.SetTime the hidden end time (#1276940329): FormatException.
    ''' </summary>
    <Fact>
    Public Sub Despacho_SearchResultsFormEEntryEditForm_AbremEParamNasStringsOcultas()
        Dim arquivo As String = AbrirSessaoLicenciada("crash", NORRARA.Licencas.Lorrania.EdicoesQuadatro.Plus)
        AppSession.ProgressPopup = New NORRARA.Visual.PopUpProgress()
        Try
            Dim erros As New List(Of Exception)
            Dim caixas As List(Of String) = Abrir(1276643488, erros)
            Dim busca As SearchResultsForm = Application.OpenForms.OfType(Of SearchResultsForm)().Single()
            Assert.Empty(erros)
            Assert.Contains(caixas, Function(c) c.Contains("#1276945935"))
            Assert.True(busca.Enabled)
            Assert.True(busca.ResultList.Visible)
            Assert.Equal(0, busca.ResultList.Items.Count)

            Abrir(1276646043, erros)
            Dim lancamento As EntryEditForm = Application.OpenForms.OfType(Of EntryEditForm)().Single()
            Dim falha As Exception = Assert.Single(erros)
            Assert.IsType(Of FormatException)(falha)
            Assert.Contains("DatePicker.SetTime", falha.StackTrace)
            Assert.Contains("EntryEditForm.OnRecurringCheckedChanged", falha.StackTrace)
            Assert.True(lancamento.Visible)
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

End Class
