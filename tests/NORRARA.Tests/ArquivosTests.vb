''' <summary>Arquivo INI (gravar e ler, também cifrado) e criptografia.</summary>
Public Class ArquivosTests

    Private Shared Function NovoIni() As String
        Return Path.Combine(Path.GetTempPath(), "norrara-" & Guid.NewGuid().ToString("N") & ".ini")
    End Function

    <Fact>
    Public Sub Ini_GravaLeETrocaValores()
        Dim ini = NovoIni()
        Assert.True(ArquivosIniApi.GravaINI("Banco de Dados - 1", "Base", "dados.db", ini, False))
        Assert.True(ArquivosIniApi.GravaINI("Banco de Dados - 1", "Tipo", "3", ini, False))
        Assert.True(ArquivosIniApi.GravaINI("Banco de Dados - 1", "Base", "outro.db", ini, False))
        Assert.Equal("outro.db", ArquivosIniApi.LeINI("banco de dados - 1", "BASE", ini, False))
        Assert.Equal("3", ArquivosIni.LeINI("Banco de Dados - 1", "Tipo", ini, False))
        Assert.Equal("", ArquivosIniApi.LeINI("Banco de Dados - 1", "Falta", ini, False))
        Assert.Equal("", ArquivosIniApi.LeINI("Outra", "Base", NovoIni(), False))
    End Sub

    <Fact>
    Public Sub Ini_ComChaveCriptoGuardaCifradoELeClaro()
        Dim ini = NovoIni()
        Assert.True(ArquivosIniApi.GravaINI("Conexao", "Senha", "segredo", ini, False, "chave"))
        Assert.DoesNotContain("segredo", File.ReadAllText(ini))
        Assert.Equal("segredo", ArquivosIniApi.LeINI("Conexao", "Senha", ini, False, "chave"))
    End Sub

    <Fact>
    Public Sub Cripto_IdaEVoltaSoComASenhaCerta()
        Dim c As New Seguranca.Cripto
        Dim cifrado = c.Criptografar("Olá, mundo", "senha1")
        Assert.NotEqual("Olá, mundo", cifrado)
        Assert.Equal("Olá, mundo", c.DesCriptografar(cifrado, "senha1"))
        Assert.NotEqual("Olá, mundo", c.DesCriptografar(cifrado, "outra"))
    End Sub

    ' Um valor com colchetes é gravado em Base64 com marcador de um caractere e volta igual (antes: cinco
    ' caracteres cortados); um texto sem [end] é recusado (antes: aceito se só um dos dois faltava).
    <Fact>
    Public Sub IniTexto_ValorComColchetesVoltaIgualETextoSemFimRecusado()
        Dim ini As New ArquivosIni
        ini("consulta", "sql") = "select [nome] from clientes"
        Assert.Equal("select [nome] from clientes", ini("consulta", "sql"))
        Dim erros As String = ""
        Assert.False(New ArquivosIni().CarregarIni(New String() {"[begin]", "[dados]", "nome=Ana"}, erros))
    End Sub

End Class
