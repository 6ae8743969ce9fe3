Imports System.Security.Cryptography.X509Certificates
Imports Org.BouncyCastle.Asn1.X509
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.WebServices

''' <summary>
''' The NF-e situation query through 003's NFeConsultaNF.ConsultarNF (the key-only overload that NFeUtil.NFeConsultarNF
''' calls, UF taken from the key) against the tax authorities' stand-in, with a certificate in the CurrentUser "MY" store.
''' </summary>
Public Class ConsultaSituacaoTests

    ''' <summary>
    ''' Self-signed certificate of the emitter. 003 keeps only certificates whose chain validates; Mono checks it with
    ''' BoringSSL, which takes a self-signed certificate as its own trust anchor only when it may sign certificates.
    ''' </summary>
    Private Shared Function Certificado(ByVal sNome As String) As X509Certificate2
        ' Only the certificate goes into the stores (the query signs nothing), so no key file is left behind.
        Return New X509Certificate2(New X509Certificate2(CertificadoTeste.Pfx(sNome, "senha", KeyUsage.DigitalSignature Or KeyUsage.KeyCertSign), "senha").Export(X509ContentType.Cert))
    End Function

    ''' <summary>
    ''' Puts the certificate in (or takes it out of) the CurrentUser store that 003 opens ("MY") and the user's trusted
    ''' roots that Mono's chain check reads (Mono.Security's new-format store; X509Store("Root") writes only the old one).
    ''' </summary>
    Private Shared Sub Instalar(ByVal oCertificado As X509Certificate2, ByVal bIncluir As Boolean)
        Dim oLoja As New X509Store("MY", StoreLocation.CurrentUser)
        oLoja.Open(OpenFlags.ReadWrite)
        If bIncluir Then oLoja.Add(oCertificado) Else oLoja.Remove(oCertificado)
        oLoja.Close()
        Const MonoSecurity As String = ", Mono.Security, Version=4.0.0.0, Culture=neutral, PublicKeyToken=0738eb9f132ed756"
        Dim oRaizes As Object = Type.GetType("Mono.Security.X509.X509StoreManager" & MonoSecurity, True).GetProperty("NewCurrentUser").GetValue(Nothing, Nothing).TrustedRoot
        Dim oMono As Object = Activator.CreateInstance(Type.GetType("Mono.Security.X509.X509Certificate" & MonoSecurity, True), oCertificado.RawData)
        If bIncluir Then oRaizes.Import(oMono) Else oRaizes.Remove(oMono)
    End Sub

    <Fact>
    Public Sub ConsultarNF_NotaAutorizadaNoLoteVemComProtocoloEDistribuicao_ChaveNuncaEnviadaFalha()
        Dim oCertificado As X509Certificate2 = Certificado("Emitente Consulta " & Guid.NewGuid().ToString("N"))
        Dim sChave As String = New ChavesNFe().GeraChaveNFe("SP", New Date(2024, 5, 10), "11222333000181", "55", "1", 4321, EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal)
        Using oServidor As New SefazSoap.SefazSoapServidor()
            StatusServicoTestes.ApontarConfiguracao("QUAVOTRA_ws_nfe_sp_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4", oServidor.Endereco & "ws/NFeConsultaProtocolo4.asmx")
            Dim sProtocoloLote As String = NORRARA.XHtml.LerTag("nProt", SefazStandInTests.EnviarLote(oServidor, sChave).OuterXml)
            Assert.Equal(15, sProtocoloLote.Length)

            Try
                Instalar(oCertificado, True)
                ' Without a certificate that 003 finds, ConsultarNF would stop at a message box.
                Assert.True(oCertificado.Verify())
                Dim sSujeito As String = oCertificado.Subject
                Dim sErros As String = String.Empty, sDistribuicao As String = String.Empty
                Dim sProtocolo As String = String.Empty, sCancelamento As String = String.Empty
                Dim vSituacao As EstruturaNFe.NFeSituacaoNF = EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma

                Assert.True(New NFeConsultaNF().ConsultarNF("35", sChave, True, sSujeito, sErros, sDistribuicao, sProtocolo, sCancelamento, vSituacao), sErros)
                Assert.Equal(EstruturaNFe.NFeSituacaoNF.NFeSituacaoAutorizada, vSituacao)
                Assert.Equal(sProtocoloLote, sProtocolo)
                ' An authorised note's answer holds no retCancNFe: the document is its protNFe alone.
                Assert.StartsWith("<nfeProc versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe""><protNFe", sDistribuicao)
                Assert.Equal(sChave, NORRARA.XHtml.LerTag("chNFe", sDistribuicao))
                Assert.Equal(sProtocoloLote, NORRARA.XHtml.LerTag("nProt", sDistribuicao))

                ' Given the emission XML, the document holds the note before its protNFe.
                Dim sEmissao As String = NFeTestes.XmlNFeSemProtocolo(sChave)
                Assert.True(New NFeConsultaNF().ConsultarNF("35", sChave, sEmissao, True, sSujeito, sErros, sDistribuicao), sErros)
                Assert.StartsWith("<nfeProc versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe"">" & sEmissao & "<protNFe", sDistribuicao)

                Dim sNuncaEnviada As String = New ChavesNFe().GeraChaveNFe("SP", New Date(2024, 5, 10), "11222333000181", "55", "1", 4322, EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal)
                sErros = String.Empty : sProtocolo = String.Empty : vSituacao = EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma

                Assert.False(New NFeConsultaNF().ConsultarNF("35", sNuncaEnviada, True, sSujeito, sErros, sDistribuicao, sProtocolo, sCancelamento, vSituacao))
                Assert.Contains("217 - Rejeicao: NF-e nao consta na base de dados da SEFAZ", sErros)
                Assert.Equal(EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma, vSituacao)
                Assert.Equal(String.Empty, sProtocolo)
            Finally
                Instalar(oCertificado, False)
            End Try
        End Using
    End Sub

End Class
