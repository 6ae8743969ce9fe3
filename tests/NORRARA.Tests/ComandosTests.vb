''' <summary>Comandos externos pelo Geral.ExecutarCMD_Ex2.</summary>
Public Class ComandosTests

    ' Uma saída maior que o buffer do pipe chega inteira sem travar o programa nem o comando
    ' (antes: a leitura só começava depois do fim do processo, que esperava o pipe esvaziar).
    <Fact>
    Public Sub ExecutarCMD_Ex2_SaidaGrandeNaoTrava()
        Dim saida As String = ""
        Dim erros As String = ""
        Dim codigo As Integer = -2
        Dim t = Threading.Tasks.Task.Run(Sub() codigo = Geral.ExecutarCMD_Ex2("timeout", "30 sh -c ""yes | head -c 200000""", saida, False, 0, "", Text.Encoding.ASCII, erros))
        Assert.True(t.Wait(20000), "ExecutarCMD_Ex2 travou")
        Assert.Equal(0, codigo)
        Assert.True(saida.Length > 200000, saida.Length.ToString())
    End Sub

End Class
