Imports System.Windows.Forms
Imports Quadatro.Recursos

''' <summary>
''' 004 group 8 (record, lookup and consulta screens), through the program's own code. The tests
''' begin behind the licence check (its stand-in always refuses): they set up what the login would
''' have set (the session's SQLite database made here, the user's profile, the stored values and
''' the licence manager with no licence restored). Where a hidden string (StringResources
''' placeholder) stops an action, the test shows how far it got.
''' </summary>
Public Class Group8Tests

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
        Janelas.Caixas(Sub()
                           AppSession.CurrentState.Logger = New AccessProfile(db, "teste", papel)
                           AppSession.CurrentState.FieldValues = New AddressProfile(db)
                           AppSession.CurrentState.Issuer = New LicenseManager(db, AppSession.CurrentState.Status)
                       End Sub)
        Return arquivo
    End Function

    Private Shared Sub FecharSessao(arquivo As String)
        For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Try : janela.Close() : Catch : End Try
        Next
        AppSession.GetDatabase.DBFechar()
        AppSession.SetDatabase(Nothing)
        AppSession.CurrentState.FieldValues = Nothing
        AppSession.CurrentState.Logger = Nothing
        AppSession.CurrentState.Issuer = Nothing
        Try : File.Delete(arquivo) : Catch : End Try
    End Sub

    ''' <summary>
    ''' Runs the action while a timer closes the message boxes the program shows (their modal loop
    ''' runs the timer) and returns their texts; the screens themselves stay open.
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
                            ' A screen shown as a dialog: kept by name, then closed.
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

    ''' <summary>The screens of group 8 in the build, as the dispatcher reaches them (My.Forms).</summary>
    Private Shared Function Telas() As List(Of Func(Of Form))
        Return New List(Of Func(Of Form)) From {
            Function() Quadatro.Recursos.My.MyProject.Forms.BatchProcessForm, Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaColecaoForm, Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm10, Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm11, Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm2,
            Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm4, Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm5, Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm6,
            Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm7, Function() Quadatro.Recursos.My.MyProject.Forms.ConsultaForm8, Function() Quadatro.Recursos.My.MyProject.Forms.ConsultationForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.DataImportForm, Function() Quadatro.Recursos.My.MyProject.Forms.DocumentLinkForm, Function() Quadatro.Recursos.My.MyProject.Forms.GridForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.HoraDecimalConverterForm, Function() Quadatro.Recursos.My.MyProject.Forms.InquiryForm, Function() Quadatro.Recursos.My.MyProject.Forms.LookupForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.LookupForm2, Function() Quadatro.Recursos.My.MyProject.Forms.LookupForm3, Function() Quadatro.Recursos.My.MyProject.Forms.LookupForm4,
            Function() Quadatro.Recursos.My.MyProject.Forms.LookupForm5, Function() Quadatro.Recursos.My.MyProject.Forms.PesquisaForm, Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm10, Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm11, Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm13,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm15, Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm2, Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm3,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm4, Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm5, Function() Quadatro.Recursos.My.MyProject.Forms.RecordForm7,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm, Function() Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm2, Function() Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm5,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm6, Function() Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm7, Function() Quadatro.Recursos.My.MyProject.Forms.RecordMaintenanceForm8,
            Function() Quadatro.Recursos.My.MyProject.Forms.RecordPickerForm, Function() Quadatro.Recursos.My.MyProject.Forms.RecordSearchForm, Function() Quadatro.Recursos.My.MyProject.Forms.SearchDialog,
            Function() Quadatro.Recursos.My.MyProject.Forms.SearchForm, Function() Quadatro.Recursos.My.MyProject.Forms.SearchForm2, Function() Quadatro.Recursos.My.MyProject.Forms.SearchForm3,
            Function() Quadatro.Recursos.My.MyProject.Forms.SearchForm5}
    End Function

    ''' <summary>The dispatcher's screen codes (FormStateHelpers.OpenScreenByCode) that open a group-8 screen: code, query mode, screen.</summary>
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
            Tuple.Create("#1276647108", False, "BatchProcessForm"),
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

    <Fact>
    Public Sub Explorar_Despacho()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Try
            For Each item In CodigosDoDespacho()
                Dim naTela As New List(Of String)
                Dim guarda As Threading.ThreadExceptionEventHandler = Sub(o, ev) naTela.Add(ev.Exception.GetType().Name & ": " & ev.Exception.Message)
                AddHandler Application.ThreadException, guarda
                Dim falha As Exception = Nothing
                Dim caixas As List(Of String) = Mensagens(Sub()
                                                              Try
                                                                  FormStateHelpers.OpenScreenByCode(item.Item2, item.Item1)
                                                              Catch ex As Exception
                                                                  falha = ex
                                                              End Try
                                                          End Sub)
                RemoveHandler Application.ThreadException, guarda
                Dim aberta As Boolean = Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType().Name = item.Item3)
                saida.WriteLine(item.Item3 & " (" & item.Item1 & "): aberta=" & aberta & " falha=" & If(falha Is Nothing, "-", falha.GetType().Name & ": " & falha.Message) & " | caixas: " & String.Join(" / ", caixas) & " | UI: " & String.Join(" // ", naTela))
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    Try : f.Close() : Catch : End Try
                Next
            Next
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    <Fact>
    Public Sub Explorar_AbreCadaTela()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Try
            For Each tela In Telas()
                Dim falha As Exception = Nothing
                Dim nome As String = "?"
                Dim naTela As New List(Of String)
                Dim guarda As Threading.ThreadExceptionEventHandler = Sub(o, ev) naTela.Add(ev.Exception.GetType().Name & ": " & ev.Exception.Message & " @ " & String.Join(" < ", If(ev.Exception.StackTrace, "").Split(ChrW(10)).Take(8)).Replace(ChrW(13), ""))
                AddHandler Application.ThreadException, guarda
                Dim caixas As List(Of String) = Mensagens(
                    Sub()
                        Try
                            Dim f As Form = tela()
                            nome = f.GetType().Name
                            FormStateHelpers.ShowOrActivateForm(f, False, False, True, True, String.Empty, 0, DialogResult.None)
                            Application.DoEvents()
                            f.Close()
                        Catch ex As Exception
                            falha = ex
                        End Try
                    End Sub)
                RemoveHandler Application.ThreadException, guarda
                saida.WriteLine(nome & " [UI: " & String.Join(" // ", naTela) & "]")
                saida.WriteLine(nome & ": " & If(falha Is Nothing, "ok", falha.GetType().Name & ": " & falha.Message & " @ " & String.Join(" < ", If(falha.StackTrace, "").Split(ChrW(10)).Take(14)).Replace(ChrW(13), "").Replace("[0x", "").Replace(" in <a3daa9b84fd241a497578a25f68bc3c7>:0", "")) & " | caixas: " & String.Join(" / ", caixas))
            Next
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

End Class
