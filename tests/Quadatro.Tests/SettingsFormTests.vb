Imports Quadatro.Recursos
Imports Xunit

''' <summary>
''' 004: the options screen (SettingsForm), behind the licence as TestesSessaoSemLicenca opens the session: a new SQLite
''' database as the program's database, the user's profile and the licence manager of a start that found no licence
''' (edition 0; no licence can be had here and no key is made).
''' </summary>
<Collection("Sessao")>
Public Class SettingsFormTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>The main window's dispatch with the options screen's code (#1276645400): without a licence the access
    ''' check refuses it with the edition message (#1276683099) and no options screen opens.</summary>
    <Fact>
    Public Sub Despacho_SemLicenca_RecusaATelaDeOpcoes()
        Using fecha As New FechaMensagens
            AbrirSessao(UserRole.Mestre)
            Dim aberta As Boolean = False
            Using relogio As New System.Windows.Forms.Timer() With {.Interval = 100}
                AddHandler relogio.Tick, Sub() If System.Windows.Forms.Application.OpenForms.OfType(Of SettingsForm)().Any(Function(f) f.Visible) Then aberta = True : System.Windows.Forms.Application.OpenForms.OfType(Of SettingsForm)().First().Close()
                relogio.Start()
                fecha.Textos.Clear()
                FormStateHelpers.OpenScreenByCode(False, StringResources.GetCachedString(1276645400))
                System.Windows.Forms.Application.DoEvents()
                relogio.Stop()
            End Using
            For Each t In fecha.Textos : saida.WriteLine("box: " & t) : Next
            Assert.False(aberta)
            Assert.Contains(fecha.Textos, Function(t) t.Contains(StringResources.GetCachedString(1276683099)))
        End Using
    End Sub

    ''' <summary>
    ''' The screen opened by the dispatch's own line for it (FormStateHelpers.ShowOrActivateForm, modal), i.e. what the
    ''' dispatch runs once the access check lets it through. That line calls the screen's set-up by a hidden method
    ''' name (#1276644149): no method has it, so the screen shows unset (its lists empty). Initialize, the form's own
    ''' set-up, fills them and LoadSettings asks the options row with hidden SQL (#1276958560: error box, values stay
    ''' as they are). The wired handlers work (unticking the cache option clears the log path and unticks debug).
    ''' A setting is changed (read-only tick) and OK pressed: OnSaveClicked first checks that the options row exists,
    ''' in a hidden table (#1276675641): the database refuses the query, the screen says #1276988302 and stays open,
    ''' nothing is written (the stored value reads back empty). That is as far as the save gets here.
    ''' </summary>
    <Fact>
    Public Sub TelaDeOpcoes_AlteraESalva_ParaNaTabelaDeOpcoesOculta()
        Using fecha As New FechaMensagens
            AbrirSessao(UserRole.Mestre)
            Dim vistos As New List(Of String)
            Dim antes As Integer = -1, depois As Integer = -1, debugDepois As Boolean = True, caminhoDepois As String = "x"
            Dim caixasInicio As New List(Of String), caixasSalvar As New List(Of String)
            Dim abertaDepoisDoOk As Boolean = False, resultado As System.Windows.Forms.DialogResult
            Using relogio As New System.Windows.Forms.Timer() With {.Interval = 100}
                AddHandler relogio.Tick,
                    Sub()
                        Dim tela = System.Windows.Forms.Application.OpenForms.OfType(Of SettingsForm)().FirstOrDefault(Function(f) f.Visible)
                        If tela Is Nothing Then Exit Sub
                        relogio.Stop()
                        vistos.Add(tela.Text)
                        antes = tela.cboCrm.Items.Count
                        fecha.Textos.Clear()
                        tela.Initialize()
                        caixasInicio.AddRange(fecha.Textos)
                        depois = tela.cboCrm.Items.Count
                        tela.CacheCheck.Checked = True
                        tela.LogPathTextBox.Text = "C:\Logs"
                        tela.DebugCheck.Checked = True
                        tela.CacheCheck.Checked = False
                        debugDepois = tela.DebugCheck.Checked
                        caminhoDepois = tela.LogPathTextBox.Text
                        fecha.Textos.Clear()
                        tela.ReadOnlyCheck.Checked = True
                        tela.OkButton.PerformClick()
                        caixasSalvar.AddRange(fecha.Textos)
                        abertaDepoisDoOk = tela.Visible
                        resultado = tela.DialogResult
                        tela.Close()
                    End Sub
                relogio.Start()
                Dim tela0 As System.Windows.Forms.Form = New SettingsForm
                FormStateHelpers.ShowOrActivateForm(tela0, True, False, True, True, String.Empty, 0, System.Windows.Forms.DialogResult.None)
                relogio.Stop()
            End Using
            For Each t In caixasInicio : saida.WriteLine("set-up box: " & t) : Next
            For Each t In caixasSalvar : saida.WriteLine("save box: " & t) : Next
            Assert.Equal({StringResources.Lookup(1276672291)}, vistos.ToArray())
            Assert.Equal(0, antes)
            Assert.Equal(6, depois)
            Assert.Contains(caixasInicio, Function(t) t.Contains("#1276958560"))
            Assert.False(debugDepois)
            Assert.Equal(String.Empty, caminhoDepois)
            Assert.Contains(caixasSalvar, Function(t) t.Contains(StringResources.GetCachedString(1276988302)))
            Assert.True(abertaDepoisDoOk)
            Assert.NotEqual(System.Windows.Forms.DialogResult.OK, resultado)
            Assert.Equal(String.Empty, AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276990224)))
        End Using
    End Sub

End Class
