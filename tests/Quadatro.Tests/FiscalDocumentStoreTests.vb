Imports System.Reflection
Imports Quadatro.Recursos

''' <summary>
''' 004: the fiscal document store (AccessChecker2, no class in the sources): the one job of it
''' that real code does. InvoiceBuilder loads each of the period's documents read with their record
''' (BuildInvoiceData's second list, AppendCfopSummary) through AccessChecker2.LoadDocument(record,
''' number, series, document, message, show message), which hands on to FiscalNoteService.FillDocument.
''' Through BuildInvoiceData the call is not reached today: the builder's own query of the period's
''' documents is a hidden string (InvoiceBuilderTests), so the tests make the builder's call themselves,
''' behind the licence, on the session's SQLite database (Janelas.AbrirBancoDaSessao).
''' </summary>
Public Class FiscalDocumentStoreTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>Janelas.Caixas, also reading the text Mono's message box keeps in its own fields.</summary>
    Private Shared Function CaixasComTexto(acao As Action) As List(Of String)
        Dim vistas As New List(Of String)
        Using relogio As New Timer() With {.Interval = 100}
            AddHandler relogio.Tick, Sub()
                                         For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                             Dim t As String = janela.Text
                                             For Each campo As FieldInfo In janela.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(f) f.FieldType Is GetType(String))
                                                 t &= " | " & CStr(campo.GetValue(janela))
                                             Next
                                             vistas.Add(t)
                                             janela.Close()
                                         Next
                                     End Sub
            relogio.Start()
            acao()
            relogio.Stop()
        End Using
        Return vistas
    End Function

    ''' <summary>
    ''' The builder's call for a document of its second list (record 7, number "1", series 123, show
    ''' message) reaches FillDocument: its query of the record is a hidden string (#1276381375 ...), so
    ''' the database refuses it (its error box), no record is found, and FillDocument returns False with its own not-found box
    ''' (its hidden texts around the number and series, in its order). The placeholder threw instead.
    ''' AppendCfopSummary's call (show message False) gets the same False with no box.
    ''' </summary>
    <Fact>
    Public Sub InvoiceBuilder_DocumentoPorLoadDocument_ChegaAFillDocumentEParaNaConsultaOculta()
        Dim arquivo As String = AbrirBancoDaSessao("g2d")
        Try
            Dim checker As New AccessChecker2()
            Dim nota As New FiscalTextWriter.Document()
            Dim mensagem As String = String.Empty
            Dim achou As Boolean = True
            Dim caixas As List(Of String) = CaixasComTexto(Sub() achou = checker.LoadDocument(7, "1", 123, nota, mensagem, True))
            For Each c In caixas : saida.WriteLine("box: " & c) : Next
            Assert.False(achou)
            ' The database's error box on FillDocument's query, then FillDocument's not-found box.
            Assert.Contains(caixas, Function(c) c.Contains(StringResources.GetCachedString(1276381375) & "1"))
            Dim naoAchada As String = StringResources.GetCachedString(1276380477) & "1" & StringResources.GetCachedString(1276362861) & "123" & StringResources.GetCachedString(1276380442)
            Assert.Contains(caixas, Function(c) c.Contains(naoAchada))

            achou = True
            caixas = CaixasComTexto(Sub() achou = checker.LoadDocument(7, "1", 123, nota, mensagem, False))
            Assert.False(achou)
            Assert.DoesNotContain(caixas, Function(c) c.Contains(naoAchada))
        Finally
            FecharBancoDaSessao(arquivo)
        End Try
    End Sub

End Class
