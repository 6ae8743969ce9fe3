Imports Quadatro.Recursos

''' <summary>
''' 004: RecordForm8 (document items, F_doc.ItensDocumento) and RecordForm6 (the record of
''' three keys), through the program's own code, behind the licence check (session as the login
''' leaves it, no licence restored). Table, field and SQL texts are hidden strings (StringResources
''' placeholders): each lookup reaches the database with a "#key" text and the tests show how far
''' it gets.
''' </summary>
Public Class RecordForms6And8Tests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>Writes a record in a new table of the session's database.</summary>
    Private Shared Sub GravarRegistro(ParamArray comandos() As String)
        For Each comando As String In comandos
            Dim rs As NORRARA.Dados.Recordset = Nothing
            Dim erro As String = String.Empty
            AppSession.GetDatabase().TBExecutaSql(comando, rs, erro, False)
            Assert.True(erro = String.Empty, erro)
        Next
    End Sub

    Private Shared Sub Fechar()
        AppSession.GetDatabase().DBFechar()
        AppSession.SetDatabase(Nothing)
        AppSession.CurrentState.Logger = Nothing
        AppSession.CurrentState.FieldValues = Nothing
        AppSession.CurrentState.Issuer = Nothing
    End Sub

    ''' <summary>
    ''' The dispatcher's code for RecordForm8 (#1276647273, not in query mode): the catalogue does
    ''' not list it, so the access check lets it through and the dispatcher opens the screen.
    ''' Initialize runs: the "new" handler proposes a number (001's next-number query is made of
    ''' hidden strings and falls back to 1) and, with no licence, the note column (6) is hidden.
    ''' </summary>
    <Fact>
    Public Sub RecordForm8_DoDespacho_AbreNumNovoDocumento()
        Using caixas As New FechaMensagens()
            AbrirSessao(UserRole.Mestre)
            Dim tela As RecordForm8 = Nothing
            Try
                caixas.Textos.Clear()
                FormStateHelpers.OpenScreenByCode(False, StringResources.GetCachedString(1276647273))
                saida.WriteLine("ao abrir: " & String.Join(" // ", caixas.Textos))
                tela = Application.OpenForms.OfType(Of RecordForm8)().FirstOrDefault()
                Assert.NotNull(tela)
                Assert.True(tela.Visible)
                Assert.False(tela.ItemGrid.ColVisible(6))
                Assert.Equal("1", tela.ProductBox.Text)
            Finally
                If tela IsNot Nothing Then tela.Dispose()
                Fechar()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' RecordForm8's period pop-up (anchored on CancelButton) opens when that button is clicked, and
    ''' closing the screen shows no pop-up: the screen closes and is disposed.
    ''' </summary>
    <Fact>
    Public Sub RecordForm8_MenuDePeriodo_NoBotaoENaoAoFechar()
        Using caixas As New FechaMensagens()
            AbrirSessao(UserRole.Mestre)
            Dim tela As RecordForm8 = Nothing
            Dim menus As New List(Of String)
            Using relogio As New Timer() With {.Interval = 50}
                AddHandler relogio.Tick,
                    Sub()
                        For Each item In CType(GetType(ToolStripManager).GetField("toolstrips", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing), IEnumerable).Cast(Of Object)().ToList()
                            Dim menu As ContextMenuStrip = TryCast(If(TypeOf item Is WeakReference, DirectCast(item, WeakReference).Target, item), ContextMenuStrip)
                            If menu IsNot Nothing AndAlso menu.Visible Then
                                menus.Add(String.Join("|", menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text)))
                                menu.Close()
                            End If
                        Next
                    End Sub
                Try
                    FormStateHelpers.OpenScreenByCode(False, StringResources.GetCachedString(1276647273))
                    tela = Application.OpenForms.OfType(Of RecordForm8)().FirstOrDefault()
                    Assert.NotNull(tela)
                    relogio.Start()
                    tela.CancelButton.PerformClick()
                    saida.WriteLine("clique: " & String.Join(" // ", menus))
                    Assert.Single(menus)
                    Assert.StartsWith(StringResources.GetCachedString(1276154006), menus(0))
                    menus.Clear()
                    tela.Close()
                    saida.WriteLine("fechar: " & String.Join(" // ", menus))
                    Assert.Empty(menus)
                    Assert.True(tela.IsDisposed)
                Finally
                    relogio.Stop()
                    If tela IsNot Nothing AndAlso Not tela.IsDisposed Then tela.Dispose()
                    Fechar()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' RecordForm8's period pop-up with a client typed and the licence a restored activation would hold
    ''' (edition Basica, set as the login would leave it): the period submenus are offered, and the fourth
    ''' item of the third one (#1276157207, key #1276157411) runs the import of that period like the
    ''' first submenu's fourth item (#1276154282, key #1276157686): ImportSelectedItems starts, and stops
    ''' where QueryForm8.ComputePeriodEnd builds a date from hidden strings (InvalidCastException).
    ''' </summary>
    <Fact>
    Public Sub RecordForm8_MenuDePeriodo_QuartoItemDoTerceiroSubmenuImporta()
        Using caixas As New FechaMensagens()
            AbrirSessao(UserRole.Mestre)
            Dim licenca As LicenseManager = AppSession.CurrentState.Issuer
            Dim campo As Reflection.FieldInfo = GetType(LicenseManager).GetField("BDL", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim dados As NORRARA.Licencas.Lorrania.LicencasQuadatro = CType(campo.GetValue(licenca), NORRARA.Licencas.Lorrania.LicencasQuadatro)
            dados.Versao_Sistema = NORRARA.Licencas.Lorrania.EdicoesQuadatro.Basica
            campo.SetValue(licenca, dados)
            Dim tela As RecordForm8 = Nothing
            Dim alvo As String = String.Empty
            Dim escolhido As String = String.Empty
            Using relogio As New Timer() With {.Interval = 50}
                AddHandler relogio.Tick,
                    Sub()
                        For Each item In CType(GetType(ToolStripManager).GetField("toolstrips", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing), IEnumerable).Cast(Of Object)().ToList()
                            Dim menu As ContextMenuStrip = TryCast(If(TypeOf item Is WeakReference, DirectCast(item, WeakReference).Target, item), ContextMenuStrip)
                            If menu IsNot Nothing AndAlso menu.Visible AndAlso escolhido = String.Empty Then
                                Dim submenu As ToolStripMenuItem = menu.Items.OfType(Of ToolStripMenuItem)().FirstOrDefault(Function(i) i.Text = alvo)
                                If submenu Is Nothing Then
                                    escolhido = "-"
                                    menu.Close()
                                Else
                                    escolhido = submenu.DropDownItems(3).Name
                                    submenu.DropDownItems(3).PerformClick()
                                End If
                            End If
                        Next
                    End Sub
                Try
                    FormStateHelpers.OpenScreenByCode(False, StringResources.GetCachedString(1276647273))
                    tela = Application.OpenForms.OfType(Of RecordForm8)().FirstOrDefault()
                    Assert.NotNull(tela)
                    tela.ClientBox.Text = "3"
                    Dim falhas As New List(Of Exception)
                    For Each submenu As String In {StringResources.GetCachedString(1276154282), StringResources.GetCachedString(1276157207)}
                        alvo = submenu
                        escolhido = String.Empty
                        caixas.Textos.Clear()
                        relogio.Start()
                        falhas.Add(Record.Exception(Sub() tela.CancelButton.PerformClick()))
                        relogio.Stop()
                        saida.WriteLine("escolhido: " & escolhido & " // " & If(falhas.Last() Is Nothing, "", falhas.Last().ToString()))
                    Next
                    Assert.Equal(StringResources.GetCachedString(1276157411), escolhido)
                    For Each falha As Exception In falhas
                        Assert.IsType(Of InvalidCastException)(falha)
                        Assert.Contains("ImportSelectedItems", falha.StackTrace)
                    Next
                Finally
                    relogio.Stop()
                    If tela IsNot Nothing AndAlso Not tela.IsDisposed Then tela.Dispose()
                    Fechar()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' A document written in the test looked up the way SearchForm hands a row to its editor
    ''' (AppSession.RecordForm8: ProductBox, then LoadRecord). The record's SQL is a hidden key followed by
    ''' the number typed (#1276158093 &amp; 7): SQLite refuses it, the screen takes the "new document"
    ''' branch (today's date, empty boxes) and the items' SQL (#1276157980 &amp; 7) fails the same way;
    ''' the stored observation never reaches the screen.
    ''' </summary>
    <Fact>
    Public Sub RecordForm8_ProcuraDocumentoGravado_ParaNoSqlOculto()
        Using caixas As New FechaMensagens()
            AbrirSessao(UserRole.Mestre)
            Dim tela As RecordForm8 = Nothing
            Try
                GravarRegistro("CREATE TABLE Documento (Numero INTEGER PRIMARY KEY, Obs VARCHAR(60), Cliente INTEGER)",
                               "INSERT INTO Documento VALUES (7, 'Entregue', 3)")
                tela = AppHost.AppSession.RecordForm8
                FormStateHelpers.ShowOrActivateForm(tela, False, False, True, True, String.Empty, 0, DialogResult.None)
                tela.DatePicker.Value = #1/2/2020#
                caixas.Textos.Clear()

                AppHost.AppSession.RecordForm8.ProductBox.Text = "7"
                AppHost.AppSession.RecordForm8.LoadRecord()
                saida.WriteLine("procura: " & String.Join(" // ", caixas.Textos))

                Assert.Contains(caixas.Textos, Function(t) t.Contains(StringResources.GetCachedString(1276158093) & "7"))
                Assert.Contains(caixas.Textos, Function(t) t.Contains(StringResources.GetCachedString(1276157980) & "7"))
                Assert.Equal(Date.Today, tela.DatePicker.Value.Date)
                Assert.Equal(String.Empty, tela.ObservationBox.Text)
                Assert.Equal(String.Empty, tela.ClientBox.Text)
                Assert.Equal(0, tela.ItemGrid.Rows)
                Assert.True(tela.Enabled)
            Finally
                If tela IsNot Nothing Then tela.Dispose()
                Fechar()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The dispatcher's code for RecordForm6 (#1276643702): refused by the licence check. Opened as
    ''' the dispatcher opens it after the check, Initialize runs: the "new" handler fills the code key
    ''' (next-number fallback 1) and the data tab, gated by the licence (ShowDataTab), is left out.
    ''' </summary>
    <Fact>
    Public Sub RecordForm6_DoDespacho_AbreNumNovoRegistro()
        Using caixas As New FechaMensagens()
            AbrirSessao(UserRole.Mestre)
            Try
                caixas.Textos.Clear()
                FormStateHelpers.OpenScreenByCode(False, StringResources.GetCachedString(1276643702))
                Assert.Contains(caixas.Textos, Function(t) t.Contains(StringResources.GetCachedString(1276683099)))
                Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is RecordForm6)

                Dim f6 As Form = Quadatro.Recursos.My.MyProject.Forms.RecordForm6
                Dim tela As RecordForm6 = DirectCast(f6, RecordForm6)
                Assert.True(FormStateHelpers.ShowOrActivateForm(f6, False, False, True, True, String.Empty, 0, DialogResult.None))
                Assert.True(tela.Visible)
                Assert.Equal("1", tela.GetDescriptionTextBox().Text)
                Assert.False(tela.TabControl.TabPages.Contains(tela.DataTab))
                tela.Close()
                Assert.True(tela.IsDisposed)
            Finally
                Fechar()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A record written in the test looked up the way QueryForm14 hands a row to RecordForm6
    ''' (AppSession.RecordForm6(): the three key boxes, then LoadRecord). The record's SQL is a hidden key
    ''' (#1276531389) with the keys typed: SQLite refuses it and the screen clears its boxes for a
    ''' new record; the load then stops in BillingCalculator.LookupNumericValue, whose own SQL is a
    ''' hidden key too and which reads a field of the result it did not get (NullReferenceException).
    ''' </summary>
    <Fact>
    Public Sub RecordForm6_ProcuraRegistroGravado_ParaNoSqlOculto()
        Using caixas As New FechaMensagens()
            AbrirSessao(UserRole.Mestre)
            Dim tela As RecordForm6 = Nothing
            Try
                GravarRegistro("CREATE TABLE Registro (Conta VARCHAR(20), Patrimonio VARCHAR(20), Ano INTEGER, Codigo INTEGER, Obs VARCHAR(60))",
                               "INSERT INTO Registro VALUES ('11', 'P1', 2024, 5, 'Quitado')")
                tela = AppHost.AppSession.RecordForm6()
                FormStateHelpers.ShowOrActivateForm(tela, False, False, True, True, String.Empty, 0, DialogResult.None)
                tela.CodeTextBox.Text = "99"
                tela.StartDatePicker.Value = #1/2/2020#
                caixas.Textos.Clear()

                AppHost.AppSession.RecordForm6().GetNotesTextBox().Text = "P1"
                AppHost.AppSession.RecordForm6().GetDescriptionTextBox().Text = "11"
                AppHost.AppSession.RecordForm6().GetSearchTextBox().Text = "2024"
                Dim falha As Exception = Record.Exception(Sub() AppHost.AppSession.RecordForm6().LoadRecord())
                saida.WriteLine("procura: " & String.Join(" // ", caixas.Textos) & " | " & If(falha Is Nothing, "", falha.ToString()))

                Assert.Contains(caixas.Textos, Function(t) t.Contains(StringResources.GetCachedString(1276531389) & "11"))
                Assert.Equal(String.Empty, tela.CodeTextBox.Text)
                Assert.Equal(Date.Today, tela.StartDatePicker.Value.Date)
                Assert.Equal(String.Empty, tela.MemoTextBox.Text)
                Assert.IsType(Of NullReferenceException)(falha)
                Assert.Contains("LookupNumericValue", falha.StackTrace)
            Finally
                If tela IsNot Nothing AndAlso Not tela.IsDisposed Then tela.Dispose()
                Fechar()
            End Try
        End Using
    End Sub

End Class
