Imports Quadatro.Recursos
Imports Xunit

''' <summary>
''' The core jobs (main window, licence dialog, database schema, ConfigForm) behind the licence check,
''' through the program's own code. No licence can be
''' had here (the licence server's stand-in refuses every activation, and no key is made), so the
''' session runs with the licence manager of a start that found no licence: edition 0.
''' </summary>
<Collection("Sessao")>
Public Class TestesSessaoSemLicenca

    Private Shared ReadOnly Areas As LicenseCatalog.ModuleKind() = {
        LicenseCatalog.ModuleKind.Administracao, LicenseCatalog.ModuleKind.Cadastros, LicenseCatalog.ModuleKind.Servicos,
        LicenseCatalog.ModuleKind.Imobilizado, LicenseCatalog.ModuleKind.ICMS, LicenseCatalog.ModuleKind.Contabilidade,
        LicenseCatalog.ModuleKind.Portal, LicenseCatalog.ModuleKind.Faturamento, LicenseCatalog.ModuleKind.Plano_Custeio,
        LicenseCatalog.ModuleKind.Estoque, LicenseCatalog.ModuleKind.ISS}

    Private Shared Function No(n As Integer) As String
        Return StringResources.GetCachedString(1276948628) & n
    End Function

    <Fact>
    Public Sub ArvoreDaJanelaPrincipal_MontadaPeloPapelDoUsuario()
        Using fecha As New FechaMensagens
            AbrirSessao(UserRole.Mestre)
            Using janela As New MainForm
            janela.Show()
            Assert.True(janela.Visible)
            janela.RefreshTree(False)
            Dim arvore = janela.GetNavigationTree()
            ' Home, favourites and modules always; ISS (15) and Portal (7) by the role's access.
            For Each n In {18, 17, 16, 15, 7}
                Assert.True(arvore.Nodes.ContainsKey(No(n)), "nó " & n)
            Next
            Dim modulos = arvore.Nodes(No(16)).Nodes
            ' Areas without a licence gate (ICMS, Contabilidade, Cadastros) and Administracao (always allowed).
            For Each n In {5, 1, 6, 2}
                Assert.True(modulos.ContainsKey(No(n)), "módulo " & n)
            Next
            ' Areas that the licence opens: none without a licence.
            For Each n In {3, 8, 4, 11, 10}
                Assert.False(modulos.ContainsKey(No(n)), "módulo " & n)
            Next
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ArvoreDaJanelaPrincipal_SemBancoConectado_FicaVazia()
        Using fecha As New FechaMensagens
            AbrirSessao(UserRole.Mestre)
            Using janela As New MainForm
            janela.Show()
            AppSession.GetDatabase().DBFechar()
            ' Disconnected: the tree is rebuilt empty and there is no home node to select.
            janela.RefreshTree(False)
            Assert.Equal(0, janela.GetNavigationTree().Nodes.Count)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SemLicenca_EdicaoZero_ListasDeModulosVazias()
        Dim total As Integer = 0
        Using fecha As New FechaMensagens
            AbrirSessao(UserRole.Mestre)
            Assert.Equal(CType(0, NORRARA.Licencas.Lorrania.EdicoesQuadatro), AppSession.Session.FeatureFlags.vvv())
            For Each area In Areas
                Dim catalogo As New LicenseCatalog
                Dim itens As Integer = catalogo.Load(area, False)
                For i As Integer = 0 To itens - 1
                    Dim nome As String = catalogo.GetName(i)
                    total += 1
                    Assert.False(AccessControl.CheckAccess(nome, UsuarioAtual, DialogMode.Normal, False, String.Empty, False), nome)
                Next
            Next
        End Using
        Assert.True(total > 100, "itens do catálogo: " & total)
    End Sub

    <Fact>
    Public Sub ItemDaArvore_ChegaAoDespachoDeTelas()
        Using fecha As New FechaMensagens
            AbrirSessao(UserRole.Mestre)
            Using janela As New MainForm
            janela.RefreshTree(False)
            Dim catalogo As New LicenseCatalog
            catalogo.Load(LicenseCatalog.ModuleKind.Faturamento, False)
            Dim codigo As String = catalogo.GetName(0)
            ' The item as the module list shows it, under a selected area node.
            janela.GetNavigationTree().SelectedNode = janela.GetNavigationTree().Nodes(No(16))
            janela.GetItemsList().Items.Clear()
            Dim item = janela.GetItemsList().Items.Add(codigo, "item", String.Empty)
            item.SubItems.Add(String.Empty).Tag = 0
            item.Selected = True
            fecha.Textos.Clear()
            janela.HandleLaunchClick(Nothing, EventArgs.Empty)
            ' FormStateHelpers.OpenScreenByCode checks the access again and, with edition 0,
            ' refuses with the edition message (#1276683099) instead of opening the screen.
            Assert.Contains(fecha.Textos, Function(t) t.Contains(StringResources.GetCachedString(1276683099)))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub DialogoDeLicenca_SerialInvalido_NaoAutentica()
        Using fecha As New FechaMensagens
            AbrirSessao(UserRole.Mestre)
            Using dialogo As New LoginDialog
            dialogo.Show()
            dialogo.DocumentTextBox.Text = "12345678000190"
            dialogo.TokenTextBox.Text = "999"
            dialogo.SerialTextBox.Text = "SERIALTESTE"
            dialogo.OkButton.PerformClick()
            Assert.False(dialogo.Authenticated)
            Assert.Contains(fecha.Textos, Function(t) t.Contains("Serial Inválido"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub EsquemaDoBanco_EdicaoZero_SoAsTabelasBase()
        Using fecha As New FechaMensagens
            AbrirSessao(UserRole.Mestre)
            Dim db = AppSession.GetDatabase()
            ' What RunLoginLoop builds after a restored licence, here for edition 0.
            Dim esquema As New DatabaseSchema(AppSession.Session.FeatureFlags.GetEdition(), db.Info.Tipo, db.CarLike, db.CarData)
            Assert.Equal(30, esquema.TotalTabelas)
            Assert.Equal(2, esquema.TotalViews)
        End Using
    End Sub

    ''' <summary>ConfigForm's record load on a new database: a step of the load fails (here the items grid's refresh);
    ''' the screen, disabled while it loads, is usable again afterwards.</summary>
    <Fact>
    Public Sub ConfigForm_CargaQueFalha_TelaVoltaAFicarUsavel()
        Using fecha As New FechaMensagens
            AbrirSessao(UserRole.Mestre)
            Using tela As New ConfigForm
                Try : tela.Show() : Catch : End Try
                Try : tela.LoadRecord() : Catch : End Try
                Assert.True(tela.Enabled)
            End Using
        End Using
    End Sub

End Class
