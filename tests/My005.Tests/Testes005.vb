Imports System.Text
Imports System.Reflection
Imports Xunit

''' <summary>
''' Um teste curto por tarefa do programa 005 (backup de cinco pontos), pelo próprio código do
''' programa.
''' </summary>
<Collection("005")>
Public Class Testes005

    ' 1. Configurar o ponto n: nome, destino, horário, compactação e origens gravados no INI do
    '    ponto e lidos de volta; reiniciar o ponto apaga os arquivos.
    <Fact>
    Public Sub ConfigurarPonto_GravaLeEReinicia()
        Dim pasta As String = PastaTemp()
        Dim cfg As New BackupSettings(5)
        cfg.SetName(" diario ")
        cfg.SetFolder(pasta)
        cfg.SetDestination("08h30")
        cfg.SetMode(BackupSettings.BackupMode.SevenZIP)
        cfg.SetSlot(0, BackupSettings.PathKind.Direzio, pasta)
        cfg.SetSlot(1, BackupSettings.PathKind.DirezioIntervalo, IO.Path.Combine(pasta, "a.txt"))
        Dim erro As String = String.Empty
        Assert.True(cfg.SaveIni(erro), erro)

        Dim lido As New BackupSettings(5)
        Assert.Equal("DIARIO", lido.GetName())
        Assert.Equal("08H30", lido.GetDestination())
        Assert.Equal(BackupSettings.BackupMode.n7zip, lido.GetMode())
        Assert.Equal(New Byte() {0, 1}, lido.GetUsedSlots())
        Assert.Equal(BackupSettings.PathKind.Pasta, lido.LoadSlot(0).Kind)
        Assert.Equal(pasta, lido.LoadSlot(0).GetPath())

        BackupSettings.DeleteSlotFiles(5)
        Assert.Equal(String.Empty, New BackupSettings(5).GetName())
    End Sub

    ' 1. Configurar o ponto pela tela (SettingsForm, como o menu do programa a abre): grava e relê.
    <Fact>
    Public Sub ConfigurarPonto_PelaTela()
        Dim pasta As String = PastaTemp()
        BackupSettings.DeleteSlotFiles(1)
        Dim f As New SettingsForm
        f.Initialize(False)
        f.ShowProfile(1)
        f.Show()
        Try
            f.NameTextBox.Text = "mensal"
            f.DirectoryTextBox.Text = pasta
            f.NoCompressionRadio.Checked = True
            f.ScheduleComboBox.SelectedIndex = 5
            f.ProfileTree.Nodes("Origens").Nodes.Add(String.Empty, pasta, "Base_Icon.ico", "Base_Icon.ico").Tag = pasta
            f.SaveButton.PerformClick()
        Finally
            f.Dispose()
        End Try
        Dim lido As New BackupSettings(1)
        Assert.Equal("MENSAL", lido.GetName())
        Assert.Equal("01H00", lido.GetDestination())
        Assert.Equal(BackupSettings.PathKind.Direzio, lido.LoadSlot(0).Kind)
        Dim g As New SettingsForm
        g.Initialize(False)
        g.ShowProfile(1)
        Assert.Equal("MENSAL", g.NameTextBox.Text)
        Assert.Equal(2, g.ProfileTree.GetNodeCount(True))
        g.Dispose()
        BackupSettings.DeleteSlotFiles(1)
    End Sub

    ' 1. Horário do ponto registrado para o agendador do sistema; ponto fora de 1 a 5 recusado.
    <Fact>
    Public Sub Agenda_RegistraPontoERecusaForaDaFaixa()
        Dim cfg As New BackupSettings(4)
        cfg.SetDestination("21h05")
        Dim agenda As String = String.Empty, erro As String = String.Empty
        Dim job As New BackupJob
        Assert.True(job.Schedule(cfg, agenda, erro), erro)
        Assert.StartsWith("5 21 * * *", agenda)
        Dim lido As String = String.Empty
        Assert.True(job.Schedule(CByte(4), lido, String.Empty))
        Assert.Equal(agenda, lido)
        Assert.False(job.Schedule(New BackupSettings(9), agenda, erro))
    End Sub

    ' 3. Executar um ponto não ativo: nada é gravado e a execução acusa o erro.
    <Fact>
    Public Sub ExecutarPonto_NaoAtivo_Falha()
        BackupSettings.DeleteSlotFiles(2)
        Dim log As New StringBuilder
        Dim arq As String = String.Empty, teveErro As Boolean = False
        Assert.False(New BackupRunner().RunBackupJob(2, arq, Nothing, log, teveErro))
        Assert.True(teveErro)
        Assert.True(log.Length > 0)
    End Sub

    ' 3. Calendário de retenção (ShouldDeleteBackup): até 30 dias fica; 31 a 60 só terça, quinta
    '    e sexta; acima de 365 só terças até o dia 10.
    <Fact>
    Public Sub Retencao_CalendarioApagaOQueDiz()
        Dim pasta As String = PastaTemp()
        Dim f As MethodInfo = GetType(BackupRunner).GetMethod("ShouldDeleteBackup", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim runner As New BackupRunner
        Dim apaga = Function(d As Date) As Boolean
                        Dim arq As String = IO.Path.Combine(pasta, Guid.NewGuid().ToString("N"))
                        IO.File.WriteAllText(arq, "x")
                        IO.File.SetCreationTime(arq, d)
                        IO.File.SetLastWriteTime(arq, d)
                        Return CBool(f.Invoke(runner, New Object() {arq}))
                    End Function
        Dim hoje As Date = Now.Date
        Assert.False(apaga(hoje.AddDays(-10)))
        Dim d45 As Date = hoje.AddDays(-45)
        Dim quarta As Date = d45.AddDays(-((CInt(d45.DayOfWeek) - CInt(DayOfWeek.Wednesday) + 7) Mod 7))
        Dim terca As Date = quarta.AddDays(-1)
        Assert.True(apaga(quarta))
        Assert.False(apaga(terca))
        ' Mais de um ano: terça até o dia 10 fica, terça depois do dia 10 sai.
        Dim t As Date = New Date(hoje.Year - 2, 1, 1)
        Do While t.DayOfWeek <> DayOfWeek.Tuesday : t = t.AddDays(1) : Loop
        Assert.False(apaga(t))
        Assert.True(apaga(t.AddDays(14)))
    End Sub

    ' 4. Envio à nuvem (atrás da liberação, que sempre recusa): o arquivo chega ao servidor local.
    <Fact>
    Public Sub Envio_ArquivoChegaAoServidorLocal()
        Dim pasta As String = PastaTemp()
        Using srv As New ServidorArmazenamentoNuvem(IO.Path.Combine(pasta, "nuvem"))
            SettingsProvider.GetSettings().EnderecoArmazenamentoNuvem = srv.Endereco
            Dim nome As String = "bkp_" & Guid.NewGuid().ToString("N") & ".zip"
            Dim arq As String = IO.Path.Combine(pasta, nome)
            IO.File.WriteAllText(arq, "conteudo do backup")
            Dim chave As New CloudStorageUploader.StorageSettings With {.KeySegment = "k", .BucketName = "balde", .CredentialJson = ContaServico(srv.EnderecoToken)}
            Dim erro As String = String.Empty
            Assert.True(New CloudStorageUploader().UploadFile(chave, arq, String.Empty, erro), erro)
            Assert.Equal("conteudo do backup", IO.File.ReadAllText(srv.ArquivoObjeto("balde", nome)))
        End Using
    End Sub

    ' 4. Envio em blocos de um arquivo travado por outro programa: a leitura do bloco falha sempre,
    '    e o envio termina com falso e a mensagem (antes: repetia o mesmo bloco sem fim).
    <Fact>
    Public Sub Envio_BlocoIlegivel_FalhaSemTravar()
        Dim pasta As String = PastaTemp()
        Dim tamanho As Long = BlocosArquivo.TamanhoBloco
        Using srv As New ServidorArmazenamentoNuvem(IO.Path.Combine(pasta, "nuvem"))
            SettingsProvider.GetSettings().EnderecoArmazenamentoNuvem = srv.Endereco
            Dim nome As String = "bkp_" & Guid.NewGuid().ToString("N") & ".zip"
            Dim arq As String = IO.Path.Combine(pasta, nome)
            IO.File.WriteAllText(arq, "conteudo do backup em blocos")
            Dim chave As New CloudStorageUploader.StorageSettings With {.KeySegment = "k", .BucketName = "balde", .CredentialJson = ContaServico(srv.EnderecoToken)}
            Dim erro As String = String.Empty
            BlocosArquivo.TamanhoBloco = 10
            Dim trava As New IO.FileStream(arq, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
            Try
                Dim envio As Task(Of Boolean) = Task.Run(Function() New CloudStorageUploader().UploadFile(chave, arq, String.Empty, erro))
                Assert.True(envio.Wait(TimeSpan.FromSeconds(60)), "o envio não terminou")
                Assert.False(envio.Result)
                Assert.Contains(nome, erro)
            Finally
                trava.Dispose()
                BlocosArquivo.TamanhoBloco = tamanho
            End Try
        End Using
    End Sub

    ' 4. O envio pela rotina (liberação do servidor) não ocorre para ponto não ativo.
    <Fact>
    Public Sub Envio_PontoNaoAtivo_Recusado()
        BackupSettings.DeleteSlotFiles(3)
        Dim log As New StringBuilder
        Dim erro As String = String.Empty
        Assert.False(JobProcessor.TryProcessJob(New BackupSettings(3), log, erro))
        Assert.True(log.Length > 0)
    End Sub

    ' 5. E-mail de teste e relatório ao servidor SMTP local; a conta fica gravada cifrada.
    <SmtpFact>
    Public Sub Email_TesteEnviado()
        Dim conta As New NORRARA.Rede.Mail.AcessoSMTP With {.Servidor = "127.0.0.1", .Porta = PortaSmtp(), .Email = "backup@teste.local",
                                                                          .Senha = String.Empty, .LoginSMTP = String.Empty, .UsarSSL = TriState.False}
        Dim msg As String = String.Empty
        Assert.True(Logger.SendEmail(conta, "Teste", "Corpo", msg, String.Empty), msg)
        Assert.True(Logger.SendEmail(conta, "Relatório", "Log", msg, "copia@teste.local"), msg)
    End Sub

    ' 5. Configuração de e-mail gravada cifrada e lida de volta.
    <Fact>
    Public Sub ConfiguracaoEmail_GravadaELida()
        Dim conta As New NORRARA.Rede.Mail.AcessoSMTP With {.Servidor = "smtp.teste.local", .Porta = 2525, .Email = "backup@teste.local"}
        Dim erro As String = String.Empty
        Assert.True(BackupSettings.SaveSmtpAccess(True, conta, "copia@teste.local", erro), erro)
        Dim lida = BackupSettings.LoadSmtpAccess()
        Assert.Equal("smtp.teste.local", lida.Item2.Servidor)
        Assert.Equal("copia@teste.local", lida.Item3)
    End Sub

End Class
