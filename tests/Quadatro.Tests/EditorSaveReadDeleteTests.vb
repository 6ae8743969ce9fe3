Imports Quadatro.Recursos

''' <summary>
''' 004: the editors RecordEditForm3, RecordEditorForm5 and
''' RecordEditForm2, through the
''' program's own code, on a SQLite database made here as the session's database.
''' </summary>
Public Class EditorSaveReadDeleteTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    Private Shared Function AbrirSessao() As String
        Return AbrirSessaoSemLicenca("g7e")
    End Function

    Private Shared Sub FecharSessao(arquivo As String)
        ' Closing runs the screens' closing handlers, which may show boxes of their own.
        Dim falhas As List(Of Exception) = Nothing
        Rodar(Sub()
                  For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                      Try : janela.Close() : Catch : End Try
                      Try : janela.Dispose() : Catch : End Try
                  Next
              End Sub, falhas)
        FecharBancoDaSessao(arquivo)
    End Sub

    ''' <summary>
    ''' Runs the action while a timer closes the message boxes and dialogs it opens (their modal loop
    ''' runs the timer); returns their texts ("modal:" and the class for a dialog) and, in falhas,
    ''' what the action or a window message of the screens threw.
    ''' </summary>
    Private Shared Function Rodar(acao As Action, ByRef falhas As List(Of Exception)) As List(Of String)
        Dim lista As New List(Of Exception)
        Dim vistas As New List(Of String)
        Dim guarda As Threading.ThreadExceptionEventHandler = Sub(o, ev) lista.Add(ev.Exception)
        AddHandler Application.ThreadException, guarda
        Using relogio As New Timer() With {.Interval = 50}
            AddHandler relogio.Tick,
                Sub()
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
                Application.DoEvents()
            Catch ex As Exception
                lista.Add(ex)
            Finally
                relogio.Stop()
                RemoveHandler Application.ThreadException, guarda
            End Try
        End Using
        falhas = lista
        Return vistas
    End Function

    Private Sub Anotar(passo As String, textos As List(Of String), falhas As List(Of Exception))
        saida.WriteLine(passo & ": " & String.Join(" || ", textos) & " / falhas: " & String.Join(" || ", falhas.Select(Function(x) x.GetType().Name & " " & x.Message & If(x.InnerException Is Nothing, "", " <- " & x.InnerException.Message))))
    End Sub

    ''' <summary>
    ''' RecordEditForm3 (dispatcher code #1276643613): the dispatcher refuses it at the licence
    ''' (edition 0); opened as the dispatcher opens it once access passes, it is shown and its
    ''' set-up reads settings by hidden names (SQL error box). Save: SaveRecord asks the access of a
    ''' user of its own ("Já fale."), whose role is read with hidden table names (SQL error): the
    ''' no-access message (#1276682625) ends it before any write. Read: LoadRecord sends the keys
    ''' (product code and the number box, filled through GetRecordCodeBox as BatchGenerationForm
    ''' does) in SQL of hidden words, finds nothing and, clearing the form, stops at a hidden
    ''' default time (DatePicker.SetTime, FormatException). Delete (the delete button's handler)
    ''' stops at the licence (edition message #1276683099).
    ''' </summary>
    <Fact>
    Public Sub RecordEditForm3_DespachoGravarLerApagar()
        Dim sessao As String = AbrirSessao()
        Try
            Dim falhas As List(Of Exception) = Nothing
            Dim codigo As String = StringResources.GetCachedString(1276643613)
            Dim textos = Rodar(Sub() FormStateHelpers.OpenScreenByCode(False, codigo), falhas)
            Anotar("despacho", textos, falhas)
            Assert.Empty(falhas)
            Assert.Contains(textos, Function(t) t.Contains("#1276683099"))
            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is RecordEditForm3)

            Dim tela As RecordEditForm3 = Nothing
            textos = Rodar(Sub()
                               tela = Quadatro.Recursos.My.MyProject.Forms.RecordEditForm3
                               FormStateHelpers.ShowOrActivateForm(tela, False, False, True, True, String.Empty, 0, DialogResult.None)
                           End Sub, falhas)
            Anotar("abrir", textos, falhas)
            Assert.Empty(falhas)
            Assert.True(tela.Visible)
            Assert.Contains(textos, Function(t) t.Contains("SQL") AndAlso t.Contains("#"))

            textos = Rodar(Sub()
                               tela.GetProductCodeBox().Text = "1"
                               tela.GetRecordCodeBox().Text = "5"
                               tela._saveButton.PerformClick()
                           End Sub, falhas)
            Anotar("gravar", textos, falhas)
            Assert.Empty(falhas)
            Assert.Contains(textos, Function(t) t.Contains("SQL"))
            Assert.Contains("#1276682625", textos.Last())

            textos = Rodar(Sub() tela.LoadRecord(), falhas)
            Anotar("ler", textos, falhas)
            ' The number box the caller filled is the key LoadRecord reads ("#1276526782" & 5).
            Assert.Contains(textos, Function(t) t.Contains("#12765267825"))
            Assert.Single(falhas)
            Assert.IsType(Of FormatException)(falhas(0))
            Assert.Contains("DatePicker.SetTime", falhas(0).StackTrace)

            textos = Rodar(Sub() tela._deleteButton.PerformClick(), falhas)
            Anotar("apagar", textos, falhas)
            Assert.Empty(falhas)
            Assert.Equal(1, textos.Count)
            Assert.Contains("#1276683099", textos(0))
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' RecordEditorForm5 (dispatcher code #1276646232, the register other screens open to show a
    ''' code): the dispatcher refuses it at the licence; opened as the dispatcher opens it once access
    ''' passes (the InitializeComponent written for it), it is shown. Save and delete (the buttons
    ''' wired to OnSaveClicked and OnSaveClick) stop at the same licence check (#1276683099). Read:
    ''' the code a caller puts in (CustomerCodeBox, as RateCalculatorForm does) is the key the load
    ''' sends in SQL of hidden words ("#1276122324" & 7); nothing is found and, clearing the form, the
    ''' load stops selecting the first item of a combo that no code fills (the form's set-up is in no
    ''' piece).
    ''' </summary>
    <Fact>
    Public Sub RecordEditorForm5_DespachoGravarLerApagar()
        Dim sessao As String = AbrirSessao()
        Try
            Dim falhas As List(Of Exception) = Nothing
            Dim codigo As String = StringResources.GetCachedString(1276646232)
            Dim textos = Rodar(Sub() FormStateHelpers.OpenScreenByCode(False, codigo), falhas)
            Anotar("despacho", textos, falhas)
            Assert.Empty(falhas)
            Assert.Contains(textos, Function(t) t.Contains("#1276683099"))
            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is RecordEditorForm5)

            Dim tela As RecordEditorForm5 = Nothing
            textos = Rodar(Sub()
                               tela = Quadatro.Recursos.My.MyProject.Forms.RecordEditorForm5
                               FormStateHelpers.ShowOrActivateForm(tela, False, False, True, True, String.Empty, 0, DialogResult.None)
                           End Sub, falhas)
            Anotar("abrir", textos, falhas)
            Assert.Empty(falhas)
            Assert.True(tela.Visible)

            textos = Rodar(Sub()
                               tela.CustomerCodeBox.Text = "7"
                               tela.NoteBox.Text = "Cliente"
                               tela.SaveButton.PerformClick()
                           End Sub, falhas)
            Anotar("gravar", textos, falhas)
            Assert.Empty(falhas)
            Assert.Equal(1, textos.Count)
            Assert.Contains("#1276683099", textos(0))

            textos = Rodar(Sub() GetType(RecordEditorForm5).GetMethod("ReloadRecord", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tela, Nothing), falhas)
            Anotar("ler", textos, falhas)
            Assert.Contains(textos, Function(t) t.Contains("#12761223247"))
            Assert.Single(falhas)
            Assert.IsType(Of ArgumentOutOfRangeException)(falhas(0).InnerException)
            Assert.Contains("ComboBox", falhas(0).InnerException.StackTrace)

            textos = Rodar(Sub() tela.DeleteButton.PerformClick(), falhas)
            Anotar("apagar", textos, falhas)
            Assert.Empty(falhas)
            Assert.Equal(1, textos.Count)
            Assert.Contains("#1276683099", textos(0))
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' RecordEditForm2 (dispatcher code #1276646869): the dispatcher refuses it at the licence;
    ''' opened as the dispatcher opens it once access passes (the InitializeComponent written for it),
    ''' it is shown and its set-up (Initialize, from the load handler) runs to its end. Save and delete (the buttons wired to OnSaveClick and
    ''' DeleteRecord) stop at the licence check (#1276683099). Read: the code callers put in
    ''' (GetQuickSearchTextBox, as SelectionForm does) is the key LoadRecord sends in SQL of hidden
    ''' words ("#1277018317" & 9); it then stops converting to a date a text joined from hidden
    ''' strings.
    ''' </summary>
    <Fact>
    Public Sub RecordEditForm2_DespachoGravarLerApagar()
        Dim sessao As String = AbrirSessao()
        Try
            Dim falhas As List(Of Exception) = Nothing
            Dim codigo As String = StringResources.GetCachedString(1276646869)
            Dim textos = Rodar(Sub() FormStateHelpers.OpenScreenByCode(False, codigo), falhas)
            Anotar("despacho", textos, falhas)
            Assert.Empty(falhas)
            Assert.Contains(textos, Function(t) t.Contains("#1276683099"))
            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is RecordEditForm2)

            Dim tela As RecordEditForm2 = Nothing
            textos = Rodar(Sub()
                               tela = Quadatro.Recursos.My.MyProject.Forms.RecordEditForm2
                               FormStateHelpers.ShowOrActivateForm(tela, False, False, True, True, String.Empty, 0, DialogResult.None)
                           End Sub, falhas)
            Anotar("abrir", textos, falhas)
            Assert.True(tela.Visible)
            Assert.Empty(falhas)

            textos = Rodar(Sub()
                               tela.GetQuickSearchTextBox().Text = "9"
                               tela.saveButton.PerformClick()
                           End Sub, falhas)
            Anotar("gravar", textos, falhas)
            Assert.Empty(falhas)
            Assert.Equal(1, textos.Count)
            Assert.Contains("#1276683099", textos(0))

            textos = Rodar(Sub() GetType(RecordEditForm2).GetMethod("LoadRecord", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tela, New Object() {Nothing, EventArgs.Empty}), falhas)
            Anotar("ler", textos, falhas)
            Assert.Contains(textos, Function(t) t.Contains("#12770183179"))
            Assert.Single(falhas)
            Assert.IsType(Of InvalidCastException)(falhas(0).InnerException)
            Assert.Contains("#1276828391", falhas(0).InnerException.Message)

            textos = Rodar(Sub() tela.deleteButton.PerformClick(), falhas)
            Anotar("apagar", textos, falhas)
            Assert.Empty(falhas)
            Assert.Equal(1, textos.Count)
            Assert.Contains("#1276683099", textos(0))
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

End Class
