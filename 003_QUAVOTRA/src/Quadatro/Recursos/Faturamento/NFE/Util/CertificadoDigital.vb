' Finds an X509 certificate in the current user's personal "MY" store and keeps it for signing,
' then exposes details about it through read-only properties. PesqCertificado filters the store to
' certificates that are valid now and allow digital signatures. It then either shows a selection
' dialog or matches a given subject, and stores the chosen certificate. PrepInfCertificado
' separately looks up a certificate's subject in the same store and fills the subject, validity
' dates and found flag. The private Define methods are the only writers of that state.
' SelecionarCertificado wraps the search into a factory that also returns the expiry date text.
Imports System.Security.Cryptography.X509Certificates
Imports NORRARA

Namespace Quadatro.Recursos.Faturamento.NFE.Util
    ''' <summary>
    ''' Classe para tratamento do certificado digital
    ''' </summary>
    ''' <remarks></remarks>
    <Security.SecuritySafeCritical()> _
    Public NotInheritable Class CertificadoDigital
        Public Sub New()
        End Sub
        Private mCertificado As X509Certificate2
        Public ReadOnly Property oCertificado() As X509Certificate2
            Get
                Return mCertificado
            End Get
        End Property

        ''' <summary>
        ''' Only PesqCertificado calls this, so oCertificado stays Nothing until a search succeeds.
        ''' ExibirCertSel relies on that.
        ''' </summary>
        Private Sub DefineCertificado(ByVal valor As X509Certificate2)
            mCertificado = valor
        End Sub

        Private mLocalizouCertificado As Boolean
        Public ReadOnly Property lLocalizouCertificado() As Boolean
            Get
                Return mLocalizouCertificado
            End Get
        End Property


        Private Sub DefineLocalizouCertificado(ByVal valor As Boolean)
            mLocalizouCertificado = valor
        End Sub

        Private mValidadeInicial As DateTime
        Public ReadOnly Property dValidadeInicial() As DateTime
            Get
                Return mValidadeInicial
            End Get
        End Property

        Private Sub DefineValidadeInicial(ByVal valor As DateTime)
            mValidadeInicial = valor
        End Sub

        Private mValidadeFinal As DateTime
        Public ReadOnly Property dValidadeFinal() As DateTime
            Get
                Return mValidadeFinal
            End Get
        End Property

        Private Sub DefineValidadeFinal(ByVal valor As DateTime)
            mValidadeFinal = valor
        End Sub

        Private mSubject As String
        Public ReadOnly Property sSubject() As String
            Get
                Return mSubject
            End Get
        End Property

        Private Sub DefineSubject(ByVal valor As String)
            mSubject = valor
        End Sub

        ''' <summary>
        ''' Returns True and replaces oCertificado only when a certificate is found. On False the
        ''' previously held certificate is kept.
        ''' </summary>
        Public Function PesqCertificado(Optional ByVal IDSubjectCertificado As String = "", Optional ByVal parentHandle As IntPtr = Nothing) As Boolean
            Dim pCertificado As X509Certificate2 = New X509Certificate2()

            Dim x509Store As X509Store = New X509Store("MY", Security.Cryptography.X509Certificates.StoreLocation.CurrentUser)
            ' OpenExistingOnly makes Open throw instead of creating the store when it does not
            ' exist. The Finally below closes the store on every return path, including the early
            ' False.
            x509Store.Open(OpenFlags.OpenExistingOnly)
            Try
            'obtem coleção de certificados
            Dim cert As X509Certificate2Collection = x509Store.Certificates
            'localiza por validade
            cert = cert.Find(X509FindType.FindByTimeValid, DateTime.Now(), False)
            ' localiza por assinatura digital - ::digitalSignature
            cert = cert.Find(X509FindType.FindByKeyUsage, X509KeyUsageFlags.DigitalSignature, False)
            ' APRESENTA SELEÇÃO DO USUÁRIO
            Dim collectionCert As X509Certificate2Collection = Nothing
            ' A blank or whitespace-only ID opens the single-selection dialog owned by
            ' parentHandle. Cancelling it yields an empty collection, which takes the False branch
            ' below.
            If Trim(IDSubjectCertificado) = String.Empty Then
                collectionCert = X509Certificate2UI.SelectFromCollection(cert, "Certificados", "Certificados Digitais", X509SelectionFlag.SingleSelection, parentHandle)
            Else
                ' The True argument means only certificates whose chain validates are returned
                ' here, unlike the two filters above.
                collectionCert = cert.Find(X509FindType.FindBySubjectDistinguishedName, IDSubjectCertificado, True)
            End If


            If collectionCert.Count = 0 Then
                NORRARA.Geral.MsgBox("Certificado digital inválido ou não selecionado ! A operação foi cancelada", MsgBoxStyle.Information, String.Empty)
                Return False
            End If
            ' When several certificates match, the first one in the collection is used.
            pCertificado = collectionCert(0)
            DefineCertificado(pCertificado)
            Return True
            Finally
                x509Store.Close()
            End Try
        End Function

        Public Sub ExibirCertSel()
            If oCertificado Is Nothing Then
                NORRARA.Geral.MsgBox("Nenhum certificado digital foi selecionado.", MsgBoxStyle.Exclamation, String.Empty)
                Return
            End If

            X509Certificate2UI.DisplayCertificate(oCertificado)
        End Sub


        Public Sub PrepInfCertificado(ByVal pCertificado As X509Certificate2)
            ' The argument only provides the subject. The details below come from the first store
            ' certificate with that subject, matched without chain validation.
            Dim stCertificado As String = pCertificado.Subject.ToString
            Dim pCert As X509Certificate2 = New X509Certificate2()

            Dim ostore As X509Store = New X509Store("MY", Security.Cryptography.X509Certificates.StoreLocation.CurrentUser)
            ostore.Open(OpenFlags.OpenExistingOnly)
            Try
            Dim theCert As X509Certificate2Collection = ostore.Certificates.Find(X509FindType.FindBySubjectDistinguishedName, stCertificado, False)

            If theCert.Count = 0 Then
                ' On a miss only the flag changes, so the subject and dates from an earlier
                ' successful call remain readable.
                DefineLocalizouCertificado(False)
                Return
            End If
            pCert = theCert(0)
            DefineSubject(pCert.Subject)
            DefineValidadeInicial(pCert.NotBefore)
            DefineValidadeFinal(pCert.NotAfter)
            DefineLocalizouCertificado(True)
            Finally
                ostore.Close()
            End Try
        End Sub
        ''' <summary>
        ''' On success the expiry date text is written back through sDataValidade. On failure it is
        ''' set to empty and the function falls through, so it returns Nothing.
        ''' </summary>
        Public Shared Function SelecionarCertificado(ByVal sIDSubjectCertificado As String, Optional ByRef sDataValidade As String = "") As CertificadoDigital


            Dim oCert As CertificadoDigital = New CertificadoDigital

            If oCert.PesqCertificado(sIDSubjectCertificado) Then
                sDataValidade = oCert.oCertificado.GetExpirationDateString
                Return oCert
            End If
            sDataValidade = String.Empty
            oCert = Nothing
        End Function
        ''' <summary>
        ''' Splits the subject at "emailAddress" and joins the pieces that start with "cn=" in any
        ''' case, each trimmed and without that prefix. Any error yields an empty string.
        ''' </summary>
        Public Shared Function RetornaNomeAmigavelCertificado(ByVal sIDSubjectCertificado As String) As String
            Try
                ' The split is case-sensitive, so only the exact "emailAddress" text separates
                ' pieces. A subject without it stays as a single piece.
                Dim aRet() As String = Split(sIDSubjectCertificado, "emailAddress")
                Dim sInfo As String = String.Empty
                Dim sInfoTmp As String = String.Empty

                For i As Integer = 0 To UBound(aRet)
                    sInfoTmp = LCase(Trim(aRet(i)))

                    If sInfoTmp <> String.Empty Then
                        ' The piece was lowercased, so "CN=" and "cn=" both match. Pieces that
                        ' start with any other text are ignored.
                        Dim sOU As String = Left(sInfoTmp, 3)
                        Select Case sOU
                            Case "cn="
                                ' The prefix is cut from the trimmed piece in its original case,
                                ' and pieces are concatenated with no separator. For example,
                                ' "CN=Loja Exemplo:123, C=BR" becomes "Loja Exemplo:123, C=BR".
                                sInfo = sInfo & Trim(Mid(Trim(aRet(i)), 4))
                        End Select
                    End If
                Next

                Return sInfo
            Catch
                Return String.Empty
            End Try
        End Function
    End Class
End Namespace ' QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
