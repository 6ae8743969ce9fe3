Imports System.Reflection
Imports Quadatro.Recursos

''' <summary>
''' 004: the period's text files, through the program's own caller. ReportFilterForm6
''' (the fiscal export screen) hands the period to ReportExporter, which has InvoiceBuilder gather
''' the period's documents and hands them to the writer of the chosen mode: mode 2 TextReportWriter
''' (ExportWorkbook), mode 3 FiscalTextExporter (ExportDocument), mode 4 FiscalReportExporter
''' (ExportXml). The tests call ReportExporter with the arguments the screen passes, behind the
''' licence check (its stand-in always refuses): they set up what the login would have set (the
''' session's database, a SQLite file made here holding a sale of the period, the licence object with
''' no licence restored, the progress popup). InvoiceBuilder's queries are hidden strings, so the
''' sale never reaches the files: each file holds what the writer writes for an empty period.
''' The files are zipped (or written) on the desktop, which the tests make where it is missing.
''' </summary>
Public Class ReportExporterTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    Private Shared ReadOnly Inicio As New Date(2026, 12, 1)
    Private Shared ReadOnly Fim As New Date(2026, 12, 31)

    ''' <summary>The session as the login leaves it, on a database holding one sale of the period.</summary>
    Private Shared Function AbrirSessao() As String
        Dim arquivo As String = AbrirSessaoLicenciada("g5e", NORRARA.Licencas.Lorrania.EdicoesQuadatro.Plus)
        ' The licence's alias, which the screen passes as the files' name (FeatureFlags.myd()).
        Dim campo As FieldInfo = GetType(LicenseManager).GetField("BDL", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim dados As NORRARA.Licencas.Lorrania.LicencasQuadatro = CType(campo.GetValue(AppSession.CurrentState.Issuer), NORRARA.Licencas.Lorrania.LicencasQuadatro)
        dados.Alias = "g5e"
        campo.SetValue(AppSession.CurrentState.Issuer, dados)
        AppSession.ProgressPopup = New NORRARA.Visual.PopUpProgress()
        Dim db As NORRARA.Dados.BaseDadosX = CType(AppSession.GetDatabase(), NORRARA.Dados.BaseDadosX)
        Dim rs As NORRARA.Dados.Recordset = Nothing
        db.TBExecutaSql("CREATE TABLE NotasFiscais (Serie VARCHAR(3), Numero INTEGER, Emissao DATE, Cliente INTEGER, Total DOUBLE)", rs, "", False, "", False)
        db.TBExecutaSql("INSERT INTO NotasFiscais VALUES ('1', 123, '2026-12-14', 7, 100)", rs, "", False, "", False)
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Return arquivo
    End Function

    Private Shared Sub FecharSessao(arquivo As String)
        FecharJanelasESessao(arquivo)
    End Sub

    ''' <summary>A window's type, title and every text its controls and fields show (Mono's message box draws its text).</summary>
    Private Shared Function Texto(janela As Form) As String
        Dim t As String = janela.GetType().Name & ": " & janela.Text
        Dim pilha As New Stack(Of Control)(janela.Controls.Cast(Of Control)())
        While pilha.Count > 0
            Dim c As Control = pilha.Pop()
            If c.Text <> "" Then t &= " | " & c.Text
            For Each f As Control In c.Controls : pilha.Push(f) : Next
        End While
        For Each campo As FieldInfo In janela.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(f) f.FieldType Is GetType(String))
            Dim v As String = CStr(campo.GetValue(janela))
            If Not String.IsNullOrEmpty(v) AndAlso v <> janela.Text Then t &= " | " & v
        Next
        Return t
    End Function

    ''' <summary>Runs the action while a timer reads and closes every window it opens; what it throws is kept in erro.</summary>
    Private Function Executar(acao As Action, ByRef erro As Exception) As List(Of String)
        Dim vistas As New List(Of String)
        Dim e As Exception = Nothing
        Using relogio As New Timer() With {.Interval = 100}
            AddHandler relogio.Tick, Sub()
                                         For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                             vistas.Add(Texto(janela))
                                             janela.Close()
                                         Next
                                     End Sub
            relogio.Start()
            Try
                acao()
            Catch ex As Exception
                e = ex
            End Try
            relogio.Stop()
        End Using
        erro = e
        For Each v In vistas : saida.WriteLine("box: " & v) : Next
        Return vistas
    End Function

    ''' <summary>The zip the writers make on the desktop (LogFileWriter.ArchivePeriodZip), named from the prefix the screen passes.</summary>
    Private Shared Function ZipDoPeriodo(prefixo As String) As String
        Return NORRARA.Arquivos.RetornaPastaDesktop() & prefixo & " - 01.12.2026 #31.12.2026.ZIP"
    End Function

    ''' <summary>The entries of a zip, each with its lines (blank ones dropped: LogFileWriter wraps records in line feeds).</summary>
    Private Function Conteudo(zip As String) As Dictionary(Of String, String())
        Dim pasta As String = IO.Path.Combine(IO.Path.GetTempPath(), "g5e-" & Guid.NewGuid().ToString("N"))
        Assert.True(NORRARA.ArquivosZip.Unzip(zip, pasta))
        Dim r As New Dictionary(Of String, String())
        For Each f In IO.Directory.GetFiles(pasta)
            r(IO.Path.GetFileName(f)) = IO.File.ReadAllLines(f).Select(Function(l) l.Trim(ChrW(13), ChrW(10))).Where(Function(l) l <> "").ToArray()
            For Each l In r(IO.Path.GetFileName(f)) : saida.WriteLine(IO.Path.GetFileName(f) & ": " & l) : Next
        Next
        IO.Directory.Delete(pasta, True)
        Return r
    End Function

    ''' <summary>
    ''' Export to text (the screen's mode 2): ReportExporter.ExportWorkbook runs
    ''' InvoiceBuilder and hands its data to TextReportWriter, which writes the period's file (its name
    ''' is a hidden string, #1275720375) and zips it on the desktop; the screen's message names the
    ''' zip. The sale written here is not in it: the builder's query of the period's sales is hidden
    ''' (SQLite refuses `#1275710689`), so the file holds only the opening record (record key hidden,
    ''' #1276676932): branch, period, and the name the screen passes, upper-cased, then the flag.
    ''' </summary>
    <Fact>
    Public Sub Texto_ExportWorkbookGravaEZipaOArquivoDoTextReportWriter()
        Dim arquivo As String = AbrirSessao()
        Dim prefixo As String = CStr(AppSession.Session.FeatureFlags.myd())
        Dim zip As String = ZipDoPeriodo(prefixo)
        Try
            If IO.File.Exists(zip) Then IO.File.Delete(zip)
            Dim msg As String = ""
            Dim r As Boolean
            Dim erro As Exception = Nothing
            Dim exportador As New ReportExporter()
            Dim caixas As List(Of String) = Executar(Sub() r = exportador.ExportWorkbook(Inicio, Fim, msg, StringResources.GetCachedString(1275721936), False, StringResources.GetCachedString(1277018721), "", True, False, AppSession.Session.FeatureFlags.myd(), False, False), erro)
            saida.WriteLine("result: " & r & " | " & msg)
            Assert.Null(erro)
            Assert.Contains(caixas, Function(c) c.Contains("near ""#1275710689"""))
            Assert.True(r)
            Assert.Equal(StringResources.GetCachedString(1275720981) & IO.Path.GetFileName(zip) & StringResources.GetCachedString(1276641638), msg)
            Dim entradas As Dictionary(Of String, String()) = Conteudo(zip)
            Assert.Equal({StringResources.GetCachedString(1275720375)}, entradas.Keys.ToArray())
            Dim linhas As String() = entradas(StringResources.GetCachedString(1275720375))
            Assert.Single(linhas)
            ' The branch the screen passes is a hidden string too: its 3 columns hold "#12".
            Assert.StartsWith(StringResources.GetCachedString(1276676932) & Left(StringResources.GetCachedString(1275721936), 3) & "0" & "01122026" & "31122026", linhas(0))
            Assert.EndsWith(UCase(StringResources.GetCachedString(1277018721)) & "1", linhas(0))
        Finally
            If IO.File.Exists(zip) Then IO.File.Delete(zip)
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The fiscal text file (the screen's mode 3): ReportExporter.ExportDocument runs
    ''' InvoiceBuilder and hands its data to FiscalTextExporter, which writes the whole file of the
    ''' period (record keys and its name, #1275719693, are hidden strings) and zips it on the desktop.
    ''' With the builder's queries hidden the period is empty: the opening record, the company's
    ''' records, every block's opening and closing line, the count of each record kind and, last, the
    ''' count of the file's lines (#1275723528 and the number). The layout the screen picks is the
    ''' profile in the opening record: Standard the default (#1277018721), Detailed lfLayout60's
    ''' (#1276871452).
    ''' </summary>
    <Fact>
    Public Sub TextoFiscal_ExportDocumentGravaEZipaOArquivoDoFiscalTextExporter()
        Dim arquivo As String = AbrirSessao()
        Dim prefixo As String = CStr(AppSession.Session.FeatureFlags.myd())
        Dim zip As String = ZipDoPeriodo(prefixo)
        Try
            For Each caso In {Tuple.Create(FiscalTextExporter.ExportLayout.Standard, 1277018721), Tuple.Create(FiscalTextExporter.ExportLayout.Detailed, 1276871452)}
                If IO.File.Exists(zip) Then IO.File.Delete(zip)
                Dim msg As String = ""
                Dim r As Boolean
                Dim erro As Exception = Nothing
                Dim exportador As New ReportExporter()
                Dim caixas As List(Of String) = Executar(Sub() r = exportador.ExportDocument(Inicio, Fim, caso.Item1, False, "", AppSession.Session.FeatureFlags.myd(), True, False, False, False, msg, False, New String() {}), erro)
                saida.WriteLine("result: " & r & " | " & msg)
                Assert.Null(erro)
                Assert.Contains(caixas, Function(c) c.Contains("near ""#1275710689"""))
                Assert.True(r)
                Assert.Equal(StringResources.GetCachedString(1275720981) & IO.Path.GetFileName(zip) & StringResources.GetCachedString(1276641638), msg)
                Dim entradas As Dictionary(Of String, String()) = Conteudo(zip)
                Assert.Equal({StringResources.GetCachedString(1275719693)}, entradas.Keys.ToArray())
                Dim linhas As String() = entradas(StringResources.GetCachedString(1275719693))
                Assert.StartsWith(StringResources.GetCachedString(1276676932), linhas(0))
                Assert.Contains("01122026" & "31122026", linhas(0))
                Assert.EndsWith(StringResources.GetCachedString(caso.Item2) & "1", linhas(0))
                Assert.Equal(StringResources.GetCachedString(1275723528) & linhas.Length, linhas.Last())
            Next
        Finally
            If IO.File.Exists(zip) Then IO.File.Delete(zip)
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The other fiscal text file (the screen's mode 4): ReportExporter.ExportXml runs InvoiceBuilder
    ''' and hands its data to FiscalReportExporter, which opens its file on the desktop (named from
    ''' the prefix the screen passes and the period) and writes the header records 10 and 11 (empty:
    ''' the builder read nothing); no document, item or product record follows (empty period). It
    ''' stops at the closing TT record: its record codes are hidden strings (#1275720499 ...), longer
    ''' than the codes, so the line passes the 125 columns its padding allows and Space gets a
    ''' negative count: ExportXml, which catches nothing, hands the ArgumentException to the screen.
    ''' </summary>
    <Fact>
    Public Sub ArquivoFiscal_ExportXmlGravaOsRegistros10e11EParaNoTotalOculto()
        Dim arquivo As String = AbrirSessao()
        Dim prefixo As String = CStr(AppSession.Session.FeatureFlags.myd())
        Dim txt As String = NORRARA.Arquivos.RetornaPastaDesktop() & prefixo & "_20261201_20261231.txt"
        Try
            If IO.File.Exists(txt) Then IO.File.Delete(txt)
            Dim msg As String = ""
            Dim erro As Exception = Nothing
            Dim exportador As New ReportExporter()
            Dim caixas As List(Of String) = Executar(Sub() exportador.ExportXml(Inicio, Fim, AppSession.Session.FeatureFlags.myd(), "", False, msg, False, True, False), erro)
            saida.WriteLine("exception: " & If(erro Is Nothing, "-", erro.ToString()))
            Assert.Contains(caixas, Function(c) c.Contains("near ""#1275710689"""))
            Assert.IsType(Of ArgumentException)(erro)
            Assert.Contains("WriteFiscalReport", erro.StackTrace)
            Assert.Contains("Space", erro.StackTrace)
            ' The program left the file open (the run stopped before CloseFile) and Mono refuses to open
            ' it again in this process: it is read by another process.
            Dim linhas As String()
            Using leitor As Process = Process.Start(New ProcessStartInfo("cat", """" & txt & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                linhas = leitor.StandardOutput.ReadToEnd().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                leitor.WaitForExit()
            End Using
            For Each l In linhas : saida.WriteLine("file: " & l) : Next
            Assert.Equal({"10", "11"}, linhas.Select(Function(l) Left(l, 2)).ToArray())
            Assert.Contains("2026120120261231", linhas(0))
            Assert.DoesNotContain(linhas, Function(l) l.StartsWith("TT"))
        Finally
            Try : IO.File.Delete(txt) : Catch : End Try
            FecharSessao(arquivo)
        End Try
    End Sub

End Class
