Imports System.Reflection
Imports Quadatro.Recursos

''' <summary>
''' 004: the fiscal exports built on InvoiceBuilder, through the program's own path: the
''' fiscal export screen (ReportFilterForm6, shown as the dispatch shows it) hands the period to
''' ReportExporter, which has InvoiceBuilder gather the period's documents and then writes the file
''' of the chosen mode. The tests begin behind the licence check (its stand-in always refuses):
''' they set up what the login would have set (the session's database, a SQLite file made here
''' holding a sale, the licence object with no licence restored, the progress popup).
''' </summary>
Public Class InvoiceBuilderTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    Private Shared ReadOnly Inicio As New Date(2026, 12, 1)
    Private Shared ReadOnly Fim As New Date(2026, 12, 31)

    ''' <summary>The session as the login leaves it, on a database holding one sale of the period.</summary>
    Private Shared Function AbrirSessao() As String
        Dim arquivo As String = AbrirSessaoLicenciada("g2i", NORRARA.Licencas.Lorrania.EdicoesQuadatro.Plus)
        AppSession.ProgressPopup = New NORRARA.Visual.PopUpProgress()
        Dim db As NORRARA.Dados.BaseDadosX = CType(AppSession.GetDatabase(), NORRARA.Dados.BaseDadosX)
        ' The sale: one NF-e of two items to a customer, in the period.
        Dim rs As NORRARA.Dados.Recordset = Nothing
        db.TBExecutaSql("CREATE TABLE NotasFiscais (Serie VARCHAR(3), Numero INTEGER, Emissao DATE, Cliente INTEGER, Chave VARCHAR(44), Total DOUBLE)", rs, "", False, "", False)
        db.TBExecutaSql("INSERT INTO NotasFiscais VALUES ('1', 123, '2026-12-14', 7, '35261211222333000181550010000001231123456780', 100)", rs, "", False, "", False)
        db.TBExecutaSql("CREATE TABLE ItensNota (Serie VARCHAR(3), Numero INTEGER, Item INTEGER, Produto VARCHAR(10), CFOP VARCHAR(4), Quantidade DOUBLE, Unitario DOUBLE)", rs, "", False, "", False)
        db.TBExecutaSql("INSERT INTO ItensNota VALUES ('1', 123, 1, 'P1', '5102', 2, 50)", rs, "", False, "", False)
        ' The writers put their files on the desktop.
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Return arquivo
    End Function

    Private Shared Sub FecharSessao(arquivo As String)
        FecharJanelasESessao(arquivo)
    End Sub

    ''' <summary>A window's type, title and every text its controls show.</summary>
    Private Shared Function Texto(janela As Form) As String
        Dim t As String = janela.GetType().Name & ": " & janela.Text
        Dim pilha As New Stack(Of Control)(janela.Controls.Cast(Of Control)())
        While pilha.Count > 0
            Dim c As Control = pilha.Pop()
            If c.Text <> "" Then t &= " | " & c.Text
            For Each f As Control In c.Controls : pilha.Push(f) : Next
        End While
        ' Mono's message box draws its text: it is read from the box's own fields.
        For Each campo As FieldInfo In janela.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(f) f.FieldType Is GetType(String))
            Dim v As String = CStr(campo.GetValue(janela))
            If Not String.IsNullOrEmpty(v) AndAlso v <> janela.Text Then t &= " | " & v
        Next
        Return t
    End Function

    ''' <summary>Janelas.Caixas, keeping each box's whole text (Texto).</summary>
    Private Shared Function CaixasComTexto(acao As Action) As List(Of String)
        Dim vistas As New List(Of String)
        Using relogio As New Timer() With {.Interval = 100}
            AddHandler relogio.Tick, Sub()
                                         For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                             vistas.Add(Texto(janela))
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
    ''' NF-e XML of the period's sales (the screen's mode 4): ReportExporter.ExportXml has
    ''' InvoiceBuilder gather the documents as the program calls it (BuildReport, a new builder whose
    ''' events ReportExporter forwards), then hands them to FiscalReportExporter. The builder runs
    ''' every step to its end (the statuses it reports, each a hidden text), but the sale written
    ''' here never reaches it: its query of the period's documents is a hidden string
    ''' (#1275710689 ...), so no document line comes back, and the company's own data (read under
    ''' hidden keys) stays empty. FiscalReportExporter then writes its file on the desktop up to
    ''' the closing TT record, whose hidden record codes overflow its padding (ArgumentException from
    ''' Space; ReportExporterTests shows the file).
    ''' </summary>
    <Fact>
    Public Sub NotaFiscal_XmlDaVenda_InvoiceBuilderParaNaConsultaOculta()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim rs As NORRARA.Dados.Recordset = Nothing
            Assert.Equal(1, AppSession.GetDatabase().TBExecutaSql("SELECT * FROM NotasFiscais", rs, "", True, "", False))
            Dim exportador As New ReportExporter()
            Dim passos As New List(Of String)
            exportador.AddProgressChanged(Sub(p, s) passos.Add(p & ":" & s))
            exportador.AddMessage(Sub(s) passos.Add(s))
            Dim dados As InvoiceBuilder.InvoiceData = Nothing
            Dim caixas As List(Of String) = CaixasComTexto(Sub() dados = exportador.BuildReport(Inicio, Fim, False, False, False, False, New String() {}))
            For Each p In passos : saida.WriteLine("step: " & p) : Next
            For Each c In caixas : saida.WriteLine("box: " & c) : Next
            ' Every step of the builder, in its order, up to the export batches (its last step).
            Dim esperados As String() = {"10:" & StringResources.GetCachedString(1275711318), StringResources.GetCachedString(1276780757),
                                         StringResources.GetCachedString(1275710637), StringResources.GetCachedString(1275710073),
                                         StringResources.GetCachedString(1275713348), StringResources.GetCachedString(1275713373),
                                         StringResources.GetCachedString(1275712839), StringResources.GetCachedString(1275712506),
                                         StringResources.GetCachedString(1276672514), StringResources.GetCachedString(1276669876)}
            Assert.Equal(esperados, passos.Where(Function(p) esperados.Contains(p)).ToArray())
            ' The query of the period's sales is hidden: SQLite refuses it, so the sale is never read.
            Assert.Contains(caixas, Function(c) c.Contains("near ""#1275710689"""))
            Assert.Equal(Inicio, dados.PeriodStart)
            Assert.Equal(Fim, dados.PeriodEnd)
            Assert.Empty(dados.ItemSet.Lines)
            Assert.Empty(dados.ProductSetData.Lines)
            Assert.Empty(dados.ItemRecords)
            Assert.True(String.IsNullOrEmpty(dados.Header.CompanyName))
            Assert.NotNull(dados.Export.Statements)
            ' The file of the mode: the builder's data go to FiscalReportExporter, which stops at its TT record.
            Dim msg As String = ""
            Dim erro As Exception = Record.Exception(Sub() Janelas.Caixas(Sub() exportador.ExportXml(Inicio, Fim, "", "", False, msg, False, True, False)))
            saida.WriteLine("ExportXml: " & If(erro Is Nothing, "-", erro.ToString()))
            Assert.IsType(Of ArgumentException)(erro)
            Assert.Contains("FiscalReportExporter.WriteFiscalReport", erro.StackTrace)
        Finally
            Try : IO.File.Delete(NORRARA.Arquivos.RetornaPastaDesktop() & "_20261201_20261231.txt") : Catch : End Try
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The fiscal text files from the screen: ReportFilterForm6 shown as the dispatch shows it once
    ''' its check has passed (code #1276643437: the dispatch lets only Pro and Plus in, myg, and the
    ''' licence catalogue asks Corporativo, which neither reaches; edition Plus lists the modes; its
    ''' Load stops in Initialize at a date read under a hidden key, after the modes are listed).
    ''' Mode 5 (ReportExporter.ExportTextFile) runs InvoiceBuilder on the period (each
    ''' step's status shows in the progress window, each hidden query in an error box) and hands its
    ''' data to FiscalReportExporter2, which finds no payment entry to export (the builder read
    ''' none) and writes nothing: the screen shows its failure text (#1275715809) in its error box.
    ''' Mode 3 (ReportExporter.ExportDocument, FiscalTextExporter's file) first lists the items to
    ''' export with a hidden query (#1275722132 ...), then runs the builder, and FiscalTextExporter
    ''' writes the period's file and zips it on the desktop: the screen names the zip in its message.
    ''' </summary>
    <Fact>
    Public Sub TextoFiscal_PelaTelaDoDespacho_Modo5SemEntradasModo3ZipaOArquivo()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim vistas As New List(Of String)
            Dim erros As New List(Of Exception)
            Dim modos As New Queue(Of String)({"5", "3"})
            Dim clicando As Boolean = False
            Dim aoErro As System.Threading.ThreadExceptionEventHandler = Sub(o, e) erros.Add(e.Exception)
            AddHandler Application.ThreadException, aoErro
            Using relogio As New Timer() With {.Interval = 100}
                AddHandler relogio.Tick,
                    Sub()
                        For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                            Dim tela As ReportFilterForm6 = TryCast(janela, ReportFilterForm6)
                            If tela IsNot Nothing Then
                                If clicando OrElse Not tela.Enabled Then Continue For
                                If modos.Count = 0 Then tela.Close() : Continue For
                                Dim modo As String = modos.Dequeue()
                                tela.StartDatePicker.Value = Inicio
                                tela.EndDatePicker.Value = Fim
                                ' The mode is the item whose text starts with its number (the screen reads Val of it).
                                tela.ModeSelector.SelectedIndex = tela.ModeSelector.Items.Cast(Of Object)().ToList().FindIndex(Function(i) CStr(i).StartsWith(modo))
                                vistas.Add("mode " & modo)
                                clicando = True
                                ' The click runs from the message loop, so this timer keeps closing the boxes it opens.
                                tela.BeginInvoke(New Action(Sub()
                                                                Try
                                                                    tela.GenerateButton.PerformClick()
                                                                Catch ex As Exception
                                                                    erros.Add(ex)
                                                                    tela.Enabled = True
                                                                End Try
                                                                clicando = False
                                                            End Sub))
                                Continue For
                            End If
                            vistas.Add(Texto(janela))
                            janela.Close()
                        Next
                    End Sub
                relogio.Start()
                FormStateHelpers.ShowOrActivateForm(Quadatro.Recursos.My.MyProject.Forms.ReportFilterForm6, True, False, True, True, String.Empty, 0, DialogResult.None)
                Application.DoEvents()
                relogio.Stop()
            End Using
            RemoveHandler Application.ThreadException, aoErro
            For Each v In vistas : saida.WriteLine("box: " & v) : Next
            For Each e In erros
                saida.WriteLine("exception: " & e.GetType().Name & ": " & e.Message)
                saida.WriteLine(String.Join(vbLf, If(e.StackTrace, "").Split(CChar(vbLf)).Where(Function(l) l.Contains("Quadatro.Recursos")).Take(3)))
            Next
            Assert.Empty(modos)
            Dim depois5 As List(Of String) = vistas.SkipWhile(Function(v) v <> "mode 5").Skip(1).TakeWhile(Function(v) v <> "mode 3").ToList()
            Assert.Contains(depois5, Function(v) v.Contains(StringResources.GetCachedString(1275715809)))
            Dim depois3 As List(Of String) = vistas.SkipWhile(Function(v) v <> "mode 3").Skip(1).ToList()
            Assert.Contains(depois3, Function(v) v.Contains("near ""#1275722132"""))
            Assert.Contains(depois3, Function(v) v.Contains(StringResources.GetCachedString(1276669876)))
            Dim zip As String = CStr(AppSession.Session.FeatureFlags.myd()) & " - 01.12.2026 #31.12.2026.ZIP"
            Assert.Contains(depois3, Function(v) v.Contains(StringResources.GetCachedString(1275720981) & zip & StringResources.GetCachedString(1276641638)))
            Assert.True(IO.File.Exists(NORRARA.Arquivos.RetornaPastaDesktop() & zip))
            ' The only exception is the Load's (above); the exports raise none.
            Assert.DoesNotContain(erros, Function(e) If(e.StackTrace, "").Contains("Export"))
        Finally
            Try : IO.File.Delete(NORRARA.Arquivos.RetornaPastaDesktop() & CStr(AppSession.Session.FeatureFlags.myd()) & " - 01.12.2026 #31.12.2026.ZIP") : Catch : End Try
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' InvoiceBuilder.BuildCfopTotals takes the distinct CFOP/CST/rate triples with Distinct(), which
    ''' hashes each Triple: equal triples fold into one and the hash does not overflow.
    ''' </summary>
    <Fact>
    Public Sub Triple_Distinct_JuntaTriplosIguais()
        Dim valores = {New Triple(Of String, String, Double)("5102", "00", 18.0), New Triple(Of String, String, Double)("5102", "00", 18.0), New Triple(Of String, String, Double)("6102", "10", 12.0)}
        Assert.Equal(2, valores.Distinct().Count())
    End Sub

End Class
