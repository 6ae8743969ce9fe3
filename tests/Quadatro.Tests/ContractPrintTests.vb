Imports System.Reflection
Imports Quadatro.Recursos

''' <summary>
''' 004's contract printing (ContractForm's print button), on a SQLite database made here; the test
''' begins behind the licence check, with the session a login leaves.
''' </summary>
Public Class ContractPrintTests

    ''' <summary>
    ''' The print button runs the preview routine with the output set to the printer and sets the
    ''' screen output back afterwards. The routine stops at its check that the contract exists (a
    ''' hidden table name); the mode is read while its message box is open.
    ''' </summary>
    <Fact>
    Public Sub ContractForm_ImprimirUsaAImpressoraEVoltaATela()
        Dim arquivo As String = AbrirSessaoSemLicenca("ct")
        Try
            Dim tela As New ContractForm()
            Dim modos As New List(Of NORRARA.Visual.TiposSaida)
            AppSession.OutputMode = NORRARA.Visual.TiposSaida.Tela
            Using relogio As New System.Windows.Forms.Timer() With {.Interval = 20}
                AddHandler relogio.Tick, Sub() modos.Add(AppSession.OutputMode)
                relogio.Start()
                Caixas(Sub() GetType(ContractForm).GetMethod("OnPrintClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tela, New Object() {Nothing, EventArgs.Empty}))
            End Using
            Assert.NotEmpty(modos)
            Assert.All(modos, Sub(m) Assert.Equal(NORRARA.Visual.TiposSaida.Impressora, m))
            Assert.Equal(NORRARA.Visual.TiposSaida.Tela, AppSession.OutputMode)
            tela.Dispose()
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

End Class
