Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util

Public Class NFeTestes

    Private Const EmitenteCNPJ As String = "11222333000181"

    ''' <summary>NF-e autorizada (nfeProc) montada no próprio teste.</summary>
    Friend Shared Function XmlNFe(ByVal sChave As String) As String
        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" &
            "<nfeProc versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe"">" & XmlNFeSemProtocolo(sChave) &
            "<protNFe versao=""4.00""><infProt><tpAmb>2</tpAmb><verAplic>SP</verAplic><chNFe>" & sChave & "</chNFe><dhRecbto>2024-05-10T10:01:00-03:00</dhRecbto><nProt>135240000000001</nProt><cStat>100</cStat><xMotivo>Autorizado o uso da NF-e</xMotivo></infProt></protNFe></nfeProc>"
    End Function

    ''' <summary>O elemento NFe sozinho, como vai para a assinatura.</summary>
    Friend Shared Function XmlNFeSemProtocolo(ByVal sChave As String) As String
        Return "<NFe xmlns=""http://www.portalfiscal.inf.br/nfe""><infNFe versao=""4.00"" Id=""NFe" & sChave & """>" &
            "<ide><cUF>35</cUF><cNF>12345678</cNF><natOp>VENDA</natOp><mod>55</mod><serie>1</serie><nNF>1234</nNF><dhEmi>2024-05-10T10:00:00-03:00</dhEmi><tpNF>1</tpNF><idDest>1</idDest><cMunFG>3550308</cMunFG><tpImp>1</tpImp><tpEmis>1</tpEmis><cDV>" & Right(sChave, 1) & "</cDV><tpAmb>2</tpAmb><finNFe>1</finNFe><indFinal>1</indFinal><indPres>1</indPres><procEmi>0</procEmi><verProc>1.0</verProc></ide>" &
            "<emit><CNPJ>" & EmitenteCNPJ & "</CNPJ><xNome>Comercio Teste Ltda</xNome><enderEmit><xLgr>Rua A</xLgr><nro>10</nro><xBairro>Centro</xBairro><cMun>3550308</cMun><xMun>Sao Paulo</xMun><UF>SP</UF><CEP>01001000</CEP><cPais>1058</cPais><xPais>Brasil</xPais></enderEmit><IE>123456789</IE><CRT>3</CRT></emit>" &
            "<dest><CPF>12345678909</CPF><xNome>Cliente Teste</xNome><enderDest><xLgr>Rua B</xLgr><nro>20</nro><xBairro>Centro</xBairro><cMun>3550308</cMun><xMun>Sao Paulo</xMun><UF>SP</UF><CEP>01002000</CEP><cPais>1058</cPais><xPais>Brasil</xPais></enderDest><indIEDest>9</indIEDest></dest>" &
            "<det nItem=""1""><prod><cProd>P1</cProd><cEAN>SEM GTIN</cEAN><xProd>Produto Um</xProd><NCM>61091000</NCM><CFOP>5102</CFOP><uCom>UN</uCom><qCom>2.0000</qCom><vUnCom>50.00</vUnCom><vProd>100.00</vProd><cEANTrib>SEM GTIN</cEANTrib><uTrib>UN</uTrib><qTrib>2.0000</qTrib><vUnTrib>50.00</vUnTrib><indTot>1</indTot></prod>" &
            "<imposto><ICMS><ICMS00><orig>0</orig><CST>00</CST><modBC>3</modBC><vBC>100.00</vBC><pICMS>18.00</pICMS><vICMS>18.00</vICMS></ICMS00></ICMS></imposto></det>" &
            "<det nItem=""2""><prod><cProd>P2</cProd><cEAN>SEM GTIN</cEAN><xProd>Produto Dois</xProd><NCM>61091000</NCM><CFOP>5102</CFOP><uCom>UN</uCom><qCom>1.0000</qCom><vUnCom>50.00</vUnCom><vProd>50.00</vProd><cEANTrib>SEM GTIN</cEANTrib><uTrib>UN</uTrib><qTrib>1.0000</qTrib><vUnTrib>50.00</vUnTrib><indTot>1</indTot></prod>" &
            "<imposto><ICMS><ICMS00><orig>0</orig><CST>00</CST><modBC>3</modBC><vBC>50.00</vBC><pICMS>18.00</pICMS><vICMS>9.00</vICMS></ICMS00></ICMS></imposto></det>" &
            "<total><ICMSTot><vBC>150.00</vBC><vICMS>27.00</vICMS><vICMSDeson>0.00</vICMSDeson><vFCP>0.00</vFCP><vBCST>0.00</vBCST><vST>0.00</vST><vFCPST>0.00</vFCPST><vFCPSTRet>0.00</vFCPSTRet><vProd>150.00</vProd><vFrete>0.00</vFrete><vSeg>0.00</vSeg><vDesc>0.00</vDesc><vII>0.00</vII><vIPI>0.00</vIPI><vIPIDevol>0.00</vIPIDevol><vPIS>0.00</vPIS><vCOFINS>0.00</vCOFINS><vOutro>0.00</vOutro><vNF>150.00</vNF></ICMSTot></total>" &
            "<transp><modFrete>9</modFrete></transp><infAdic><infCpl>Nota de teste</infCpl></infAdic></infNFe></NFe>"
    End Function

    Friend Shared Function ChaveTeste() As String
        Return New ChavesNFe().GeraChaveNFe("SP", New Date(2024, 5, 10), EmitenteCNPJ, "55", "1", 1234, EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal)
    End Function

    <Fact>
    Public Sub ChaveDeAcesso_GeradaComDigitoQueConfere()
        Dim oChaves As New ChavesNFe()
        Dim sChave As String = ChaveTeste()

        Assert.Equal(44, sChave.Length)
        Assert.StartsWith("352405" & EmitenteCNPJ & "55001000001234", sChave)
        Assert.True(oChaves.VerificaChaveNFe(sChave))
        Dim sDigitoErrado As String = CStr((CInt(Right(sChave, 1)) + 1) Mod 10)
        Assert.False(oChaves.VerificaChaveNFe(Left(sChave, 43) & sDigitoErrado))
        Assert.Equal(1234, oChaves.ExtrairNumeroDaChaveNFe(sChave))
    End Sub

    <Fact>
    Public Sub ChaveNFSe_SerieLidaDaChave()
        Dim sChave As String = New ChavesNFe().GeraChaveNFSe("RS", New Date(2024, 5, 10), EmitenteCNPJ, "98", "123", 102, EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal)
        Assert.Equal("123", New NFeUtil(EmitenteCNPJ, "", "", "", 4, 2).ExtrairSerieDaChaveNFe(sChave))
    End Sub

    ''' <summary>
    ''' The emitter is read; the item reader (CarregaXmlNFe.LerProdutosNF) takes its tag names from hidden strings
    ''' (Ctextoc), finds no item, and the load stops there.
    ''' </summary>
    <Fact>
    Public Sub CargaXml_LeOEmitenteEParaNosProdutos()
        Dim oNota As New EstruturaNFe.NFeNotaFiscal()
        Dim sErros As String = String.Empty
        Dim oCarga As New CarregaXmlNFe(EmitenteCNPJ)

        Assert.Throws(Of ArgumentNullException)(Function() oCarga.CarregaXml(XmlNFe(ChaveTeste()), oNota, sErros))
        Assert.Equal(EmitenteCNPJ, oNota.Emitente.DOC1)
        Assert.Equal("Comercio Teste Ltda", oNota.Emitente.Nome)
        Assert.Equal(0, oNota.TotalProdutos)
    End Sub

    ''' <summary>
    ''' What the load reads before it stops at the items: a referenced fiscal coupon (refECF) stays a coupon reference,
    ''' and the FCP total (vFCP) stays when the note carries no destination-state FCP total.
    ''' </summary>
    <Fact>
    Public Sub CargaXml_CupomReferenciadoETotalDoFCP()
        Dim oNota As New EstruturaNFe.NFeNotaFiscal()
        Dim sXml As String = XmlNFe(ChaveTeste()).Replace("</verProc>", "</verProc><NFref><refECF><mod>2D</mod><nECF>1</nECF><nCOO>123</nCOO></refECF></NFref>").Replace("<vFCP>0.00</vFCP>", "<vFCP>2</vFCP>")

        Assert.Throws(Of ArgumentNullException)(Function() New CarregaXmlNFe(EmitenteCNPJ).CarregaXml(sXml, oNota, ""))
        Assert.Equal(EstruturaNFe.NFeReferTipos.TipoECF, Assert.Single(oNota.Cabecalho.NFsReferenciadas).Tipo)
        Assert.Equal(2.0, oNota.Totais.ICMS.ValorICMS_FCP)
    End Sub

    ''' <summary>The NFC-e QR code link is the state's consult address with one query marker, followed by the key.</summary>
    <Fact>
    Public Sub QrCodeNFCe_LinkComUmaInterrogacao()
        Dim oNota As New EstruturaNFe.NFeNotaFiscal()
        oNota.Emitente.Endereco.UF = "SP"
        oNota.Cabecalho.TipoAmbiente = EstruturaNFe.NFETiposAmbientes.NFETipoAmbientesHomologacao
        oNota.Cabecalho.Info.ChaveNFe = ChaveTeste()
        oNota.Cabecalho.DataEmissao = New Date(2024, 5, 10)
        oNota.Cabecalho.HoraEmissao = "10:00:00"
        Dim sLink As String = String.Empty

        Assert.True(FuncoesNFe.QrCodeMontaImagemBase64(oNota, "1", "CSC", "", "AB", "", sLink, "", True))
        Assert.StartsWith(FuncoesNFe.RetornaSiteNFCe("SP", True) & ChaveTeste() & "|", sLink)
        Assert.Single(sLink.Where(Function(c) c = "?"c))
    End Sub

    ''' <summary>A note in the current layout keeps the date and the time of its emission and of its departure (dhEmi, dhSaiEnt).</summary>
    <Fact>
    Public Sub CargaXml_DataEHoraDaEmissaoEDaSaida()
        Dim oNota As New EstruturaNFe.NFeNotaFiscal()
        Dim sXml As String = XmlNFe(ChaveTeste()).Replace("</dhEmi>", "</dhEmi><dhSaiEnt>2024-05-11T11:30:00-03:00</dhSaiEnt>")
        Dim dEmissao As Date = CDate("2024-05-10T10:00:00-03:00"), dSaida As Date = CDate("2024-05-11T11:30:00-03:00")

        Assert.Throws(Of ArgumentNullException)(Function() New CarregaXmlNFe(EmitenteCNPJ).CarregaXml(sXml, oNota, ""))
        Assert.Equal(dEmissao.Date, oNota.Cabecalho.DataEmissao)
        Assert.Equal(dEmissao.ToString("HH:mm:ss"), oNota.Cabecalho.HoraEmissao)
        Assert.Equal(dSaida.Date, oNota.Cabecalho.EmbarqueData)
        Assert.Equal(dSaida.ToString("HH:mm:ss"), oNota.Cabecalho.EmbarqueHora)
    End Sub

    ''' <summary>In production the NFC-e QR code of these states leads to the state's production portal, not to its homologation one.</summary>
    <Fact>
    Public Sub QrCodeNFCe_ProducaoNaoApontaAHomologacao()
        For Each sUF As String In {"AM", "AP", "GO", "MA", "PA", "PE", "RN", "RR"}
            Assert.NotEqual(FuncoesNFe.RetornaSiteNFCe(sUF, True), FuncoesNFe.RetornaSiteNFCe(sUF, False))
        Next
    End Sub

    <Fact>
    Public Sub CargaXml_XmlInvalidoFalhaComAMensagemDoLeitor()
        Dim oNota As New EstruturaNFe.NFeNotaFiscal()
        Dim sErros As String = String.Empty

        Assert.False(New CarregaXmlNFe(EmitenteCNPJ).CarregaXml("<nfeProc><NFe>", oNota, sErros))
        Assert.False(String.IsNullOrEmpty(sErros))
    End Sub

    <Fact>
    Public Sub Assinatura_AssinaInfNFeEAAssinaturaConfere()
        Dim oCertificado As New X509Certificate2(CertificadoTeste.Pfx("Emitente Teste", "senha123"), "senha123", X509KeyStorageFlags.Exportable)
        Dim sArquivo As String = Path.Combine(Path.GetTempPath(), "nfe_assinar_" & Guid.NewGuid().ToString("N") & ".xml")
        File.WriteAllText(sArquivo, XmlNFeSemProtocolo(ChaveTeste()))
        Try
            Dim oAssinatura As New AssinaturaDigital()
            oAssinatura.Assinar(sArquivo, "NFe", "infNFe", oCertificado)

            Dim oDoc As New XmlDocument() With {.PreserveWhitespace = False}
            oDoc.Load(sArquivo)
            Dim oAssinaturas As XmlNodeList = oDoc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)
            Assert.Equal(1, oAssinaturas.Count)
            Dim oConferir As New SignedXml(oDoc)
            oConferir.LoadXml(CType(oAssinaturas(0), XmlElement))
            Assert.True(oConferir.CheckSignature(oCertificado, True))
            Assert.Equal("#NFe" & ChaveTeste(), oConferir.SignedInfo.References.Cast(Of Reference)().First().Uri)
        Finally
            File.Delete(sArquivo)
        End Try
    End Sub

    <Fact>
    Public Sub Assinatura_SenhaErradaNaoAbreOCertificadoESemChaveNaoAssina()
        Dim aPfx As Byte() = CertificadoTeste.Pfx("Emitente Teste", "senha123")
        Assert.ThrowsAny(Of CryptographicException)(Function() New X509Certificate2(aPfx, "outra"))

        ' Sem a senha fica só a parte pública do certificado: a assinatura recusa-o.
        Dim oSoPublico As New X509Certificate2(New X509Certificate2(aPfx, "senha123").RawData)
        Dim sArquivo As String = Path.Combine(Path.GetTempPath(), "nfe_semchave_" & Guid.NewGuid().ToString("N") & ".xml")
        File.WriteAllText(sArquivo, "<NFe xmlns=""http://www.portalfiscal.inf.br/nfe""><infNFe Id=""NFe1""><ide/></infNFe></NFe>")
        Try
            Dim oAssinatura As New AssinaturaDigital()
            Assert.ThrowsAny(Of CryptographicException)(Sub() oAssinatura.Assinar(sArquivo, "NFe", "infNFe", oSoPublico))
        Finally
            File.Delete(sArquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The signers' default tags sign the note's infNFe (NFeUtil.AssinarXml and AssinaturaDigital.NFeAssinarXml), and
    ''' signing an NFC-e again, whose infNFeSupl stands between infNFe and the signature, keeps one signature.
    ''' </summary>
    <Fact>
    Public Sub Assinatura_PadroesAssinamANotaEUmaSegundaVezNaoDuplica()
        Dim oCertificado As X509Certificate2 = CertificadoTeste.InstalarComChave("Emitente Assinatura " & Guid.NewGuid().ToString("N"))
        Dim sArquivo As String = Path.Combine(Path.GetTempPath(), "nfe_padroes_" & Guid.NewGuid().ToString("N") & ".xml")
        Try
            Dim sSujeito As String = oCertificado.Subject, sErros As String = String.Empty
            File.WriteAllText(sArquivo, XmlNFeSemProtocolo(ChaveTeste()))
            Assert.True(New NFeUtil(EmitenteCNPJ, "", "", "", 4, 2).AssinarXml(sArquivo, , sSujeito, sErros), sErros)
            Assert.Equal(1, Assinaturas(sArquivo, oCertificado))

            File.WriteAllText(sArquivo, XmlNFeSemProtocolo(ChaveTeste()).Replace("</infNFe>", "</infNFe><infNFeSupl><qrCode>http://nfce.exemplo/qrcode?p=1</qrCode><urlChave>http://nfce.exemplo/consulta</urlChave></infNFeSupl>"))
            Assert.True(New AssinaturaDigital().NFeAssinarXml(sArquivo, , sSujeito, sErros), sErros)
            Assert.True(New AssinaturaDigital().NFeAssinarXml(sArquivo, , sSujeito, sErros), sErros)
            Assert.Equal(1, Assinaturas(sArquivo, oCertificado))
        Finally
            File.Delete(sArquivo)
            CertificadoTeste.Remover(oCertificado)
        End Try
    End Sub

    ''' <summary>Signatures in the file; the first one verifies with the certificate and references the infNFe.</summary>
    Private Shared Function Assinaturas(ByVal sArquivo As String, ByVal oCertificado As X509Certificate2) As Integer
        Dim oDoc As New XmlDocument() With {.PreserveWhitespace = False}
        oDoc.Load(sArquivo)
        Dim oAssinaturas As XmlNodeList = oDoc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)
        If oAssinaturas.Count > 0 Then
            Dim oConferir As New SignedXml(oDoc)
            oConferir.LoadXml(CType(oAssinaturas(0), XmlElement))
            Assert.True(oConferir.CheckSignature(oCertificado, True))
            Assert.Equal("#NFe" & ChaveTeste(), oConferir.SignedInfo.References.Cast(Of Reference)().First().Uri)
        End If
        Return oAssinaturas.Count
    End Function

    ''' <summary>The DANFE loads the note through CarregaXmlNFe and stops where the load stops (hidden item tag names).</summary>
    <Fact>
    Public Sub Danfe_ParaNaCargaDaNota()
        Dim oEmissor As New NFeUtil.ConfigEmissorNFe()
        oEmissor.EmitenteDoc1 = EmitenteCNPJ
        Dim sPdf As String = Path.Combine(Path.GetTempPath(), "danfe_" & Guid.NewGuid().ToString("N") & ".pdf")
        Dim sErros As String = String.Empty
        Dim oDanfe As New GeraDANFE(oEmissor)
        Dim oErro = Assert.Throws(Of ArgumentNullException)(Function() oDanfe.GerarDANFE_XML(XmlNFe(ChaveTeste()), sPdf, False, "", "", sErros))
        Assert.Contains("CarregaXml", oErro.StackTrace)
        Assert.False(File.Exists(sPdf))
    End Sub

    ''' <summary>A malformed XML given for validation fails with the reader's message in ErrosRetorno.</summary>
    <Fact>
    Public Sub ValidarXml_XmlMalFormadoFalhaComAMensagemDoLeitor()
        Dim sErros As String = String.Empty
        Assert.False(ValidaNFe.ValidarXML_NFe("<nfeProc><NFe>", sErros, False))
        Assert.False(String.IsNullOrEmpty(sErros))
    End Sub

    ''' <summary>An outbound sale to a foreign customer (UF EX) carries its origin note as an obsCont inside infAdic.</summary>
    <Fact>
    Public Sub GerarXml_ExportacaoObsContDentroDeInfAdic()
        Dim oNota As New EstruturaNFe.NFeNotaFiscal()
        oNota.Terceiro.Endereco.UF = "EX"
        oNota.Emitente.Endereco.UF = "SP"
        oNota.Cabecalho.DataEmissao = New Date(2024, 5, 10)
        oNota.Cabecalho.HoraEmissao = "10:00:00"
        oNota.Cabecalho.TipoEmissao = EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal
        Dim oDoc As New XmlDocument()
        oDoc.LoadXml(EstruturaNFe.GerarXmlNFe(oNota))
        Dim oNs As New XmlNamespaceManager(oDoc.NameTable)
        oNs.AddNamespace("n", "http://www.portalfiscal.inf.br/nfe")

        Assert.Null(oDoc.SelectSingleNode("//n:infNFe/n:obsCont", oNs))
        Assert.Contains("UF :SP", oDoc.SelectSingleNode("//n:infAdic/n:obsCont/n:xTexto", oNs).InnerText)
    End Sub

End Class
