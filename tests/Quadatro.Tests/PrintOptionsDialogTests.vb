Imports Quadatro.Recursos

''' <summary>
''' 004's print-mode dialog (PrintOptionsDialog, as ReportHelper.SelectPrintMode shows it), behind the
''' licence check (its stand-in always refuses): the session a licensed login leaves.
''' </summary>
Public Class PrintOptionsDialogTests

    ''' <summary>
    ''' With printer output the dialog's Load fills the printer list and selects its tab: once shown,
    ''' the list is visible there, so the user can pick a printer (the machine may have none: that
    ''' message is closed).
    ''' </summary>
    <Fact>
    Public Sub ModoImpressora_MostraAListaDeImpressoras()
        Dim arquivo As String = AbrirSessaoLicenciada("g5po", NORRARA.Licencas.Lorrania.EdicoesQuadatro.Basica)
        Dim modoAntes As NORRARA.Visual.TiposSaida = AppSession.OutputMode
        Try
            AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora
            AppSession.DefaultPrinter = NORRARA.Impressao.Printer.GetDefaultWindowsPrinter
            Dim dialogo As New PrintOptionsDialog
            Dim listaVisivel As Boolean? = Nothing
            AddHandler dialogo.Shown, Sub() listaVisivel = dialogo.printerList.Visible
            Using relogio As New Timer() With {.Interval = 100}
                AddHandler relogio.Tick,
                    Sub()
                        For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                            If janela IsNot dialogo Then
                                janela.Close()
                            ElseIf listaVisivel IsNot Nothing Then
                                janela.DialogResult = DialogResult.Cancel
                            End If
                        Next
                    End Sub
                relogio.Start()
                dialogo.ShowPrintDialog(True, True, Nothing, String.Empty, False, False)
                relogio.Stop()
            End Using
            Assert.True(listaVisivel)
        Finally
            AppSession.OutputMode = modoAntes
            FecharJanelasESessao(arquivo)
        End Try
    End Sub

End Class
