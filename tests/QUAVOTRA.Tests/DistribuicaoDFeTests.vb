Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports QUAVOTRA.ws_nfe

''' <summary>
''' The distribution of documents through 003's NFeUtil (DFeListarDocs, DFeDownloadDoc) against the tax authorities'
''' stand-in, after a note to a recipient CNPJ was authorised there, with a certificate in the CurrentUser "MY" store.
''' </summary>
Public Class DistribuicaoDFeTests

    Private Const Destinatario As String = "99888777000166"

    Private Shared Function Chave(ByVal iNumero As Integer) As String
        Return New ChavesNFe().GeraChaveNFe("SP", New Date(2024, 5, 10), "11222333000181", "55", "1", iNumero, EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal)
    End Function

    ''' <summary>The note of NFeTestes with the recipient's CNPJ in place of its CPF.</summary>
    Private Shared Function XmlNFe(ByVal sChave As String) As String
        Return NFeTestes.XmlNFeSemProtocolo(sChave).Replace("<dest><CPF>12345678909</CPF>", "<dest><CNPJ>" & Destinatario & "</CNPJ>")
    End Function

    ''' <summary>Sends the note to authorisation in a lot of its own and points the distribution at the stand-in.</summary>
    Private Shared Sub Autorizar(ByVal oServidor As SefazSoap.SefazSoapServidor, ByVal sChave As String)
        StatusServicoTestes.ApontarConfiguracao("QUAVOTRA_ws_nfe_sp_hom_NFeAutorizacao_NFeAutorizacao4", oServidor.Endereco & "ws/NFeAutorizacao4.asmx")
        StatusServicoTestes.ApontarConfiguracao("QUAVOTRA_ws_nfe_an_hom_NFeDistribuicaoDFe_NFeDistribuicaoDFe", oServidor.Endereco & "ws/NFeDistribuicaoDFe.asmx")
        Call New sp.hom.NFeAutorizacao.NFeAutorizacao4().nfeAutorizacaoLote(SefazStandInTests.Mensagem(
            "<enviNFe versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe""><idLote>1</idLote><indSinc>0</indSinc>" & XmlNFe(sChave) & "</enviNFe>"))
    End Sub

    Private Shared Function Util() As NFeUtil
        Return New NFeUtil("11222333000181", String.Empty, String.Empty, String.Empty, 2, 2)
    End Function

    <Fact>
    Public Sub DFeListarDocs_DestinatarioRecebeANotaEmDocZip_CNPJSemNotasFalhaCom137()
        Dim oCertificado = CertificadoTeste.InstalarComChave("Destinatario Lista " & Guid.NewGuid().ToString("N"))
        Try
            Using oServidor As New SefazSoap.SefazSoapServidor()
                Autorizar(oServidor, Chave(5001))
                Dim sErros As String = String.Empty, sLista As String = String.Empty

                Assert.True(Util().DFeListarDocs("35", Destinatario, True, 0, oCertificado.Subject, sErros, sLista), sErros)
                Dim sNfeProc As String = String.Empty
                Assert.True(NORRARA.ArquivosZip.UnGzipBase64(SefazStandInTests.Mensagem(sLista).SelectSingleNode(".//*[local-name()='docZip']").InnerText, sNfeProc))
                Assert.StartsWith("<nfeProc versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe"">" & XmlNFe(Chave(5001)) & "<protNFe", sNfeProc)

                Assert.False(Util().DFeListarDocs("35", "11222333000181", True, 0, oCertificado.Subject, sErros, sLista))
                Assert.Contains("137", sErros)
            End Using
        Finally
            CertificadoTeste.Remover(oCertificado)
        End Try
    End Sub

    <Fact>
    Public Sub DFeDownloadDoc_ChaveAutorizadaVemComONfeProc_ChaveNuncaEnviadaRecusada()
        Dim oCertificado = CertificadoTeste.InstalarComChave("Destinatario Download " & Guid.NewGuid().ToString("N"))
        Try
            Using oServidor As New SefazSoap.SefazSoapServidor()
                Autorizar(oServidor, Chave(5002))
                Dim sErros As String = String.Empty, sNfeProc As String = String.Empty

                Assert.True(Util().DFeDownloadDoc("35", Destinatario, Chave(5002), True, oCertificado.Subject, sErros, sNfeProc), sErros)
                Assert.StartsWith("<nfeProc versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe"">" & XmlNFe(Chave(5002)) & "<protNFe", sNfeProc)

                Assert.False(Util().DFeDownloadDoc("35", Destinatario, Chave(5003), True, oCertificado.Subject, sErros, sNfeProc))
                Assert.Contains("217 - Rejeicao: NF-e nao consta na base de dados da SEFAZ", sErros)
            End Using
        Finally
            CertificadoTeste.Remover(oCertificado)
        End Try
    End Sub

End Class
