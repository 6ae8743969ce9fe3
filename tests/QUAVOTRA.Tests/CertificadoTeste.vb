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

    Private Const MonoSecurity As String = ", Mono.Security, Version=4.0.0.0, Culture=neutral, PublicKeyToken=0738eb9f132ed756"

    ''' <summary>
    ''' Certificate of the emitter with its key, put in the CurrentUser "MY" store that 003 searches (under Mono
    ''' X509Store.Add keeps no key, so Mono.Security's store takes it) and in the user's trusted roots that Mono's chain
    ''' check reads; KeyCertSign makes the self-signed certificate its own trust anchor.
    ''' </summary>
    Public Shared Function InstalarComChave(ByVal sNome As String) As System.Security.Cryptography.X509Certificates.X509Certificate2
        Dim oCertificado As System.Security.Cryptography.X509Certificates.X509Certificate2
        ' Mono's key store loses a key one of whose private numbers begins with a zero byte: such a key is made again.
        Do
            oCertificado = New System.Security.Cryptography.X509Certificates.X509Certificate2(Pfx(sNome, "senha", KeyUsage.DigitalSignature Or KeyUsage.KeyCertSign), "senha", System.Security.Cryptography.X509Certificates.X509KeyStorageFlags.Exportable)
            Dim oNumeros As System.Security.Cryptography.RSAParameters = CType(oCertificado.PrivateKey, System.Security.Cryptography.RSA).ExportParameters(True)
            If {oNumeros.D, oNumeros.P, oNumeros.Q, oNumeros.DP, oNumeros.DQ, oNumeros.InverseQ}.All(Function(a) a(0) <> 0 AndAlso a.Length * If(a Is oNumeros.D, 1, 2) = oNumeros.Modulus.Length) Then Exit Do
        Loop
        Dim oMono As Object = CertificadoMono(oCertificado)
        oMono.RSA = oCertificado.PrivateKey
        Loja("CurrentUser").Open("MY", True).Import(oMono)
        Loja("NewCurrentUser").TrustedRoot.Import(oMono)
        Return oCertificado
    End Function

    ''' <summary>Takes the certificate out of both stores and deletes its key (kept under the certificate's hash).</summary>
    Public Shared Sub Remover(ByVal oCertificado As System.Security.Cryptography.X509Certificates.X509Certificate2)
        Dim oMono As Object = CertificadoMono(oCertificado)
        Loja("CurrentUser").Open("MY", True).Remove(oMono)
        Loja("NewCurrentUser").TrustedRoot.Remove(oMono)
        Dim oChave As New System.Security.Cryptography.RSACryptoServiceProvider(New System.Security.Cryptography.CspParameters() With {.KeyContainerName = BitConverter.ToString(oMono.Hash).Replace("-", String.Empty)}) With {.PersistKeyInCsp = False}
        oChave.Clear()
    End Sub

    Private Shared Function CertificadoMono(ByVal oCertificado As System.Security.Cryptography.X509Certificates.X509Certificate2) As Object
        Return Activator.CreateInstance(Type.GetType("Mono.Security.X509.X509Certificate" & MonoSecurity, True), oCertificado.RawData)
    End Function

    Private Shared Function Loja(ByVal sNome As String) As Object
        Return Type.GetType("Mono.Security.X509.X509StoreManager" & MonoSecurity, True).GetProperty(sNome).GetValue(Nothing, Nothing)
    End Function

End Class
