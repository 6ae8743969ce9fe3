Imports System.Windows.Forms
Imports Quadatro.Recursos

''' <summary>
''' 004's record, lookup and consulta screens, through the program's own code. The tests
''' begin behind the licence check (its stand-in always refuses): they set up what the login would
''' have set (the session's SQLite database made here, the user's profile, the company's stored
''' values and the licence manager with no licence restored). Where a hidden string
''' (StringResources placeholder) stops an action, the test shows how far it got.
''' </summary>
Public Class RecordAndLookupScreensTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>The session as the login leaves it, on a new SQLite database.</summary>
    Private Shared Function AbrirSessao(papel As UserRole) As String
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Dim arquivo As String = Path.Combine(Path.GetTempPath(), "g8-" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New NORRARA.Dados.BaseDadosX()
        Dim erros As String = ""
        Assert.True(db.DBAbrir(arquivo, "", "", False, "", "", NORRARA.Dados.TiposDB.SqLite, False, True, "Latin1", False, erros), erros)
        AppSession.SetDatabase(db)
        Mensagens(Sub()
                      AppSession.CurrentState.Logger = New AccessProfile(db, "teste", papel)
                      AppSession.CurrentState.FieldValues = New AddressProfile(db)
                      AppSession.CurrentState.Issuer = New LicenseManager(db, AppSession.CurrentState.Status)
                  End Sub)
        Return arquivo
    End Function

    Private Shared Sub FecharSessao(arquivo As String)
        FecharTelas()
        AppSession.GetDatabase.DBFechar()
        AppSession.SetDatabase(Nothing)
        AppSession.CurrentState.FieldValues = Nothing
        AppSession.CurrentState.Logger = Nothing
        AppSession.CurrentState.Issuer = Nothing
        Try : File.Delete(arquivo) : Catch : End Try
    End Sub

    ''' <summary>Closes every window left open; one whose closing fails (see the FlexGrid note) is disposed.</summary>
    Private Shared Sub FecharTelas()
        For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Try : janela.Close() : Catch : End Try
            If Not janela.IsDisposed AndAlso Application.OpenForms.Cast(Of Form)().Contains(janela) Then
                Try : janela.Dispose() : Catch : End Try
            End If
        Next
        Try : Application.DoEvents() : Catch : End Try
    End Sub

    ''' <summary>
    ''' Runs the action while a timer closes the message boxes the program shows (their modal loop
    ''' runs the timer) and any screen shown as a dialog; returns their texts ("modal:" and the
    ''' screen's class for a dialog). Screens shown normally stay open.
    ''' </summary>
    Private Shared Function Mensagens(acao As Action) As List(Of String)
        Dim vistas As New List(Of String)
        Using relogio As New Timer() With {.Interval = 50}
            AddHandler relogio.Tick,
                Sub()
                    For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If janela.GetType().Name.Contains("MessageBox") Then
                            Dim texto As String = janela.Text
                            For Each c As Control In janela.Controls
                                texto &= " | " & c.Text
                            Next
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
            acao()
            relogio.Stop()
        End Using
        Return vistas
    End Function

    ''' <summary>
    ''' Runs the action and keeps the exceptions the screens' event handlers raise on the UI thread
    ''' (without a handler Mono's WinForms would end the message loop and close every window).
    ''' </summary>
    Private Shared Function NaTela(acao As Action) As List(Of Exception)
        Dim vistas As New List(Of Exception)
        Dim guarda As Threading.ThreadExceptionEventHandler = Sub(o, ev) vistas.Add(ev.Exception)
        AddHandler Application.ThreadException, guarda
        Try
            acao()
            Try
                Application.DoEvents()
            Catch ex As Exception
                ' Mono hands an exception of a pending window message straight to DoEvents.
                vistas.Add(ex)
            End Try
        Finally
            RemoveHandler Application.ThreadException, guarda
        End Try
        Return vistas
    End Function

    ''' <summary>The dispatcher's screen codes (FormStateHelpers.OpenScreenByCode) that open a record, lookup or consulta screen: code, query mode, screen.</summary>
    Private Shared Function CodigosDoDespacho() As List(Of Tuple(Of String, Boolean, String))
        Return New List(Of Tuple(Of String, Boolean, String)) From {
            Tuple.Create("#1276643488", False, "SearchResultsForm"),
            Tuple.Create("#1276643575", False, "RecordPickerForm"),
            Tuple.Create("#1276643547", False, "HoraDecimalConverterForm"),
            Tuple.Create("#1276643352", False, "RecordImportForm"),
            Tuple.Create("#1276643416", False, "DataImportForm"),
            Tuple.Create("#1276643738", True, "ConsultaForm5"),
            Tuple.Create("#1276643818", True, "ConsultaForm9"),
            Tuple.Create("#1276643831", True, "LookupForm5"),
            Tuple.Create("#1276643633", True, "LookupForm2"),
            Tuple.Create("#1276643633", False, "RecordForm15"),
            Tuple.Create("#1276643702", False, "RecordForm6"),
            Tuple.Create("#1276643653", False, "RecordMaintenanceForm8"),
            Tuple.Create("#1276643678", True, "ConsultaColecaoForm"),
            Tuple.Create("#1276647086", True, "ConsultaForm4"),
            Tuple.Create("#1276647040", True, "RecordSearchForm"),
            Tuple.Create("#1276646930", False, "DocumentSearchForm"),
            Tuple.Create("#1276647314", False, "BatchGenerationForm"),
            Tuple.Create("#1276647384", True, "InquiryForm"),
            Tuple.Create("#1276647170", False, "GridForm"),
            Tuple.Create("#1276647273", True, "SearchForm"),
            Tuple.Create("#1276647273", False, "RecordForm8"),
            Tuple.Create("#1276647242", False, "RecordForm2"),
            Tuple.Create("#1276647262", True, "ConsultaForm6"),
            Tuple.Create("#1276647262", False, "RecordForm7"),
            Tuple.Create("#1276646547", False, "ImportForm"),
            Tuple.Create("#1276646625", False, "RecordMaintenanceForm3"),
            Tuple.Create("#1276646599", True, "ConsultationForm"),
            Tuple.Create("#1276646599", False, "RecordMaintenanceForm4"),
            Tuple.Create("#1276646400", False, "RecordForm10"),
            Tuple.Create("#1276646824", False, "RecordMaintenanceForm7"),
            Tuple.Create("#1276646789", False, "RecordMaintenanceForm"),
            Tuple.Create("#1276646698", True, "LookupForm"),
            Tuple.Create("#1276646656", False, "RecordSearchForm2"),
            Tuple.Create("#1276646727", True, "LookupForm3"),
            Tuple.Create("#1276646021", True, "SearchForm2"),
            Tuple.Create("#1276646043", True, "ConsultaForm7"),
            Tuple.Create("#1276646083", True, "SearchForm5"),
            Tuple.Create("#1276646098", True, "SearchDialog"),
            Tuple.Create("#1276645940", True, "LookupForm4"),
            Tuple.Create("#1276644289", False, "RecordForm5"),
            Tuple.Create("#1276645988", True, "ConsultaForm11"),
            Tuple.Create("#1276646001", False, "RecordForm9"),
            Tuple.Create("#1276646015", False, "RecordForm3"),
            Tuple.Create("#1276646312", False, "RecordForm12"),
            Tuple.Create("#1276646276", False, "RecordForm13"),
            Tuple.Create("#1276646294", True, "ConsultaForm10"),
            Tuple.Create("#1276646371", False, "RecordForm4"),
            Tuple.Create("#1276646392", True, "ConsultaForm2"),
            Tuple.Create("#1276646352", True, "ConsultaForm8"),
            Tuple.Create("#1276646167", False, "DocumentLinkForm"),
            Tuple.Create("#1276646251", True, "SearchForm3"),
            Tuple.Create("#1276646269", False, "RecordMaintenanceForm6"),
            Tuple.Create("#1276645544", False, "RecordForm11"),
            Tuple.Create("#1276645617", False, "RecordMaintenanceForm2"),
            Tuple.Create("#1276645593", True, "ConsultaForm"),
            Tuple.Create("#1276645593", False, "RecordForm14"),
            Tuple.Create("#1276645463", True, "ConsultaForm3"),
            Tuple.Create("#1276645463", False, "RecordMaintenanceForm5"),
            Tuple.Create("#1276645798", False, "RecordForm"),
            Tuple.Create("#1276645762", True, "PesquisaForm")}
    End Function

    ''' <summary>
    ''' The record, lookup and consulta screens in the build, as the dispatcher reaches them (My.Forms). Not here:
    ''' BatchProcessForm: its designer makes a SearchForm4, whose making asks ReportHelper
    ''' (not in the build yet: its placeholder throws) after starting a refresh timer that
    ''' would go on ticking.
    ''' </summary>
    Private Shared Function Telas() As List(Of Func(Of Form))
        Return New List(Of Func(Of Form)) From {
            Function() Quadatro.Recursos.My.MyProject.Forms.BatchGenerationForm, Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaColecaoForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm10,
            Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm11,
            Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm2, Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm3,
            Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm4,
            Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm5,
            Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm6,
            Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm7,
            Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm8, Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm9,
            Function() Quadatro.Recursos.My.MyProject.Forms.ConsultationForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.DataImportForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.DocumentLinkForm, Function() Quadatro.Recursos.My.MyProject.Forms.DocumentMailForm, Function() Quadatro.Recursos.My.MyProject.Forms.DocumentSearchForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.GridForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.HoraDecimalConverterForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.InquiryForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.LookupForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.LookupForm2,
            Function() Quadatro.Recursos.My.MyProject.Forms.LookupForm3,
            Function() Quadatro.Recursos.My.MyProject.Forms.LookupForm4,
            Function() Quadatro.Recursos.My.MyProject.Forms.LookupForm5,
            Function() Quadatro.Recursos.My.MyProject.Forms.PesquisaForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm10,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm11,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm13, Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm14,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm15,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm2,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm3,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm4,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm5,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm7,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm2,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm5,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm6,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm7,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm8,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordImportForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordPickerForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordSearchForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.SearchDialog,
            Function() Quadatro.Recursos.My.MyProject.Forms.SearchForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.SearchForm2,
            Function() Quadatro.Recursos.My.MyProject.Forms.SearchForm3,
            Function() Quadatro.Recursos.My.MyProject.Forms.SearchForm5}
    End Function

    ''' <summary>
    ''' Every record, lookup and consulta screen code of the dispatcher, as a Mestre user after the login: the access check runs
    ''' first and, with no licence restored (edition 0), refuses every catalogued screen with the
    ''' edition message (#1276683099; the CNAB import with the option message #1276683106). Codes
    ''' the catalogue does not list reach the screen.
    ''' </summary>
    <Fact>
    Public Sub Despacho_TelasDeRegistroEConsulta_ParamNaLicencaOuAbrem()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Try
            Dim recusadas As Integer = 0, abertas As Integer = 0
            For Each item In CodigosDoDespacho()
                Dim falha As Exception = Nothing
                Dim naUi As List(Of Exception) = Nothing
                Dim caixas As List(Of String) = Mensagens(Sub()
                                                              naUi = NaTela(Sub()
                                                                                Try
                                                                                    FormStateHelpers.OpenScreenByCode(item.Item2, item.Item1)
                                                                                Catch ex As Exception
                                                                                    falha = ex
                                                                                End Try
                                                                            End Sub)
                                                          End Sub)
                Dim aberta As Boolean = caixas.Contains("modal:" & item.Item3) OrElse
                    Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType().Name = item.Item3)
                Dim recusada As Boolean = caixas.Any(Function(t) t.Contains("#1276683099") OrElse t.Contains("#1276683106"))
                saida.WriteLine(item.Item3 & " (" & item.Item1 & If(item.Item2, ", consulta", "") & "): " &
                                If(recusada, "recusada pela licença", If(aberta, "aberta", "não aberta")) &
                                If(falha Is Nothing, "", " | falha: " & falha.Message) &
                                If(naUi.Count = 0, "", " | na tela: " & naUi(0).Message))
                If recusada Then
                    recusadas += 1
                ElseIf aberta Then
                    abertas += 1
                Else
                    Assert.True(False, item.Item3 & ": neither refused nor opened")
                End If
                FecharTelas()
            Next
            saida.WriteLine("recusadas: " & recusadas & ", abertas: " & abertas)
            Assert.True(recusadas > 40, "recusadas: " & recusadas)
            Assert.True(abertas > 0, "abertas: " & abertas)
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' Each record, lookup and consulta screen in the build opened the way the dispatcher opens it once the access check
    ''' has passed (FormStateHelpers.ShowOrActivateForm with My.Forms). Every screen is made and shown;
    ''' the consulta screens stop in their first criteria change, where
    ''' FormStateHelpers.ApplyQueryStatusStyle reaches the status controls by hidden names (#1276643883).
    ''' </summary>
    <Fact>
    Public Sub Telas_AbremComoODespachoAsAbre()
        Dim consultas As String() = {"ConsultaColecaoForm", "ConsultaForm", "ConsultaForm3", "ConsultaForm10", "ConsultaForm11", "ConsultaForm2", "ConsultaForm4", "ConsultaForm5", "ConsultaForm6", "ConsultaForm7", "ConsultaForm8", "ConsultaForm9", "ConsultationForm", "InquiryForm", "LookupForm", "LookupForm2", "LookupForm3", "LookupForm4", "LookupForm5", "PesquisaForm", "RecordSearchForm", "SearchDialog", "SearchForm", "SearchForm2", "SearchForm3", "SearchForm5"}
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Try
            Dim feitas As Integer = 0
            For Each tela In Telas()
                Dim nome As String = "?"
                Dim falha As Exception = Nothing
                Dim naUi As List(Of Exception) = Nothing
                Dim caixas As List(Of String) = Mensagens(Sub()
                                                              naUi = NaTela(Sub()
                                                                                Try
                                                                                    Dim f As Form = tela()
                                                                                    nome = f.GetType().Name
                                                                                    FormStateHelpers.ShowOrActivateForm(f, False, False, True, True, String.Empty, 0, DialogResult.None)
                                                                                Catch ex As Exception
                                                                                    falha = ex
                                                                                End Try
                                                                            End Sub)
                                                          End Sub)
                saida.WriteLine(nome & ": " & If(falha Is Nothing, "feita", "falha: " & falha.Message) &
                                If(naUi.Count = 0, "", " | na tela: " & String.Join(" // ", naUi.Select(Function(x) x.GetType().Name & ": " & x.Message))) &
                                If(caixas.Count = 0, "", " | caixas: " & String.Join(" / ", caixas)))
                Assert.Null(falha)
                feitas += 1
                If consultas.Contains(nome) Then
                    Assert.Contains(naUi, Function(x) TypeOf x Is MissingMemberException AndAlso x.Message.Contains("#1276643883"))
                End If
                NaTela(Sub() FecharTelas())
            Next
            Assert.Equal(Telas().Count, feitas)
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' The product-group screen (RecordMaintenanceForm2, table GRP) on records written in the test:
    ''' typing a code looks the record up, the navigation buttons move between records, "new" proposes
    ''' a code and "save" stops at a hidden field name.
    ''' </summary>
    <Fact>
    Public Sub Registro_GrupoDeProdutos_ProcuraOsRegistrosGravadosNoTeste()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Try
            Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            Dim erro As String = String.Empty
            For Each comando As String In {"CREATE TABLE GRP (COD_GRP INTEGER PRIMARY KEY, NOM_GRP VARCHAR(60), MSG_GRP VARCHAR(200), ATV_GRP INTEGER)",
                             "INSERT INTO GRP VALUES (1, 'Bebidas', 'Geladas', 1)",
                             "INSERT INTO GRP VALUES (2, 'Frios', '', 0)"}
                Dim rs As NORRARA.Dados.Recordset = Nothing
                db.TBExecutaSql(comando, rs, erro, False)
                Assert.True(erro = String.Empty, erro)
            Next
            Dim f As Form = Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm2
            Dim tela As RecordMaintenanceForm2 = DirectCast(f, RecordMaintenanceForm2)
            Dim caixas As New List(Of String)
            Dim naUi As List(Of Exception) = NaTela(Sub() caixas.AddRange(Mensagens(Sub() FormStateHelpers.ShowOrActivateForm(f, False, False, True, True, String.Empty, 0, DialogResult.None))))
            saida.WriteLine("ao abrir: " & String.Join(" // ", naUi.Select(Function(x) x.ToString())) & " | " & String.Join(" / ", caixas))
            Assert.Empty(naUi)
            Assert.True(tela.Visible)
            ' On opening, "new" proposes a code: 001's next-code query (TBNovoCodigo) is made of its
            ' own hidden strings, fails, and falls back to 1, which the screen then looks up.
            Assert.Equal("1", tela.CodeTextBox.Text)
            Assert.Equal("Bebidas", tela.NameTextBox.Text)

            ' Lookup of the records written above.
            tela.CodeTextBox.Text = "1"
            Assert.Equal("Bebidas", tela.NameTextBox.Text)
            Assert.Equal("Geladas", tela.NotesTextBox.Text)
            Assert.True(tela.ActiveCheckBox.Checked)
            tela.CodeTextBox.Text = "2"
            Assert.Equal("Frios", tela.NameTextBox.Text)
            Assert.False(tela.ActiveCheckBox.Checked)
            tela.CodeTextBox.Text = "9"
            Assert.Equal(String.Empty, tela.NameTextBox.Text)

            ' Navigation: first and last record.
            Mensagens(Sub() tela.FirstButton.PerformClick())
            Assert.Equal("1", tela.CodeTextBox.Text)
            Assert.Equal("Bebidas", tela.NameTextBox.Text)
            Mensagens(Sub() tela.LastButton.PerformClick())
            Assert.Equal("2", tela.CodeTextBox.Text)
            Assert.Equal("Frios", tela.NameTextBox.Text)

            ' A new group: a free code, a name, save.
            tela.CodeTextBox.Text = "3"
            Assert.Equal(String.Empty, tela.NameTextBox.Text)
            tela.NameTextBox.Text = "Laticínios"
            caixas = Mensagens(Sub() naUi = NaTela(Sub() tela.SaveButton.PerformClick()))
            saida.WriteLine("gravar: " & String.Join(" // ", naUi.Select(Function(x) x.Message)) & " | " & String.Join(" / ", caixas))
            ' Saving stops at the existence check, whose field argument is a hidden name
            ' (#1276682617): the SQL error is shown and the group is not written.
            Assert.Contains(caixas, Function(t) t.Contains("unrecognized token: ""#"""))
            Dim nome As String = db.TBLerCampoTabela("NOM_GRP", "GRP", "COD_GRP = 3", False)
            saida.WriteLine("gravado: " & nome)
            Assert.Equal(String.Empty, nome)
            Assert.True(tela.Enabled)
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' Import of a small file through DataImportForm (the file tab, OK). Without a file the screen
    ''' asks for one; with the small file it finds it and starts the import, which stops at its first
    ''' step, the "import started" entry of the event log: AccessControl.WriteLogEntry stamps the
    ''' entry in a time zone given by a hidden name (#1276685446), which the system doesn't know.
    ''' </summary>
    <Fact>
    Public Sub Importacao_ArquivoPequeno_ParaNoFusoDoRegistroDeEventos()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Dim arquivo As String = Path.Combine(Path.GetTempPath(), "g8-import-" & Guid.NewGuid().ToString("N") & ".txt")
        Try
            File.WriteAllText(arquivo, "CHAVE1;CHAVE2;LIMPAR;DESCRICAO;V1;V2;V3;V4;INI;FIM;T1;T2;T3" & vbCr & "A;1;0;Item de teste;1,5;2;3;4;01/2026;12/2026;x;y;z" & vbCr)
            Dim f As Form = Quadatro.Recursos.My.MyProject.Forms.DataImportForm
            Dim tela As DataImportForm = DirectCast(f, DataImportForm)
            Dim naUi As List(Of Exception) = Nothing
            Mensagens(Sub() naUi = NaTela(Sub() FormStateHelpers.ShowOrActivateForm(f, False, False, True, True, String.Empty, 0, DialogResult.None)))
            Assert.Empty(naUi)
            Assert.True(tela.Visible)

            ' No file chosen: the screen asks for one.
            tela.MainTabs.SelectedIndex = 0
            tela.FilePathTextBox.Text = String.Empty
            Dim caixas As List(Of String) = Mensagens(Sub() tela.OkButton.PerformClick())
            Assert.Contains(caixas, Function(t) t.Contains("#1275724935"))

            ' The small file: found (no "file not found" message), then the first log entry stops it.
            tela.FilePathTextBox.Text = arquivo
            Dim falha As Exception = Nothing
            caixas = Mensagens(Sub()
                                   Try
                                       tela.OkButton.PerformClick()
                                   Catch ex As Exception
                                       falha = ex
                                   End Try
                               End Sub)
            saida.WriteLine("importar: " & String.Join(" / ", caixas) & " | " & If(falha Is Nothing, "-", falha.GetType().Name & ": " & falha.Message))
            Assert.DoesNotContain(caixas, Function(t) t.Contains("#1275725037"))
            Assert.IsType(Of TimeZoneNotFoundException)(falha)
            Assert.Contains("#1276685446", falha.Message)
        Finally
            FecharSessao(sessao)
            Try : File.Delete(arquivo) : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Import of a bank return (CNAB) file through RecordImportForm: a folder holding a small return
    ''' file, "load". The screen stops at its first check, the bank of the chosen layout, looked up in a
    ''' table whose name is a hidden string: SQL error, then "Banco não encontrado"; no file is read.
    ''' (Under Mono the box of the SQL error crashes in 001's FlexGrid first.)
    ''' </summary>
    <Fact>
    Public Sub Importacao_RetornoCnab_ParaNaTabelaDosBancos()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Dim pasta As String = Path.Combine(Path.GetTempPath(), "g8-cnab-" & Guid.NewGuid().ToString("N"))
        Try
            Directory.CreateDirectory(pasta)
            File.WriteAllText(Path.Combine(pasta, "RET0001.RET"), "02RETORNO01COBRANCA       00000000000000000000EMPRESA TESTE                 341BANCO ITAU SA   141226" & vbCrLf)
            Dim f As Form = Quadatro.Recursos.My.MyProject.Forms.RecordImportForm
            Dim tela As RecordImportForm = DirectCast(f, RecordImportForm)
            Dim naUi As List(Of Exception) = Nothing
            Dim caixas As List(Of String) = Mensagens(Sub() naUi = NaTela(Sub() FormStateHelpers.ShowOrActivateForm(f, False, False, True, True, String.Empty, 0, DialogResult.None)))
            saida.WriteLine("abrir: " & String.Join(" / ", caixas) & " | " & String.Join(" // ", naUi.Select(Function(x) x.Message)))
            Assert.True(tela.Visible)

            tela.DirectoryBox.Text = pasta
            Dim falha As Exception = Nothing
            caixas = Mensagens(Sub() naUi = NaTela(Sub()
                                                       Try
                                                           tela.LoadButton.PerformClick()
                                                       Catch ex As Exception
                                                           falha = ex
                                                       End Try
                                                   End Sub))
            saida.WriteLine("carregar: " & String.Join(" / ", caixas) & " | " & String.Join(" // ", naUi.Select(Function(x) x.Message)) & " | " & If(falha Is Nothing, "-", falha.ToString()))
            If falha Is Nothing Then
                Assert.Contains(caixas, Function(t) t.Contains("Banco não encontrado"))
            Else
                ' Under Mono the error box of that SQL crashes in 001's FlexGrid (DataGridView
                ' AutoResizeColumns when the box re-enables the form); the stop is the same check.
                Assert.Contains("TBRegistroExiste", falha.StackTrace)
                Assert.Contains("RecordImportForm.LoadButton_Click", falha.StackTrace)
            End If
            ' No file was read (a read file gets the "processed" prefix).
            Assert.True(File.Exists(Path.Combine(pasta, "RET0001.RET")))
        Finally
            FecharSessao(sessao)
            Try : Directory.Delete(pasta, True) : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Makes the screen through My.Forms and shows it as the dispatcher does after its access check
    ''' (FormStateHelpers.ShowOrActivateForm); writes what happened and returns the exception of the
    ''' making/showing (Nothing when the screen was made and shown).
    ''' </summary>
    Private Function AbrirComoODespacho(tela As Func(Of Form)) As Exception
        Dim nome As String = "?"
        Dim falha As Exception = Nothing
        Dim naUi As List(Of Exception) = Nothing
        Dim caixas As List(Of String) = Mensagens(Sub()
                                                      naUi = NaTela(Sub()
                                                                        Try
                                                                            Dim f As Form = tela()
                                                                            nome = f.GetType().Name
                                                                            FormStateHelpers.ShowOrActivateForm(f, False, False, True, True, String.Empty, 0, DialogResult.None)
                                                                        Catch ex As Exception
                                                                            falha = ex
                                                                        End Try
                                                                    End Sub)
                                                  End Sub)
        saida.WriteLine(nome & ": " & If(falha Is Nothing, "feita", "falha: " & falha.ToString()) &
                        If(naUi.Count = 0, "", " | na tela: " & String.Join(" // ", naUi.Select(Function(x) x.GetType().Name & ": " & x.Message))) &
                        If(caixas.Count = 0, "", " | caixas: " & String.Join(" / ", caixas)))
        Return falha
    End Function

    ''' <summary>RecordForm9 (brought in by g8b) opened as the dispatcher opens it; its code box is there.</summary>
    <Fact>
    Public Sub RecordForm9_AbreComoODespachoAAbre()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Try
            Assert.Null(AbrirComoODespacho(Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm9))
            Assert.NotNull(Quadatro.Recursos.My.MyProject.Forms.RecordForm9.CodeBox)
            NaTela(Sub() FecharTelas())
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' RecordForm12 (brought in by g8b) opened as the dispatcher opens it. Its constants (table,
    ''' access area, icon, SQL) are declared nowhere and hold placeholders ("#" & name).
    ''' </summary>
    <Fact>
    Public Sub RecordForm12_AbreComoODespachoAAbre()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Try
            Dim falha As Exception = AbrirComoODespacho(Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm12)
            Assert.Null(falha)
            NaTela(Sub() FecharTelas())
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' RecordForm13 (the route record, table Cadastro_Rota): a stored route of type 2 loads with the
    ''' type combo on its third item, the index that the save stores.
    ''' </summary>
    <Fact>
    Public Sub RecordForm13_RotaGravada_CarregaOTipoGravado()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Try
            For Each comando As String In {"CREATE TABLE Cadastro_Rota (Codigo INTEGER PRIMARY KEY, Nome VARCHAR(60), Obs VARCHAR(60), Tipo INTEGER, Padrao INTEGER)",
                                           "INSERT INTO Cadastro_Rota VALUES (3, 'Rota Norte', '', 2, 0)"}
                Dim rs As NORRARA.Dados.Recordset = Nothing
                Dim erro As String = String.Empty
                AppSession.GetDatabase().TBExecutaSql(comando, rs, erro, False)
                Assert.True(erro = String.Empty, erro)
            Next
            Assert.Null(AbrirComoODespacho(Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm13))
            Dim tela As RecordForm13 = Quadatro.Recursos.My.MyProject.Forms.RecordForm13
            Mensagens(Sub() NaTela(Sub() tela.TX_Codigo.Text = "3"))
            Assert.Equal("Rota Norte", tela.IU_Nome.Text)
            Assert.Equal(2, tela.IU_Tipo.SelectedIndex)
            NaTela(Sub() FecharTelas())
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>SearchResultsForm (brought in by g8b) opened as the dispatcher opens it.</summary>
    <Fact>
    Public Sub SearchResultsForm_AbreComoODespacho()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Try
            Dim falha As Exception = AbrirComoODespacho(Function() Quadatro.Recursos.My.MyProject.Forms.SearchResultsForm)
            Assert.Null(falha)
            NaTela(Sub() FecharTelas())
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' ImportForm (brought in by g8d) opened as the dispatcher opens it (code #1276646547, not in
    ''' query mode), then its import (RunImport) on a small file the test writes: the screen reads no
    ''' file itself (its items come from SQL made of hidden strings), so the file's line is put in its
    ''' item grid, as the loaded loan would be, and the import run.
    ''' </summary>
    <Fact>
    Public Sub ImportForm_AbreComoODespacho_ImportaArquivoPequeno()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Dim arquivo As String = Path.Combine(Path.GetTempPath(), "g8d-import-" & Guid.NewGuid().ToString("N") & ".txt")
        Try
            File.WriteAllText(arquivo, "S;PARAFUSO;Parafuso 6mm;UN;2;2;0,50;1,00;L1;A;x;Teste" & vbLf)
            Dim tela As ImportForm = Quadatro.Recursos.My.MyProject.Forms.ImportForm
            Dim naUi As List(Of Exception) = Nothing
            Dim abrir As List(Of String) = Mensagens(Sub() naUi = NaTela(Sub() FormStateHelpers.ShowOrActivateForm(tela, False, False, True, True, String.Empty, 0, DialogResult.None)))
            saida.WriteLine("abrir: " & String.Join(" / ", abrir) & " | " & String.Join(" // ", naUi.Select(Function(x) x.ToString())))
            ' Made and shown; its record and item SQL are hidden strings: two SQL error boxes, the screen stays open.
            Assert.Empty(naUi)
            Assert.True(tela.Visible)
            Assert.Contains(abrir, Function(t) t.Contains("#1276122639"))
            Dim erro As Exception = Nothing
            ' The record number first: its 500 ms timer reloads the record and empties the grid.
            Mensagens(Sub()
                          tela.FilterBox.Text = "1"
                          Dim fim As Date = Now.AddSeconds(1)
                          While Now < fim : Application.DoEvents() : Threading.Thread.Sleep(10) : End While
                      End Sub)
            Dim caixas As List(Of String) = Mensagens(Sub() naUi = NaTela(Sub()
                                                                               Try
                                                                                   Dim linhas() As String = File.ReadAllLines(arquivo)
                                                                                   tela.ItemGrid.Rows = linhas.Length
                                                                                   For i As Integer = 0 To linhas.Length - 1
                                                                                       Dim campos() As String = linhas(i).Split(";"c)
                                                                                       For c As Integer = 0 To campos.Length - 1
                                                                                           tela.ItemGrid.SetValue(i, c, campos(c))
                                                                                       Next
                                                                                   Next
                                                                                   GetType(ImportForm).GetMethod("RunImport", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tela, Nothing)
                                                                               Catch ex As Exception
                                                                                   erro = ex
                                                                               End Try
                                                                           End Sub))
            saida.WriteLine("importar: " & String.Join(" / ", caixas) & " | " & String.Join(" // ", naUi.Select(Function(x) x.Message)) & " | " & If(erro Is Nothing, "-", erro.ToString()))
            ' The file's line is in the grid; the import stops at its access check (area #1276646625, a
            ' hidden string), which with no licence restored answers with the edition message: nothing saved
            ' or copied into RecordMaintenanceForm3.
            Assert.Null(erro)
            Assert.Empty(naUi)
            Assert.Equal(1, tela.ItemGrid.Rows)
            Assert.Contains(caixas, Function(t) t.Contains("#1276683099"))
            NaTela(Sub() FecharTelas())
        Finally
            FecharSessao(sessao)
            Try : File.Delete(arquivo) : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' The staff-codes screen (RecordMaintenanceForm6, table RegistosCodigos) on records written in the
    ''' test: typing a code shows the record's stored type as the chosen entry of the type list.
    ''' </summary>
    <Fact>
    Public Sub Registro_CodigosDePessoal_MostraOTipoGravado()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Try
            Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            Dim erro As String = String.Empty
            For Each comando As String In {"CREATE TABLE RegistosCodigos (CODCorrente INTEGER PRIMARY KEY, Nome VARCHAR(60), Obs VARCHAR(200), Tipo INTEGER)",
                             "INSERT INTO RegistosCodigos VALUES (1, 'Ana', '', 2)"}
                Dim rs As NORRARA.Dados.Recordset = Nothing
                db.TBExecutaSql(comando, rs, erro, False)
                Assert.True(erro = String.Empty, erro)
            Next
            Dim tela As RecordMaintenanceForm6 = Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm6
            Dim caixas As New List(Of String)
            Dim naUi As List(Of Exception) = NaTela(Sub() caixas.AddRange(Mensagens(Sub() FormStateHelpers.ShowOrActivateForm(tela, False, False, True, True, String.Empty, 0, DialogResult.None))))
            Assert.Empty(naUi)

            Mensagens(Sub() tela.CodeBox.Text = "1")
            Assert.Equal("Ana", tela.DescriptionBox.Text)
            Assert.Equal("Enfermeiro", tela.TypeCombo.Text)
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' The billing-condition picker (RecordPickerForm) on conditions written in the test: LoadItems
    ''' lists the titles of the conditions of the billing kind asked for.
    ''' </summary>
    <Fact>
    Public Sub Escolha_CondicoesDeFaturamento_ListaOsTitulos()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Try
            Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            Dim erro As String = String.Empty
            For Each comando As String In {"CREATE TABLE CONDICAO_FORMA (CDFP_TIPO INTEGER, CDFP_TITULO_PADRAO VARCHAR(60))",
                             "INSERT INTO CONDICAO_FORMA VALUES (4, '30 dias')",
                             "INSERT INTO CONDICAO_FORMA VALUES (4, '60 dias')",
                             "INSERT INTO CONDICAO_FORMA VALUES (1, '10 dias')"}
                Dim rs As NORRARA.Dados.Recordset = Nothing
                db.TBExecutaSql(comando, rs, erro, False)
                Assert.True(erro = String.Empty, erro)
            Next
            Dim tela As New RecordPickerForm()
            Dim itens As Short
            Dim falha As Exception = Nothing
            Dim caixas As List(Of String) = Mensagens(Sub()
                                                          Try
                                                              itens = tela.LoadItems(ReportEngine.ReportKind.Faturamento_Total, "7", 3)
                                                          Catch ex As Exception
                                                              falha = ex
                                                          End Try
                                                      End Sub)
            saida.WriteLine("itens: " & String.Join(" / ", tela.cmbCondicoes.Items.Cast(Of Object)()) & " | " & String.Join(" / ", caixas) & " | " & If(falha Is Nothing, "-", falha.ToString()))
            Assert.Null(falha)
            Assert.Equal(2, itens)
            Assert.Equal({"30 dias", "60 dias"}, tela.cmbCondicoes.Items.Cast(Of Object)().Select(Function(i) CStr(i)).ToArray())
            tela.Dispose()
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>ConsultaForm by code: the printout's query filters on the code typed in the search box.</summary>
    <Fact>
    Public Sub ConsultaForm_PorCodigo_FiltraOCodigoDigitado()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Try
            Dim tela As New ConsultaForm()
            tela.CriteriaComboBox.Items.AddRange({"ciPorProduto", "Por Código", "Por Descrição"})
            tela.CriteriaComboBox.SelectedIndex = 1
            tela.SearchTextBox.Text = "12"
            Dim privado As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            GetType(ConsultaForm).GetField("isPrinting", privado).SetValue(tela, True)
            Mensagens(Sub() GetType(ConsultaForm).GetMethod("ExecuteQuery", privado).Invoke(tela, Nothing))
            Assert.Contains(" WHERE codigo = 12 AND", AppHost.AppSession.PrintPreviewForm().GetDocumentSource())
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

End Class
