Imports System.Text
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Programa 002: a escolha feita nos menus suspensos (NORRARA.Visual.PopUpMenu) chega às telas, a
''' cópia de tabela cria a tabela com o nome da origem, e a execução pelo menu grava o seu log.
''' </summary>
<Collection("002")>
Public Class EscolhasECopia002

    ''' <summary>
    ''' Roda a ação enquanto um timer clica o item de chave dada no menu suspenso aberto e fecha as
    ''' janelas que se abrem depois (caixas e diálogos); devolve os textos dessas janelas.
    ''' </summary>
    Private Shared Function Escolher(acao As Action, chave As String) As List(Of String)
        Dim vistas As New List(Of String)
        Dim antes As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim lista = GetType(ToolStripManager).GetField("toolstrips", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        Using relogio As New Timer() With {.Interval = 50}
            AddHandler relogio.Tick,
                Sub()
                    For Each item In CType(lista.GetValue(Nothing), IEnumerable).Cast(Of Object)().ToList()
                        Dim menu = TryCast(If(TypeOf item Is WeakReference, DirectCast(item, WeakReference).Target, item), ContextMenuStrip)
                        If menu IsNot Nothing AndAlso menu.Visible AndAlso menu.Items.ContainsKey(chave) Then
                            menu.Items(chave).PerformClick()
                            menu.Close()
                        End If
                    Next
                    For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If antes.Contains(janela) Then Continue For
                        Dim campo = janela.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        vistas.Add(janela.GetType().Name & " | " & janela.Text & If(campo Is Nothing, "", " | " & CStr(campo.GetValue(janela))))
                        janela.Close()
                    Next
                End Sub
            relogio.Start()
            acao()
            relogio.Stop()
        End Using
        Return vistas
    End Function

    ' As chaves de maiúsculas e minúsculas misturadas que as telas dão ao menu voltam como foram
    ' dadas (antes: em minúsculas, e nenhuma escolha fazia nada): "Pasta" abre o diálogo de
    ' arquivo, "VaiTestarDBL" testa a base principal, a chave do Bling (com o espaço no fim) pede
    ' a chave em branco, e o modelo do Gmail preenche a configuração de e-mail.
    <Fact>
    Public Sub MenusSuspensos_EscolhaChegaATela()
        SyncEntry.ActiveDatabase = BaseSqLiteNova(PastaTemp())
        Try
            EscolhasChegamAsTelas()
        Finally
            SyncEntry.ActiveDatabase.DBFechar()
            SyncEntry.ActiveDatabase = Nothing
        End Try
    End Sub

    Private Shared Sub EscolhasChegamAsTelas()
        Dim perfil As New ProfileForm
        perfil.Initialize(True)
        perfil.Show()
        Try
            Dim vistas As List(Of String) = Escolher(Sub() perfil.AddMenuButton.PerformClick(), "Pasta")
            Assert.Contains(vistas, Function(v) v.Contains("nf_Dialogo_Selecione_Config_DB"))
        Finally
            perfil.Dispose()
        End Try

        Dim pasta As String = PastaTemp()
        BaseSqLiteNova(pasta).DBFechar()
        Dim conexao As New DatabaseConnectionForm
        conexao.Initialize(True)
        conexao.Show()
        Try
            conexao.TypeCombo.SelectedIndex = conexao.TypeCombo.FindString(CInt(NORRARA.Dados.TiposDB.SqLite) & " - ")
            conexao.AliasDatabaseBox.Text = IO.Path.Combine(pasta, "config.db")
            Dim vistas As List(Of String) = Escolher(Sub() conexao.TestButton.PerformClick(), "VaiTestarDBL")
            Assert.Contains(vistas, Function(v) v.Contains("Parâmetros de conexão OK!"))
        Finally
            conexao.Dispose()
        End Try

        Dim chave As New CredentialsForm
        chave.Show()
        Try
            chave.CheckBox1.Checked = True
            chave.Cx_Text.Text = String.Empty
            Dim vistas As List(Of String) = Escolher(Sub() chave.BtnAppTest.PerformClick(), "Key about app Bling special and validate account Upgrade ")
            Assert.Contains(vistas, Function(v) v.Contains("Por favor, informe a sua key"))
        Finally
            chave.Dispose()
        End Try

        Dim email As New SmtpSettingsForm
        email.Initialize(True)
        email.Show()
        Try
            email.txtServidorEMail.Text = String.Empty
            Escolher(Sub() email.Button2.PerformClick(), "Google GMail (Seu E-Mail)")
            Assert.Equal("smtp.gmail.com", email.txtServidorEMail.Text)
            Assert.Equal("587", email.cbbPortaSMTP.Text)
            Assert.Equal(String.Empty, email.txtEMail.Text)
            ' Modelo do Yahoo, que divide o caso com o Outlook: o servidor é o do Yahoo (antes: o
            ' servidor recebia "TLS" e o e-mail a porta, e a porta ficava sem escolha).
            Escolher(Sub() email.Button2.PerformClick(), "Yahoo Mail (Seu E-Mail)")
            Assert.Equal("smtp.mail.yahoo.com", email.txtServidorEMail.Text)
            Assert.Equal("587", email.cbbPortaSMTP.Text)
        Finally
            email.Dispose()
        End Try
    End Sub

    ' Cópia de uma tabela para a base de destino (DatabaseSync, com a tabela que SyncAllTables lhe
    ' passa): a tabela é criada com o nome da origem (antes: com o texto do SELECT, que o SQLite
    ' recusa). As linhas são gravadas com TBGravaRegistro, de SQL oculto: a cópia para ali.
    <Fact>
    Public Sub CopiaDeTabela_CriaATabelaComONomeDaOrigem()
        Dim origem As NORRARA.Dados.BaseDados = BaseSqLiteNova(PastaTemp())
        Dim destino As NORRARA.Dados.BaseDados = BaseSqLiteNova(PastaTemp())
        Try
            Dim erro As String = String.Empty
            origem.TBExecutaSql("CREATE TABLE clientes (codigo integer, nome varchar(40))", erro, String.Empty, Nothing, False)
            origem.TBExecutaSql("INSERT INTO clientes VALUES (1, 'Ana')", erro, String.Empty, Nothing, False)
            Assert.Equal(String.Empty, erro)
            Dim registro As NORRARA.Dados.Recordset = Nothing
            Assert.Equal(1, origem.TBExecutaSql("select * from clientes", registro, erro, String.Empty, Nothing, True))

            Dim copia As New DatabaseSync
            Dim campos = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            GetType(DatabaseSync).GetField("BdDestino", campos).SetValue(copia, destino)
            GetType(DatabaseSync).GetField("Empresa", campos).SetValue(copia, New IniConfig(New StorageTarget()))
            Dim log As New StringBuilder
            GetType(DatabaseSync).GetMethod("Sinc_Copia_ABA_Tab_BancoATE", campos).Invoke(copia, New Object() {registro, "clientes", log})

            Assert.Contains("clientes", destino.DBRetornaListaTabelas().Select(Function(t) t.ToLower()))
            Assert.DoesNotContain(destino.DBRetornaListaTabelas(), Function(t) t.Contains(" "))
        Finally
            origem.DBFechar()
            destino.DBFechar()
        End Try
    End Sub

    ' Executar um agendamento pelo menu (RunSyncForId com as caixas): o agendamento não pode ser
    ' lido (SQL oculto), a execução acusa o erro e o log é gravado no temporário com a data
    ' dd-MM-yyyy no nome (antes: dd/MM/yyyy, DirectoryNotFoundException e nenhum log).
    <Fact>
    Public Sub ExecutarPeloMenu_GravaOLog()
        SyncEntry.ActiveDatabase = BaseSqLiteNova(PastaTemp())
        Dim antes As New HashSet(Of String)(IO.Directory.GetFiles(IO.Path.GetTempPath(), "#926522872_*"))
        Try
            Caixas(Sub() SyncEntry.RunSyncForId(1, True))
        Finally
            SyncEntry.ActiveDatabase.DBFechar()
            SyncEntry.ActiveDatabase = Nothing
        End Try
        Dim novos As String() = IO.Directory.GetFiles(IO.Path.GetTempPath(), "#926522872_*").Where(Function(a) Not antes.Contains(a)).ToArray()
        Assert.Single(novos)
        Assert.Contains(Today.ToString("dd-MM-yyyy"), IO.Path.GetFileName(novos(0)))
        IO.File.Delete(novos(0))
    End Sub

End Class
