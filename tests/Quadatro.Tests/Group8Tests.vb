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

    <Fact>
    Public Sub Explorar_AbreCadaTela()
        Dim sessao As String = AbrirSessao(UserRole.Mestre)
        Try
            For Each tela In Telas()
                Dim falha As Exception = Nothing
                Dim nome As String = "?"
                Dim naTela As New List(Of String)
                Dim guarda As Threading.ThreadExceptionEventHandler = Sub(o, ev) naTela.Add(ev.Exception.GetType().Name & ": " & ev.Exception.Message & " @ " & String.Join(" < ", If(ev.Exception.StackTrace, "").Split(ChrW(10)).Where(Function(l) l.Contains("Quadatro.Recursos")).Take(3)))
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
