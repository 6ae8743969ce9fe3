Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Crypto.Operators
Imports Org.BouncyCastle.Math
Imports Org.BouncyCastle.Pkcs
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.X509

''' <summary>Certificado A1 (PFX com senha) autoassinado, feito no teste.</summary>
Friend NotInheritable Class CertificadoTeste

    ''' <param name="iUsos">Usos da chave (KeyUsage); com KeyCertSign o autoassinado serve de raiz confiável à cadeia que o Mono confere.</param>
    Public Shared Function Pfx(ByVal sNome As String, ByVal sSenha As String, Optional ByVal iUsos As Integer = KeyUsage.DigitalSignature) As Byte()
        Dim oAleatorio As New SecureRandom()
        Dim oGerador As New RsaKeyPairGenerator()
        oGerador.Init(New KeyGenerationParameters(oAleatorio, 2048))
        Dim oChaves As AsymmetricCipherKeyPair = oGerador.GenerateKeyPair()

        Dim oNome As New X509Name("CN=" & sNome)
        Dim oCertificado As New X509V3CertificateGenerator()
        oCertificado.SetSerialNumber(BigInteger.ValueOf(DateTime.UtcNow.Ticks))
        oCertificado.SetIssuerDN(oNome)
        oCertificado.SetSubjectDN(oNome)
        oCertificado.SetNotBefore(DateTime.UtcNow.AddDays(-1))
        oCertificado.SetNotAfter(DateTime.UtcNow.AddDays(30))
        oCertificado.SetPublicKey(oChaves.Public)
        oCertificado.AddExtension(X509Extensions.KeyUsage, True, New KeyUsage(iUsos))
        Dim oEmitido As X509Certificate = oCertificado.Generate(New Asn1SignatureFactory("SHA256WITHRSA", oChaves.Private, oAleatorio))

        Dim oArquivo As Pkcs12Store = New Pkcs12StoreBuilder().Build()
        oArquivo.SetKeyEntry("emitente", New AsymmetricKeyEntry(oChaves.Private), {New X509CertificateEntry(oEmitido)})
        Using oSaida As New System.IO.MemoryStream()
            oArquivo.Save(oSaida, sSenha.ToCharArray(), oAleatorio)
            Return oSaida.ToArray()
        End Using
    End Function

End Class
