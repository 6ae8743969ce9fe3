Imports System.Text
Imports Xunit
Imports NORRARA.Rede.Mail

''' <summary>
''' Um teste curto por tarefa do programa 002 (Enlace), pelo próprio código do programa.
''' </summary>
<Collection("002")>
Public Class Testes002

    Private Shared Function ContaLocal() As AcessoSMTP
        Return New AcessoSMTP With {.Servidor = "127.0.0.1", .Porta = PortaSmtp(), .Email = "backup@teste.local", .Senha = String.Empty,
                                    .LoginSMTP = String.Empty, .UsarSSL = TriState.False}
    End Function

    ' 1. Agendamento sem nome é recusado antes de gravar.
    <Fact>
    Public Sub SalvarAgendamento_SemNome_Recusado()
        Dim campo As String = String.Empty, erro As String = String.Empty
        Dim ok As Boolean = New RecordRepository(Nothing).Save(New StorageTarget With {.Label = "  ", .Folder = "x"}, campo, erro)
        Assert.False(ok)
        Assert.False(String.IsNullOrEmpty(campo))
    End Sub

    ' 2. Origens de um perfil de backup: pasta, arquivo e conexão, e o tipo de cada caminho.
    <Fact>
    Public Sub PerfilBackup_OrigensPastaArquivoBase()
        Dim pasta As String = PastaTemp()
        Dim arq As String = IO.Path.Combine(pasta, "dados.txt")
        IO.File.WriteAllText(arq, "x")
        Dim cfg As New ConfigManager(New StorageTarget With {.Number = 7, .Label = "Diario"})
        Dim info As New NORRARA.Dados.InfoDB With {.Servidor = "servidor", .BaseDados = "vendas"}
        cfg.SetDirectory(pasta)
        cfg.SetSlotValue(0, ConfigManager.EntryKind.Local, pasta)
        cfg.SetSlotValue(1, ConfigManager.EntryKind.OtherType, arq)
        cfg.SetSlotValue(2, ConfigManager.EntryKind.FTP, info.ToXml())
        Assert.Equal(New Byte() {0, 1, 2}, cfg.GetUsedSlotIndices())
        Assert.Equal("vendas", cfg.GetSlot(2).GetDatabaseInfo().BaseDados)
        Assert.True(cfg.HasDirectorySlot())
        Assert.Equal(ConfigManager.EntryKind.Diretorio, cfg.GetEntryKind(pasta))
        Assert.Equal(ConfigManager.EntryKind.Arquivo, cfg.GetEntryKind(arq))
        ' Pasta de origem inexistente.
        Assert.Equal(ConfigManager.EntryKind.Indefinido, cfg.GetEntryKind(IO.Path.Combine(pasta, "nao_existe")))
    End Sub

    ' 3. A máscara das cópias antigas (retenção) encontra o arquivo que o backup grava.
    <Fact>
    Public Sub Backup_MascaraRetencao_EncontraArquivoGravado()
        Dim pasta As String = PastaTemp()
        Dim cfg As New ConfigManager(New StorageTarget With {.Number = 3, .Label = "Diario"})
        cfg.SetDirectory(pasta)
        IO.File.WriteAllText(cfg.GetDirectory() & cfg.BuildReportHeader() & ".zip", "x")
        IO.File.WriteAllText(IO.Path.Combine(pasta, "outro.zip"), "x")
        Dim erro As String = String.Empty
        Dim achados As String() = NORRARA.Arquivos.ListarArquivos(cfg.GetDirectory(), cfg.BuildTitle(), False, False, erro, False)
        Assert.Single(achados)
    End Sub

    ' 3. Executar um agendamento cujo registro não pode ser lido: falha com o erro no log.
    '    (Com os textos ocultos em marcador, o SQL do repositório não é válido: este é o caminho
    '    que toda execução segue hoje.)
    <Fact>
    Public Sub Backup_AgendamentoIlegivel_Falha()
        SyncEntry.ActiveDatabase = BaseSqLiteNova(PastaTemp())
        Try
            Dim log As New StringBuilder
            Dim arq As String = String.Empty, teveErro As Boolean = False
            Assert.False(New BackupJob().BackupAndNotify(999, arq, Nothing, log, teveErro))
            Assert.True(log.Length > 0)
        Finally
            SyncEntry.ActiveDatabase.DBFechar()
            SyncEntry.ActiveDatabase = Nothing
        End Try
    End Sub

    ' 6. Cópia de base para base de um agendamento que não pode ser lido: falha com o erro no log.
    <Fact>
    Public Sub CopiaBases_AgendamentoIlegivel_Falha()
        SyncEntry.ActiveDatabase = BaseSqLiteNova(PastaTemp())
        Try
            Dim log As New StringBuilder
            Dim att As Boolean = False
            Assert.False(New DatabaseSync().SyncAllTables(999, Nothing, log, att))
            Assert.True(log.Length > 0)
        Finally
            SyncEntry.ActiveDatabase.DBFechar()
            SyncEntry.ActiveDatabase = Nothing
        End Try
    End Sub

    ' 4. Envio à nuvem (atrás da liberação, que sempre recusa): o arquivo chega ao servidor local.
    <Fact>
    Public Sub Envio_ArquivoChegaAoServidorLocal_ERepetidoContaComoEnviado()
        Dim pasta As String = PastaTemp()
        Using srv As New ServidorArmazenamentoNuvem(IO.Path.Combine(pasta, "nuvem"))
            Global.My.MySettings.Default.EnderecoArmazenamentoNuvem = srv.Endereco
            Dim nome As String = "bkp_" & Guid.NewGuid().ToString("N") & ".zip"
            Dim arq As String = IO.Path.Combine(pasta, nome)
            IO.File.WriteAllText(arq, "conteudo do backup")
            Dim info As New ConnectionParser.ConnectionInfo With {.DadosBucket = "balde", .ConteudoChave = ContaServico(srv.EnderecoToken)}
            Dim erro As String = String.Empty
            Assert.True(New CloudUploader().UploadFile(info, arq, String.Empty, erro), erro)
            Assert.Equal("conteudo do backup", IO.File.ReadAllText(srv.ArquivoObjeto("balde", nome)))
            ' Objeto já existente no servidor (403 "delete access"): conta como enviado.
            Dim nome2 As String = "bkp_" & Guid.NewGuid().ToString("N") & ".zip"
            IO.File.WriteAllText(srv.ArquivoObjeto("balde", nome2), "anterior")
            IO.File.WriteAllText(IO.Path.Combine(pasta, nome2), "novo")
            Assert.True(New CloudUploader().UploadFile(info, IO.Path.Combine(pasta, nome2), String.Empty, erro), erro)
            Assert.Equal("anterior", IO.File.ReadAllText(srv.ArquivoObjeto("balde", nome2)))
        End Using
    End Sub

    ' 4. Envio em partes de um arquivo travado por outro programa: a leitura da parte falha sempre,
    '    e o envio termina com falso e a mensagem (antes: repetia a mesma parte sem fim).
    <Fact>
    Public Sub Envio_ParteIlegivel_FalhaSemTravar()
        Dim pasta As String = PastaTemp()
        Dim tamanho As Long = ConnectionParser.TamanhoParte
        Using srv As New ServidorArmazenamentoNuvem(IO.Path.Combine(pasta, "nuvem"))
            Global.My.MySettings.Default.EnderecoArmazenamentoNuvem = srv.Endereco
            Dim nome As String = "bkp_" & Guid.NewGuid().ToString("N") & ".zip"
            Dim arq As String = IO.Path.Combine(pasta, nome)
            IO.File.WriteAllText(arq, "conteudo do backup em partes")
            Dim info As New ConnectionParser.ConnectionInfo With {.DadosBucket = "balde", .ConteudoChave = ContaServico(srv.EnderecoToken)}
            Dim erro As String = String.Empty
            ConnectionParser.TamanhoParte = 10
            Dim trava As New IO.FileStream(arq, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
            Try
                Dim envio As Task(Of Boolean) = Task.Run(Function() New CloudUploader().UploadFile(info, arq, String.Empty, erro))
                Assert.True(envio.Wait(TimeSpan.FromSeconds(60)), "o envio não terminou")
                Assert.False(envio.Result)
                Assert.Contains(nome, erro)
            Finally
                trava.Dispose()
                ConnectionParser.TamanhoParte = tamanho
            End Try
        End Using
    End Sub

    ' 4. Chave de conta de serviço inválida: o envio falha com a mensagem do erro.
    <Fact>
    Public Sub Envio_ChaveInvalida_Falha()
        Dim arq As String = IO.Path.Combine(PastaTemp(), "a.zip")
        IO.File.WriteAllText(arq, "x")
        Dim erro As String = String.Empty
        Assert.False(New CloudUploader().UploadFile(New ConnectionParser.ConnectionInfo With {.DadosBucket = "balde", .ConteudoChave = "{}"}, arq, String.Empty, erro))
        Assert.False(String.IsNullOrWhiteSpace(erro))
    End Sub

    ' 5. E-mail de teste (SmtpSettingsForm) e relatório, ao servidor SMTP local.
    <SmtpFact>
    Public Sub Email_TesteERelatorio_Enviados()
        Dim msg As String = String.Empty
        Assert.False(Logger.FalhouEnvioTeste(ContaLocal(), "Teste", "Corpo do teste", msg, String.Empty, String.Empty), msg)
        Assert.True(Logger.SendMail(ContaLocal(), "Relatório", "Log da execução", msg, "copia@teste.local", String.Empty), msg)
    End Sub

    ' 7. Chave de acesso (CredentialsForm): lida do texto JSON.
    <Fact>
    Public Sub ChaveAcesso_Lida()
        Dim c As ConnectionParser.ConnectionInfo = ConnectionParser.Parse("{""access_token"":""abc"",""expires_in"":""3600"",""endereco"":""http://127.0.0.1:1/"",""bucket"":""balde"",""chave"":{""type"":""service_account""}}")
        Assert.True(c.IsEnabled)
        Assert.Equal("abc", c.AccessToken)
        Assert.Equal("balde", c.DadosBucket)
        Assert.Contains("service_account", c.ConteudoChave)
        Assert.False(ConnectionParser.Parse("não é json").IsEnabled)
    End Sub

    ' 1/7. Horário do agendamento registrado para o agendador do sistema, e retirado.
    <Fact>
    Public Sub Agenda_RegistraERetira()
        Dim w As New ConfigWriter
        Dim agenda As String = String.Empty, erro As String = String.Empty
        Dim alvo As New StorageTarget With {.Number = 90000 + New Random().Next(9999), .JsonCredentials = "08:30"}
        Assert.True(w.Salvar(alvo, agenda, erro, True), erro)
        Assert.StartsWith("30 8 * * *", agenda)
        Assert.True(IO.File.Exists(ConfigWriter.ArquivoAgenda(alvo.Number)))
        Dim lido As String = String.Empty
        Assert.True(w.Ler_parms(alvo.Number, lido, String.Empty))
        Assert.Equal(agenda, lido)
        Assert.False(IO.File.Exists(ConfigWriter.ArquivoAgenda(alvo.Number)))
        Assert.False(w.Salvar(New StorageTarget With {.Number = 1, .JsonCredentials = "25:99"}, agenda, erro, True))
    End Sub

End Class
