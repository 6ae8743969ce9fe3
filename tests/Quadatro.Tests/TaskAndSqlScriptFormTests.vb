Imports Quadatro.Recursos

''' <summary>TaskForm and SqlScriptForm: what a user sees, through the program's own screens.</summary>
Public Class TaskAndSqlScriptFormTests

    ''' <summary>
    ''' TaskForm: choosing the third kind ("Ambos") hides and unticks the urgent box, and choosing
    ''' the first kind shows it again.
    ''' </summary>
    <Fact>
    Public Sub TaskForm_TerceiroTipoEscondeEDesmarcaUrgente()
        Dim arquivo As String = AbrirSessaoSemLicenca("tarefa")
        Try
            Dim tela As TaskForm = Nothing
            Caixas(Sub()
                       tela = New TaskForm()
                       tela.Initialize(True)
                   End Sub)
            tela.UrgentCheck.Checked = True
            tela.KindCombo.SelectedIndex = 2
            Assert.False(tela.UrgentCheck.Visible)
            Assert.False(tela.UrgentCheck.Checked)
            tela.KindCombo.SelectedIndex = 0
            Assert.True(tela.UrgentCheck.Enabled)
            tela.Dispose()
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' TaskForm: each task type gets its own fields. "Documentação" (type 2) asks for no client
    ''' row, "Telefone" (type 4) does.
    ''' </summary>
    <Fact>
    Public Sub TaskForm_TipoDeTarefaMudaOsCampos()
        Dim arquivo As String = AbrirSessaoSemLicenca("tarefa")
        Try
            Dim tela As TaskForm = Nothing
            Caixas(Sub()
                       tela = New TaskForm()
                       tela.Initialize(True)
                   End Sub)
            Dim indice = Function(nome As String) tela.TaskTypeCombo.Items.Cast(Of Object)().ToList().FindIndex(Function(i) CStr(i).EndsWith(nome))
            tela.TaskTypeCombo.SelectedIndex = indice("Documentação")
            Assert.False(tela.SecondaryCodeBox.Enabled)
            tela.TaskTypeCombo.SelectedIndex = indice("Telefone")
            Assert.True(tela.SecondaryCodeBox.Enabled)
            tela.Dispose()
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

    ''' <summary>SqlScriptForm: an RTF script run with the second print mode chosen is previewed in landscape.</summary>
    <Fact>
    Public Sub SqlScriptForm_SegundoModoImprimeRtfEmPaisagem()
        Dim arquivo As String = AbrirSessaoSemLicenca("tarefa")
        Try
            Dim tela As SqlScriptForm = Nothing
            Caixas(Sub() tela = New SqlScriptForm())
            tela.Initialize(True)
            tela.PrintModeCombo.SelectedIndex = 1
            tela.ScriptBox.Text = "{\rtf1 Teste de impressao}"
            Dim previa As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            Caixas(Sub() GetType(SqlScriptForm).GetMethod("RunButton_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tela, {tela.RunButton, EventArgs.Empty}))
            Dim modo As Object = GetType(PrintPreviewForm).GetField("_printMode", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(previa)
            Assert.Equal(NORRARA.Visual.ModosImpressao.Landscape, CType(modo, NORRARA.Visual.ModosImpressao))
            tela.Dispose()
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

End Class
