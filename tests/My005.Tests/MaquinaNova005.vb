Imports Xunit

''' <summary>
''' O programa 005 numa máquina onde nunca rodou (sem a pasta de dados comuns) e o relatório de
''' uma execução pelo menu (nome com a data, sem barra).
''' </summary>
<Collection("005")>
Public Class MaquinaNova005

    ' Configurar o ponto 1 pela tela sem a pasta de dados: a pasta é feita e o ponto gravado de
    ' primeira (antes: caixa "Could not find a part of the path", nada gravado). A pasta de quem
    ' já rodou o programa é guardada e volta no fim.
    <Fact>
    Public Sub ConfigurarPonto_SemPastaDeDados_GravaDePrimeira()
        Dim dados As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "#1702743017")
        Dim guardada As String = dados & ".teste_" & Guid.NewGuid().ToString("N")
        If IO.Directory.Exists(dados) Then IO.Directory.Move(dados, guardada)
        Try
            Dim f As New SettingsForm
            f.Initialize(False)
            f.ShowProfile(1)
            f.Show()
            f.NameTextBox.Text = "semanal"
            f.DirectoryTextBox.Text = PastaTemp()
            f.NoCompressionRadio.Checked = True
            f.ScheduleComboBox.SelectedIndex = 5
            f.ProfileTree.Nodes("Origens").Nodes.Add(String.Empty, f.DirectoryTextBox.Text, "Base_Icon.ico", "Base_Icon.ico").Tag = f.DirectoryTextBox.Text
            Dim vistas As List(Of String) = Caixas(Sub() f.SaveButton.PerformClick())
            Assert.Empty(vistas)
            Assert.True(f.IsDisposed)
            Assert.Equal("SEMANAL", New BackupSettings(1).GetName())
        Finally
            If IO.Directory.Exists(guardada) Then
                If IO.Directory.Exists(dados) Then IO.Directory.Delete(dados, True)
                IO.Directory.Move(guardada, dados)
            Else
                BackupSettings.DeleteSlotFiles(1)
            End If
        End Try
    End Sub

    ' Executar o ponto 2 com relatório pelo item do menu (a janela não carregada deixa o item
    ' habilitado: nenhum ponto lê como ativo, o valor "ligado" é oculto). A execução acusa o erro
    ' e o relatório é gravado no temporário com a data dd-MM-yyyy no nome (antes: dd/MM/yyyy,
    ' caminho inexistente e nenhum relatório).
    <Fact>
    Public Sub ExecutarPeloMenu_GravaORelatorio()
        BackupSettings.DeleteSlotFiles(2)
        Dim antes As New HashSet(Of String)(IO.Directory.GetFiles(IO.Path.GetTempPath(), "#1702750502_*"))
        Dim f As New MainForm
        Try
            Dim vistas As List(Of String) = Caixas(Sub() f.ReportModule2Item.PerformClick())
            Assert.Contains(vistas, Function(v) v.Contains("#1702751959"))
        Finally
            f.Dispose()
        End Try
        Dim novos As String() = IO.Directory.GetFiles(IO.Path.GetTempPath(), "#1702750502_*").Where(Function(a) Not antes.Contains(a)).ToArray()
        Assert.Single(novos)
        Assert.Contains(Today.ToString("dd-MM-yyyy"), IO.Path.GetFileName(novos(0)))
        Assert.NotEqual(String.Empty, IO.File.ReadAllText(novos(0)))
        IO.File.Delete(novos(0))
    End Sub

End Class
