Imports System.IO
Imports QUAVOTRA.Core

''' <summary>The RepVendas upload of a table to the web database, on a local SQLite database.</summary>
Public Class TabelasRepVendasTests

    ''' <summary>
    ''' A local query that runs cleanly and finds no rows has nothing to send and succeeds; one that fails reports
    ''' the failure with its message. Neither reaches the web database.
    ''' </summary>
    <Fact>
    Public Sub EnviarDadosTabelaSite_SemLinhasLocaisEOkEConsultaComErroFalha()
        Dim sArquivo As String = Path.Combine(Path.GetTempPath(), "repvendas_" & Guid.NewGuid().ToString("N") & ".db")
        Dim sErros As String = String.Empty
        Assert.True(New NORRARA.Dados.BaseSqLite().DBCriaBaseDados(sArquivo, sErros), sErros)
        Dim oBanco As New NORRARA.Dados.BaseDadosX()
        Try
            Assert.True(oBanco.DBAbrir(sArquivo, String.Empty, String.Empty, False, String.Empty, String.Empty, NORRARA.Dados.TiposDB.SqLite, False, False))
            oBanco.Conexao.TBExecutaSql("CREATE TABLE LojaVendaResumoMes (Loja INTEGER, Total NUMERIC)", sErros)

            Assert.True(TabelasRepVendas.EnviarDadosTabelaSite(oBanco.Conexao, Nothing, "LojaVendaResumoMes", "SELECT Loja, Total FROM LojaVendaResumoMes", False, String.Empty, sErros), sErros)
            Assert.False(TabelasRepVendas.EnviarDadosTabelaSite(oBanco.Conexao, Nothing, "LojaVendaResumoMes", "SELECT Loja, Total FROM LojaSemTabela", False, String.Empty, sErros))
            Assert.False(String.IsNullOrWhiteSpace(sErros))
        Finally
            oBanco.DBFechar()
            File.Delete(sArquivo)
        End Try
    End Sub

End Class
