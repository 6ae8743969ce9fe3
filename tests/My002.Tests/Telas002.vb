Imports Xunit

''' <summary>
''' Testes das telas do programa 002 (Enlace) que terminam em caixa de mensagem: teste de conexão
''' (ConnectionForm), configuração de e-mail, Sobre e pasta de dados. As caixas são fechadas por
''' um timer (Janelas.Caixas).
''' </summary>
<Collection("002")>
Public Class Telas002

    ' 2. Testar a conexão de um arquivo SQLite (ConnectionForm, como ProfileForm a abre: Initialize,
    '    LoadConnection com o XML salvo, botão Testar). A tela só oferece SQL Server: o tipo SQLite do
    '    XML não está na lista, o teste vai ao SQL Server com o arquivo como nome da base, e falha
    '    (Snix_PreLogin): é também o caminho da conexão ruim. O servidor digitado é uma porta desta
    '    máquina que aceita e fecha a conexão sem falar SQL Server.
    <Fact>
    Public Sub ConnectionForm_ArquivoSqLite_TestadoComoSqlServer_Falha()
        Dim pasta As String = PastaTemp()
        BaseSqLiteNova(pasta).DBFechar()
        Dim arq As String = IO.Path.Combine(pasta, "config.db")
        Dim f As New ConnectionForm
        f.Initialize(True)
        f.LoadConnection(New NORRARA.Dados.InfoDB With {.Tipo = NORRARA.Dados.TiposDB.SqLite, .BaseDados = arq}.ToXml())
        Dim porta As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        porta.Start()
        Dim atende As Task = Task.Run(Sub()
                                          Try
                                              Do : porta.AcceptTcpClient().Close() : Loop
                                          Catch
                                          End Try
                                      End Sub)
        f.Show()
        Try
            Assert.Equal(1, f.cboTipoDB.Items.Count)
            Assert.Equal(NORRARA.Dados.TiposDB.SqlServer, CType(NORRARA.Numeros.ValInt(f.cboTipoDB.Text), NORRARA.Dados.TiposDB))
            Assert.Equal(arq, f.txtBase.Text)
            f.ServerName.Text = "127.0.0.1," & CType(porta.LocalEndpoint, Net.IPEndPoint).Port
            Dim vistas As List(Of String) = Caixas(Sub() f.cmdTeste.PerformClick())
            Assert.Equal(2, vistas.Count)
            Assert.Contains("Snix_PreLogin", vistas(0))
            Assert.Contains("msgFalhaConexao", vistas(1))
        Finally
            f.Dispose()
            porta.Stop()
        End Try
    End Sub

    ' 7. Editar a configuração de e-mail (SmtpSettingsForm, como o menu a abre): sem servidor é
    '    recusado com a mensagem; preenchido, a gravação vai à base de configurações com SQL de
    '    textos ocultos e falha: a tela mostra o erro e fica aberta (antes: fechava com OK como se
    '    tivesse gravado). Relida, a configuração vem vazia.
    <Fact>
    Public Sub ConfiguracaoEmail_Editar()
        SyncEntry.ActiveDatabase = BaseSqLiteNova(PastaTemp())
        Try
            Dim f As New SmtpSettingsForm
            f.Initialize(True)
            f.Show()
            f.chkAutenticar.Checked = True
            f.txtServidorEMail.Text = String.Empty
            Dim vistas As List(Of String) = Caixas(Sub() f.btnOK.PerformClick())
            Assert.Single(vistas)
            Assert.Contains("Necessário informar o Servidor de E-Mail.", vistas(0))
            Assert.Equal(Windows.Forms.DialogResult.None, f.DialogResult)

            f.txtServidorEMail.Text = "smtp.teste.com"
            f.cbbPortaSMTP.Text = "2525"
            f.txtEMail.Text = "backup@teste.com"
            f.txtLoginSMTP.Text = "backup@teste.com"
            f.txtSenhaEMail.Text = "segredo"
            f.txtCopyTo.Text = "copia@teste.com"
            vistas = Caixas(Sub() f.btnOK.PerformClick())
            Assert.Single(vistas)
            Assert.Contains("#926522151", vistas(0))
            Assert.Equal(Windows.Forms.DialogResult.None, f.DialogResult)
            Assert.False(f.IsDisposed)
            f.Dispose()

            Dim g As New SmtpSettingsForm
            g.Initialize(True)
            Assert.Equal(String.Empty, g.txtServidorEMail.Text)
            Assert.Equal(String.Empty, g.txtCopyTo.Text)
            Assert.False(g.chkAutenticar.Checked)
            g.Dispose()
        Finally
            SyncEntry.ActiveDatabase.DBFechar()
            SyncEntry.ActiveDatabase = Nothing
        End Try
    End Sub

    ' 7. Sobre: uma caixa com título, descrição e versão; os textos entre eles são ocultos.
    <Fact>
    Public Sub Sobre_MostraCaixa()
        Dim f As New MainForm
        Try
            Dim vistas As List(Of String) = Caixas(Sub() f.ShowAbout(Nothing, EventArgs.Empty))
            Assert.Single(vistas)
            Assert.Contains("#926518765", vistas(0))
            Assert.Contains("#926522848", vistas(0))
            Assert.Contains("#926538249", vistas(0))
        Finally
            f.Dispose()
        End Try
    End Sub

    ' 7. Pasta de dados (o que o menu abre com ExecutarCMD, que não é chamado aqui): criada sob a
    '    pasta de dados comuns; o nome dela é oculto.
    <Fact>
    Public Sub PastaDados_Criada()
        Dim p As String = SyncEntry.GetCommonDataPath()
        Assert.StartsWith(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), p)
        Assert.Contains("#926522378", p)
        Assert.True(IO.Directory.Exists(p))
    End Sub

    ' 1 (erro). Agendamento ativo cuja pasta não existe (ProfileForm, como o menu o abre para um novo
    '    agendamento): recusado com a mensagem, a tela fica aberta e nada é gravado.
    <Fact>
    Public Sub Perfil_PastaInexistente_Recusado()
        SyncEntry.ActiveDatabase = BaseSqLiteNova(PastaTemp())
        Try
            Dim origem As String = PastaTemp()
            Dim f As New ProfileForm
            f.Initialize(True)
            f.LoadProfile(0, String.Empty)
            f.Show()
            Try
                f.EnabledCheckBox.Checked = True
                f.NameTextBox.Text = "Diario"
                f.DestinationTree.Nodes("app").Nodes.Add(String.Empty, origem, "folder", "folder").Tag = origem
                f.FolderTextBox.Text = IO.Path.Combine(origem, "nao_existe")
                Dim vistas As List(Of String) = Caixas(Sub() f.OkButton.PerformClick())
                Assert.Single(vistas)
                Assert.Contains("nf_Salva_ErroCopia_Existe", vistas(0))
                Assert.Equal(Windows.Forms.DialogResult.None, f.DialogResult)
                Assert.False(f.IsDisposed)
            Finally
                f.Dispose()
            End Try
        Finally
            SyncEntry.ActiveDatabase.DBFechar()
            SyncEntry.ActiveDatabase = Nothing
        End Try
    End Sub

End Class
