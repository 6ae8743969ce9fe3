Imports Xunit

''' <summary>
''' Testes das telas do programa 005 que terminam em caixa de mensagem: teste de conexão
''' (ConnectionSettingsForm), ponto sem destino, Sobre e pasta de dados. As caixas são fechadas
''' por um timer (Janelas.Caixas).
''' </summary>
<Collection("005")>
Public Class Telas005

    ' 2. Testar a conexão de um arquivo SQLite (ConnectionSettingsForm, como SettingsForm a abre:
    '    LimpaCampos, CarregaString com o XML salvo, botão de teste). A tela só oferece o tipo 7
    '    ("PostgreSQL Server"); o SQLite do XML não está na lista, e o tipo 7 vai, em
    '    NORRARA.Dados.BaseDadosX, para a base Access, que no Mono não abre (OleDb): toda conexão
    '    testada por esta tela termina nas caixas de erro e de falha, que é o caminho da conexão ruim.
    <Fact>
    Public Sub ConnectionSettingsForm_ArquivoSqLite_Falha()
        Dim pasta As String = PastaTemp()
        Dim arq As String = IO.Path.Combine(pasta, "dados.db")
        Dim erro As String = String.Empty
        Assert.True(New NORRARA.Dados.BaseSqLite().DBCriaBaseDados(arq, erro), erro)
        Dim f As New ConnectionSettingsForm
        f.LimpaCampos()
        f.CarregaString(New NORRARA.Dados.InfoDB With {.Tipo = NORRARA.Dados.TiposDB.SqLite, .BaseDados = arq}.ToXml())
        f.Show()
        Try
            Assert.Equal(1, f.cmbTipoBaseDados.Items.Count)
            Assert.Equal(CInt(NORRARA.Dados.TiposBaseDados.Postgres), NORRARA.Numeros.ValInt(f.cmbTipoBaseDados.Text))
            Assert.Equal(arq, f.TextBaseDados.Text)
            Dim vistas As List(Of String) = Caixas(Sub() f.Button1.PerformClick())
            Assert.Equal(2, vistas.Count)
            Assert.Contains("OleDb", vistas(0))
            Assert.Contains("Existem Problemas na Ligação!", vistas(1))
        Finally
            f.Dispose()
        End Try
    End Sub

    ' 1 (erro). Ponto ativo sem pasta de destino: a tela recusa com a mensagem e nada é gravado.
    <Fact>
    Public Sub ConfigurarPonto_SemDestino_Recusado()
        Dim pasta As String = PastaTemp()
        BackupSettings.DeleteSlotFiles(2)
        Dim f As New SettingsForm
        f.Initialize(False)
        f.ShowProfile(2)
        f.Show()
        Try
            f.ProtectCheck.Checked = True
            f.NameTextBox.Text = "semanal"
            f.DirectoryTextBox.Text = String.Empty
            f.ProfileTree.Nodes("Origens").Nodes.Add(String.Empty, pasta, "Base_Icon.ico", "Base_Icon.ico").Tag = pasta
            Dim vistas As List(Of String) = Caixas(Sub() f.SaveButton.PerformClick())
            Assert.Single(vistas)
            Assert.Contains("Pasta de Destino", vistas(0))
            Assert.Equal(Windows.Forms.DialogResult.None, f.DialogResult)
        Finally
            f.Dispose()
        End Try
        Assert.Equal(String.Empty, New BackupSettings(2).GetName())
    End Sub

    ' 6. Sobre: uma caixa com título, descrição e versão; os textos entre eles são ocultos.
    <Fact>
    Public Sub Sobre_MostraCaixa()
        Dim f As New MainForm
        Try
            Dim vistas As List(Of String) = Caixas(Sub() f.ShowAboutBox(Nothing, EventArgs.Empty))
            Assert.Single(vistas)
            Assert.Contains("#1702751470", vistas(0))
            Assert.Contains("#1702741093", vistas(0))
            Assert.Contains("#1702751477", vistas(0))
        Finally
            f.Dispose()
        End Try
    End Sub

    ' 6. Pasta de dados (o que o menu abre com ExecutarCMD, que não é chamado aqui): sob a pasta de
    '    dados comuns; o nome dela é oculto. Os arquivos INI dos pontos ficam nela.
    <Fact>
    Public Sub PastaDados_GuardaOsPontos()
        Dim p As String = BackupSettings.GetCommonDataFolder()
        Assert.StartsWith(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), p)
        Assert.Contains("#1702743017", p)
        Assert.StartsWith(p, BackupSettings.GetPrimaryIniPath())
    End Sub

End Class
