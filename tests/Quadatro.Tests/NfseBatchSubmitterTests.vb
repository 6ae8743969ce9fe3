Imports Quadatro.Recursos

''' <summary>
''' 004's NFS-e batch submission (NfseBatchSubmitter): the choice of the city's service client.
''' </summary>
Public Class NfseBatchSubmitterTests

    ''' <summary>
    ''' SubmitBatch turns the state (code or abbreviation) into its code and asks CriarServico for the
    ''' client: for Caxias do Sul's state (43) and the programmed version it gives the homologation
    ''' client, not "city not programmed".
    ''' </summary>
    <Fact>
    Public Sub CriarServico_EstadoDeCaxiasDaOCliente()
        Dim argumentos As Object() = {CByte(43), "VERSAO 1.0.0", True, String.Empty}
        Dim cliente As Object = GetType(NfseBatchSubmitter).GetMethod("CriarServico", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(New NfseBatchSubmitter(), argumentos)
        Assert.Equal(String.Empty, CStr(argumentos(3)))
        Assert.IsType(Of QUAVOTRA.ws_nfse.rs.caxias.nfsehomol.ServicosService)(cliente)
    End Sub

End Class
