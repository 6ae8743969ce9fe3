Imports System.Reflection
Imports Quadatro.Recursos

''' <summary>
''' SearchForm4 (the document screen), made as the program makes it, on a new
''' SQLite session; its private steps are called as the screen's buttons call them.
''' </summary>
Public Class SearchForm4Tests

    Private Shared Function Chama(alvo As Object, nome As String, ParamArray args() As Object) As Exception
        Dim metodo As MethodInfo = alvo.GetType().GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).First(Function(m) m.Name = nome AndAlso m.GetParameters().Length = args.Length)
        Try
            metodo.Invoke(alvo, args)
            Return Nothing
        Catch ex As TargetInvocationException
            Return ex.InnerException
        End Try
    End Function

    ''' <summary>A save with a number too large for the record key fails, and the screen stays usable.</summary>
    <Fact>
    Public Sub GravarComNumeroGrandeDeixaATelaHabilitada()
        Dim arquivo As String = AbrirSessaoSemLicenca("documento")
        Try
            Dim tela As SearchForm4 = Nothing
            Caixas(Sub() tela = New SearchForm4())
            tela.SearchKeyTextBox.Text = "NF"
            tela.ValueTextBox.Text = "1e10"
            Dim erro As Exception = Nothing
            Caixas(Sub() erro = Chama(tela, "TrySave", False, True))
            Assert.Null(erro)
            Assert.True(tela.Enabled)
            tela.Dispose()
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

    ''' <summary>With no payment type chosen, the hidden amount is not taken off the balance shown.</summary>
    <Fact>
    Public Sub SaldoIgnoraValorDoPagamentoSemTipo()
        Dim arquivo As String = AbrirSessaoSemLicenca("documento")
        Try
            Dim tela As SearchForm4 = Nothing
            Caixas(Sub() tela = New SearchForm4())
            tela.ComboGroup.Items.AddRange(New Object() {"-", "Dinheiro"})
            tela.ComboGroup.SelectedIndex = 1
            tela.TextBoxAmount.Text = "150"
            tela.ComboGroup.SelectedIndex = 0
            tela.VisualTextBox20.Text = "500"
            tela.DiscountValueBox.Text = "100"
            Assert.Null(Chama(tela, "UpdateBalanceLabel"))
            Assert.EndsWith(NORRARA.Formatacao.Formata_Numeros(400.0, 2, False, String.Empty), tela.LabelFrom.Text)
            tela.Dispose()
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

    ''' <summary>A key with an apostrophe goes into the item picker's query with the apostrophe doubled, as a text in quotes takes it.</summary>
    <Fact>
    Public Sub EscolherItemLevaChaveComApostrofoAoSql()
        Dim arquivo As String = AbrirSessaoSemLicenca("documento")
        Try
            Dim tela As SearchForm4 = Nothing
            Caixas(Sub() tela = New SearchForm4())
            tela.SearchKeyTextBox.Text = "D'Ávila"
            tela.ValueTextBox.Text = "7"
            Dim erro As Exception = Nothing
            Caixas(Sub() erro = Chama(tela, "PickAndFillItem"))
            Assert.Null(erro)
            Assert.Contains("D''Ávila", AppSession.GetDatabase().UltimaInstrucaoSQL())
            tela.Dispose()
        Finally
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

End Class
