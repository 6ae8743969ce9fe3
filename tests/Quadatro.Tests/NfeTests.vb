Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Crypto.Operators
Imports Org.BouncyCastle.Math
Imports Org.BouncyCastle.Pkcs
Imports Org.BouncyCastle.Security
Imports Quadatro.Recursos

''' <summary>
''' 004's fiscal jobs (invoices and NF-e), through the program's own classes. The tests begin
''' behind the licence check (its stand-in always refuses): they set up what the login would have
''' set (the open database of the session, a SQLite file made here). Every job stops at a hidden
''' string (StringResources placeholders) or at a class not in the build; each test shows where.
''' </summary>
Public Class NfeTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>A sale of one item, in the program's own record (FiscalTextWriter.Document).</summary>
    Private Shared Function Venda() As FiscalTextWriter.Document
        Dim doc As New FiscalTextWriter.Document
        doc.ReportKind = FiscalTextWriter.ReportKind.Normal
        doc.Header.Model = 55
        doc.Header.NumericCode = 12345678
        doc.Header.IssueDate = New Date(2026, 12, 14)
        doc.Header.IssueTime = "10:00:00"
        doc.Header.IsOnline = True
        doc.Header.OperationType = FiscalTextWriter.OperationKind.Venda
        doc.Header.EmissionType = FiscalTextWriter.Situation.Normal
        doc.Sender.IsCompany = True
        doc.Sender.TaxId = "11222333000181"
        doc.Sender.Email = "Loja Teste Ltda"
        doc.Sender.Address.Street = "Rua A"
        doc.Sender.Address.Uf = "SP"
        doc.Sender.Address.CityCode = 3550308
        doc.Receiver.IsCompany = False
        doc.Receiver.TaxId = "12345678909"
        doc.Receiver.Email = "Cliente Teste"
        doc.Receiver.Address.Uf = "SP"
        Dim item As New FiscalTextWriter.ItemEntry
        item.Product.Code = "P1"
        item.Product.Name = "Produto de teste"
        item.Product.CFOP = "5102"
        item.Product.Ncm = "61091000"
        item.Product.Quantity = 2
        item.Product.UnitValue = 50
        doc.Entries = {item}
        doc.ItemCount = 1
        doc.Totals.ProductTotal = 100
        doc.Totals.Total = 100
        doc.PaymentSummary.PaidAmount = 100
        Return doc
    End Function

    ''' <summary>Self-signed A1 certificate (PFX with password) made in the test.</summary>
    Private Shared Function Certificado() As X509Certificate2
        Dim aleatorio As New SecureRandom()
        Dim gerador As New RsaKeyPairGenerator()
        gerador.Init(New KeyGenerationParameters(aleatorio, 2048))
        Dim chaves As AsymmetricCipherKeyPair = gerador.GenerateKeyPair()
        Dim nome As New X509Name("CN=LOJA TESTE LTDA:11222333000181")
        Dim emissor As New Org.BouncyCastle.X509.X509V3CertificateGenerator()
        emissor.SetSerialNumber(BigInteger.ValueOf(DateTime.UtcNow.Ticks))
        emissor.SetIssuerDN(nome)
        emissor.SetSubjectDN(nome)
        emissor.SetNotBefore(DateTime.UtcNow.AddDays(-1))
        emissor.SetNotAfter(DateTime.UtcNow.AddDays(30))
        emissor.SetPublicKey(chaves.Public)
        emissor.AddExtension(X509Extensions.KeyUsage, True, New KeyUsage(KeyUsage.DigitalSignature))
        Dim emitido As Org.BouncyCastle.X509.X509Certificate = emissor.Generate(New Asn1SignatureFactory("SHA256WITHRSA", chaves.Private, aleatorio))
        Dim pfx As Pkcs12Store = New Pkcs12StoreBuilder().Build()
        pfx.SetKeyEntry("emitente", New AsymmetricKeyEntry(chaves.Private), {New X509CertificateEntry(emitido)})
        Using saida As New MemoryStream()
            pfx.Save(saida, "1234".ToCharArray(), aleatorio)
            Return New X509Certificate2(saida.ToArray(), "1234", X509KeyStorageFlags.Exportable)
        End Using
    End Function

    <Fact>
    Public Sub NotaFiscal_XmlDaVenda_ParaNaConferenciaDoXml()
        Dim sessao As String = AbrirBancoDaSessao("g2")
        Try
            Dim doc As FiscalTextWriter.Document = Venda()
            Dim erro As String = String.Empty
            Dim xml As String = Nothing
            Dim falha As Exception = Record.Exception(Sub() xml = FiscalTextWriter.BuildDocumentText(doc, erro, "4.00"))
            saida.WriteLine("falha: " & If(falha Is Nothing, "-", falha.GetType().Name & ": " & falha.Message) & " / erro: " & erro)
            ' The element names are hidden strings, so the text is no XML and the well-formedness check
            ' turns it down.
            Assert.Null(falha)
            Assert.Equal(String.Empty, xml)
            Assert.False(String.IsNullOrEmpty(erro))
        Finally
            FecharBancoDaSessao(sessao)
        End Try
    End Sub

    <Fact>
    Public Sub TextoFiscal_TextoCompactoParaNaConferenciaDoXml()
        Dim doc As FiscalTextWriter.Document = Venda()
        Dim erro As String = String.Empty

        Dim texto As String = FiscalTextWriter.BuildCompactText(doc, erro)

        ' The whole text is built; its tags are hidden strings ("#" & key), so XmlValidator.IsValidXml
        ' refuses it and the builder hands back an empty text with the parser's message.
        saida.WriteLine("erro: " & erro)
        Assert.Equal(String.Empty, texto)
        Assert.False(String.IsNullOrEmpty(erro))
        ' The builder resets the caller's status flag (doc is ByRef).
        Assert.Equal(FiscalTextWriter.StatusKind.Nenhum, doc.Header.StatusFlag)
    End Sub

    <Fact>
    Public Sub Assinatura_XmlFileSignerAchaATagEParaNoAlgoritmoOculto()
        Dim cert As X509Certificate2 = Certificado()
        Assert.True(cert.HasPrivateKey)
        Dim arquivo As String = Path.Combine(Path.GetTempPath(), "g2-nfe-" & Guid.NewGuid().ToString("N") & ".xml")
        Dim destino As String = arquivo & ".assinado.xml"
        File.WriteAllText(arquivo, "<NFe xmlns=""http://www.portalfiscal.inf.br/nfe""><infNFe Id=""NFe35261211222333000181550010000000011123456780"" versao=""4.00""><ide><cUF>35</cUF></ide></infNFe></NFe>")
        Try
            Dim assinador As New XmlFileSigner()
            ' The tags are found and the reference is built; the signature and digest methods are
            ' hidden strings, so SignedXml can't compute the signature and nothing is written.
            Dim ex As CryptographicException = Assert.Throws(Of CryptographicException)(Sub() assinador.SignXmlFile(arquivo, "NFe", "infNFe", cert, destino))
            saida.WriteLine("assinatura: " & ex.Message)
            Assert.False(File.Exists(destino))

            ' A missing tag is reported before any signing.
            Dim semTag As Exception = Record.Exception(Sub() assinador.SignXmlFile(arquivo, "CTe", "", cert, destino))
            Assert.NotNull(semTag)
            Assert.Contains("CTe", semTag.Message)
        Finally
            File.Delete(arquivo)
            If File.Exists(destino) Then File.Delete(destino)
        End Try
    End Sub

    <Fact>
    Public Sub Autorizacao_NfeAuthorizationClientParaNaEscolhaDoCertificado()
        Dim sessao As String = AbrirBancoDaSessao("g2")
        Try
            Using sefaz As New SefazSoap.SefazSoapServidor()
                Dim doc As FiscalTextWriter.Document = Venda()
                Dim config As NfeGateway.GatewaySettings = New NfeGateway("11222333000181", "", "", "", 0, 30).GetSettings()
                Dim certificado As String = "CN=LOJA TESTE LTDA:11222333000181"
                Dim erro As String = String.Empty, xmlProcessado As String = String.Empty, chave As String = String.Empty

                Dim ok As Boolean = New NfeAuthorizationClient().SendAuthorizationRequest("SP", doc, config, True, certificado, erro, xmlProcessado, chave)

                ' The certificate store the client opens is named by a hidden string, so no
                ' certificate is found and nothing reaches the tax authority (the stand-in).
                saida.WriteLine("erro: " & erro)
                Assert.False(ok)
                Assert.False(String.IsNullOrEmpty(erro))
                Assert.Equal(String.Empty, chave)
                Assert.Null(sefaz.UltimoPedido)
            End Using
        Finally
            FecharBancoDaSessao(sessao)
        End Try
    End Sub

    <Fact>
    Public Sub Status_NfeStatusClientParaNaEscolhaDoCertificado()
        Using sefaz As New SefazSoap.SefazSoapServidor()
            Dim certificado As String = "CN=LOJA TESTE LTDA:11222333000181"
            Dim falha As String = String.Empty

            Dim ok As Boolean = New NfeStatusClient().QueryServiceStatus("SP", True, False, certificado, falha)

            saida.WriteLine("falha: " & falha)
            Assert.False(ok)
            Assert.False(String.IsNullOrEmpty(falha))
            Assert.Null(sefaz.UltimoPedido)
        End Using
    End Sub

    <Fact>
    Public Sub Tela_CertificadoFundoFormMontaOsControles()
        ' The screen's designer builds its controls (001's ButtonBloquear with its blank image); its own
        ' icon is asked for under a hidden name, which its resources don't hold (no icon, no failure).
        Dim tela As New CertificadoFundoForm()
        Assert.True(tela.Controls.Count > 0)
        tela.Dispose()
    End Sub

End Class
