' Picks a digital certificate from the current user's certificate store and keeps it in private
' fields, which only the class's own setters write. SelectCertificate narrows the store to
' certificates that are valid now and carry digital-signature key usage, then chooses one through
' a dialog or by subject name and stores it. ShowCertificate and PickCertificate read that stored
' certificate, so SelectCertificate has to succeed before either does anything useful. LoadDetails
' fills the subject, validity and selection fields separately, from its own store lookup.
' ExtractPrefixedValues is a standalone string helper.
Imports NORRARA.Geral
Imports System.Security.Cryptography.X509Certificates

<System.Security.SecuritySafeCritical> _
Public NotInheritable Class CertificateSelector

#Region "Propriedades"

    ''' <summary>
    ''' Stays Nothing until SelectCertificate succeeds; a failed selection leaves any earlier value
    ''' in place.
    ''' </summary>
    Private mCertificate As X509Certificate2

    ''' <summary>
    ''' Written only by LoadDetails: True when the store holds a certificate with the subject it was
    ''' given.
    ''' </summary>
    Private mIsSelected As Boolean

    Private mValidFrom As Date

    Private mValidTo As Date

    Private mSubject As String

#End Region

#Region "Métodos"

    Public Function Certificate() As X509Certificate2

        Return mCertificate

    End Function

    Private Sub SetCertificate(ByVal value As X509Certificate2)

        mCertificate = value

    End Sub

    Public Function IsSelected() As Boolean

        Return mIsSelected

    End Function

    Private Sub SetIsSelected(ByVal value As Boolean)

        mIsSelected = value

    End Sub

    Public Function ValidFrom() As Date

        Return mValidFrom

    End Function

    Private Sub SetValidFrom(ByVal value As Date)

        mValidFrom = value

    End Sub

    Public Function ValidTo() As Date

        Return mValidTo

    End Function

    Private Sub SetValidTo(ByVal value As Date)

        mValidTo = value

    End Sub

    Public Function Subject() As String

        Return mSubject

    End Function

    Private Sub SetSubject(ByVal value As String)

        mSubject = value

    End Sub

    ''' <summary>
    ''' Seleciona um certificado digital e armazena nas propriedades da classe
    ''' </summary>
    ''' <param name="subjectName"></param>
    ''' <param name="ownerHandle"></param>
    ''' <param name="onlyValid"></param>
    ''' <returns>Booleano como TRUE, para sucesso e FALSE para falha</returns>
    ''' <remarks>Se o nome do titular for vazio é aberta a janela para seleção de certificado.</remarks>
    Public Function SelectCertificate(ByVal subjectName As String, ByVal ownerHandle As IntPtr, ByVal onlyValid As Boolean) As Boolean

        Dim cert As New X509Certificate2

        Dim store As New X509Store(StringResources.GetCachedString(1276971505), StoreLocation.CurrentUser)

        ' Open runs before Try, so if it throws, the Finally block's Close is not reached;
        ' OpenExistingOnly opens only a store that already exists.
        store.Open(OpenFlags.OpenExistingOnly)
        Try

        Dim certificates As X509Certificate2Collection = store.Certificates

        ' Filters only on the validity period containing the current time (validOnly False); chain
        ' validation is left to the onlyValid flag in the next Find.
        certificates = certificates.Find(X509FindType.FindByTimeValid, DateTime.Now, False)

        Dim signingCertificates As X509Certificate2Collection = certificates.Find(X509FindType.FindByKeyUsage, X509KeyUsageFlags.DigitalSignature, onlyValid)

        Dim selectedCertificates As X509Certificate2Collection = Nothing

        ' Trim of Nothing gives an empty string, so a Nothing subject also opens the selection
        ' dialog.
        If Trim(subjectName) = String.Empty Then

            ' If the dialog is cancelled, an empty collection comes back and the Count check below
            ' returns False.
            selectedCertificates = X509Certificate2UI.SelectFromCollection(signingCertificates, StringResources.GetCachedString(1276403883), StringResources.GetCachedString(1276403859), X509SelectionFlag.SingleSelection, ownerHandle)

        Else

            ' The subject is searched only among the already filtered signing certificates, not
            ' the whole store.
            selectedCertificates = signingCertificates.Find(X509FindType.FindBySubjectDistinguishedName, subjectName, onlyValid)

        End If

        If selectedCertificates.Count = 0 Then

            MsgBox(StringResources.GetCachedString(1276403916), MsgBoxStyle.Information, String.Empty)

            Return False

        End If

        ' When several certificates match, only the first is kept.
        cert = selectedCertificates.Item(0)

        Me.SetCertificate(cert)

        ' The Finally block still closes the store after this Return.
        Return True
        Finally
            store.Close()
        End Try

    End Function

    Public Sub ShowCertificate()

        If Me.Certificate Is Nothing Then

            MsgBox(StringResources.GetCachedString(1276403826), MsgBoxStyle.Exclamation, String.Empty)

            Exit Sub

        End If

        X509Certificate2UI.DisplayCertificate(Me.Certificate)

    End Sub

    Public Sub LoadDetails(ByVal cert As X509Certificate2)

        ' A Nothing cert throws here. The lookup below searches the whole store with no time or
        ' key-usage filter, so the details may come from another certificate that has the same
        ' subject.
        Dim subjectName As String = cert.Subject.ToString

        Dim foundCertificate As New X509Certificate2

        Dim store As New X509Store(StringResources.GetCachedString(1276971505), StoreLocation.CurrentUser)

        store.Open(OpenFlags.OpenExistingOnly)
        Try

        Dim certificates As X509Certificate2Collection = store.Certificates.Find(X509FindType.FindBySubjectDistinguishedName, subjectName, False)

        If certificates.Count = 0 Then

            ' Subject, ValidFrom and ValidTo keep whatever values they had before.
            Me.SetIsSelected(False)

            Exit Sub

        End If

        foundCertificate = certificates.Item(0)

        Me.SetSubject(foundCertificate.Subject)

        Me.SetValidFrom(foundCertificate.NotBefore)

        Me.SetValidTo(foundCertificate.NotAfter)

        Me.SetIsSelected(True)
        Finally
            store.Close()
        End Try

    End Sub

    Public Shared Function PickCertificate(ByVal subjectName As String, ByRef expirationDate As String, ByVal onlyValid As Boolean) As CertificateSelector

        Dim selector As New CertificateSelector

        ' Nothing becomes IntPtr.Zero, so the dialog opens without an owner window.
        If selector.SelectCertificate(subjectName, Nothing, onlyValid) <> False Then

            expirationDate = selector.Certificate.GetExpirationDateString

            Return selector

        End If

        ' On failure the caller gets an empty expiration string and Nothing.
        expirationDate = String.Empty

        selector = Nothing

        Return Nothing

    End Function

    Public Shared Function ExtractPrefixedValues(ByVal list As String) As String

        Try

            ' Splitting an empty string gives one empty part, which the empty check below skips.
            Dim parts() As String = Split(list, StringResources.GetCachedString(1276644857))

            Dim result As String = String.Empty

            Dim item As String = String.Empty

            For i As Integer = 0 To UBound(parts)

                item = LCase(Trim(parts(i)))

                If item <> String.Empty Then

                    Dim prefix As String = Left(item, 3)

                    ' The prefix test uses a lowercased copy, but the appended text keeps its
                    ' original casing; kept values are concatenated with no separator.
                    If prefix = StringResources.GetCachedString(1276403800) Then

                        ' Keeps what follows the three-character prefix of the trimmed part,
                        ' e.g. a trimmed part of 10 characters keeps its last 7. A part of only
                        ' the prefix adds nothing.
                        result += Trim(Mid(Trim(parts(i)), 4))

                    End If

                End If

            Next i

            Return result

        Catch

            ' Any exception in the loop makes the whole result empty, discarding values already
            ' gathered.
            Return String.Empty

        End Try

    End Function

#End Region

End Class
