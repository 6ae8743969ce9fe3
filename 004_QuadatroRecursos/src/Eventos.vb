' Builds, signs and sends one fiscal event for an NF-e document, and defines a three-part key with
' value equality. SubmitEvent picks a certificate, assembles the event XML as text, signs it
' through a temporary file, wraps it and passes the element to SendEvent. SendEvent chooses one of
' two SOAP clients. SubmitEvent then reads status codes from the reply and returns the results
' through ByRef parameters. Errors come back as message text in ce, not as exceptions. The
' instance field ImpVersaoNFe is the only state kept between calls, and it is written into each
' event.
Imports QUAVOTRA
Imports NORRARA
Imports NORRARA.Formatacao
Imports NORRARA.XHtml

#Region "Eventos"
''' <summary>
''' Chave - CFOP - CST - Percentual
''' </summary>
Friend NotInheritable Class Triple(Of T0, T1, T2)
    Implements IEquatable(Of Triple(Of T0, T1, T2))
    ''' <summary>
    ''' The members are assigned once here and are read-only afterwards, so the hash and equality of
    ''' an instance never change while it sits in a dictionary or set.
    ''' </summary>
    Public Sub New(ByVal am As T0, ByVal an As T1, ByVal [as] As T2)
        CFOP = am
        Cst = an
        PERC = [as]
    End Sub
    Public ReadOnly Property CFOP As T0
    Public ReadOnly Property Cst As T1
    Public ReadOnly Property PERC As T2
    Public Overrides Function ToString() As String
        ' Passing Nothing as the format provider makes the components format with the current
        ' culture.
        Return String.Format(Nothing, StringResources.GetCachedString(1275830556), CFOP, Cst, PERC)
    End Function
    ''' <summary>
    ''' Mixes the three component hashes in 64-bit arithmetic and masks to 32 bits after each step,
    ''' so nothing overflows. A Nothing component counts as 0. The start value masks to 2406158988.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        Dim hashCode As Long = -1888808308
        hashCode = (((hashCode + If(CFOP Is Nothing, 0, CFOP.GetHashCode())) And &HFFFFFFFFL) * -1521134295) And &HFFFFFFFFL
        hashCode = (((hashCode + If(Cst Is Nothing, 0, Cst.GetHashCode())) And &HFFFFFFFFL) * -1521134295) And &HFFFFFFFFL
        hashCode = (hashCode + If(PERC Is Nothing, 0, PERC.GetHashCode())) And &HFFFFFFFFL
        ' Maps the unsigned 32-bit result onto Integer. For example, &HFFFFFFFF (4294967295) is
        ' above Integer.MaxValue, so 2^32 is subtracted and the result is -1.
        Return CInt(If(hashCode > Integer.MaxValue, hashCode - &H100000000L, hashCode))
    End Function
    Public Overloads Function Equals(ByVal obj As Triple(Of T0, T1, T2)) As Boolean Implements IEquatable(Of Triple(Of T0, T1, T2)).Equals
        ' The same reference is equal at once, and a Nothing argument is unequal. Otherwise each
        ' pair is compared with Object.Equals, which also treats two Nothing components as equal.
        Return If(Me Is obj, True, If( _
        Not (obj Is Nothing), _
        Object.Equals(CFOP, obj.CFOP) AndAlso Object.Equals(Cst, obj.Cst) AndAlso Object.Equals(PERC, obj.PERC), _
        False))
    End Function
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' TryCast turns any other type into Nothing, so it compares as unequal.
        Return Equals(TryCast(obj, Triple(Of T0, T1, T2)))
    End Function
End Class

<System.Security.SecuritySafeCritical()>
Public NotInheritable Class NfeEventSubmitter
    ''' <summary>
    ''' Written into the event XML by SubmitEvent, so a change through SetServiceUrl affects every
    ''' later submission.
    ''' </summary>
    Private ImpVersaoNFe As String = StringResources.GetCachedString(1276396330)

    Public Function GetServiceUrl() As String
        Return ImpVersaoNFe
    End Function
    Public Sub SetServiceUrl(ByVal am As String)
        ImpVersaoNFe = am
    End Sub
    ''' <summary>
    ''' by carries the certificate choice in and the chosen subject out. ce receives the error text.
    ''' On success do, go, if and in receive the reply XML, a reply tag, and the registration date
    ''' and time.
    ''' </summary>
    Public Function SubmitEvent(ByVal am As String, ByVal an As FiscalTextWriter.Document, ByVal [as] As String, ByVal ba As Boolean, ByRef by As String, ByRef ce As String, ByRef [do] As String, ByRef go As String, ByRef [if] As Date, ByRef [in] As String) As Boolean
        Try
            Dim strImp As String
            Dim ImpNota As String
            Dim aoA As Xml.XmlNode
            Dim ImpRetorno As Xml.XmlDocument
            Dim ImpXML As String
            Dim ImpChave As String
            Dim dhRegEvento As Date
            Dim ImpRegistro As String
            Dim iii As Integer
            Dim infID As String
            Dim infDH As String
            ' If no certificate is found, the method stops before any XML or file work is done.
            Dim certificado As CertificateSelector = CertificateSelector.PickCertificate(by, String.Empty, True)
            If certificado Is Nothing Then
                ce = StringResources.GetCachedString(1276388171)
                Return False
            End If
            by = certificado.Certificate().Subject
            ' A non-numeric am is converted to a numeric UF code, because SendEvent later receives
            ' Val(am) as a Byte.
            If Not IsNumeric(am) Then am = NfceUtilities.ParseUfCode(am)
            ImpRetorno = New Xml.XmlDocument
            ImpXML = String.Empty
            ' Current year, day of year, hour, minute and second, each passed to ImpZeros with
            ' widths 4, 3, 2, 2 and 2, form the value placed in the outer wrapper.
            ImpRegistro = ImpZeros(CStr(Now.Year), 4, False, True, False) + ImpZeros(CStr(Now.DayOfYear), 3, False, True, False) + ImpZeros(CStr(Now.Hour), 2, False, True, False) & ImpZeros(CStr(Now.Minute), 2, False, True, False) & ImpZeros(CStr(Now.Second), 2, False, True, False)
            ImpChave = StringResources.GetCachedString(1276426870)
            infDH = NORRARA.Formatacao.Formata_DataHoraUTC(Now)
            ' The element identifier is a fixed prefix, ImpChave, the document's access key, and
            ' the value 1 formatted by ImpZeros to width 2.
            infID = StringResources.GetCachedString(1276968987) + ImpChave + an.Header.Identification.AccessKey + ImpZeros(CStr(CByte(1)), 2, False, True, False)
            ' ba writes 2 instead of 1 into the XML, which matches the client that SendEvent
            ' picks. One receiver UF value replaces the tax-id element with a fixed fragment.
            ' Otherwise IsCompany chooses the tax-id form. The receiver state registration is left
            ' out when it is empty or equals either of two cached values after upper-casing.
            ImpXML = StringResources.GetCachedString(1276426819) + infID + StringResources.GetCachedString(1276428017) + StringResources.GetCachedString(1276427162) + _
            StringResources.GetCachedString(1276427974) + If(ba, 2, 1).ToString + StringResources.GetCachedString(1276427993) + an.Sender.TaxId + StringResources.GetCachedString(1276427235) + an.Header.Identification.AccessKey + StringResources.GetCachedString(1276427252) + infDH + StringResources.GetCachedString(1276427804) + _
            ImpChave + StringResources.GetCachedString(1276427896) + CStr(CByte(1)) + StringResources.GetCachedString(1276427213) + am + StringResources.GetCachedString(1276427075) + _
            ImpVersaoNFe + StringResources.GetCachedString(1276426422) + Formata_DataHoraUTC(an.Header.IssueDate, an.Header.IssueTime) + StringResources.GetCachedString(1276426383) + _
            If(an.Header.IsInbound, "0", "1") + StringResources.GetCachedString(1276426464) + So_Numeros(an.Sender.StateRegistration, False) + StringResources.GetCachedString(1276426486) + _
             UCase(an.Receiver.Address.Uf) + StringResources.GetCachedString(1276406723) + If(an.Receiver.Address.Uf = StringResources.GetCachedString(1277113877), StringResources.GetCachedString(1276426440), If(an.Receiver.IsCompany, StringResources.GetCachedString(1276407109) + an.Receiver.TaxId + StringResources.GetCachedString(1276407121), StringResources.GetCachedString(1276407150) + an.Receiver.TaxId + StringResources.GetCachedString(1276407163))) + _
            If(an.Receiver.StateRegistration = String.Empty OrElse UCase(an.Receiver.StateRegistration) = StringResources.GetCachedString(1276379371) OrElse UCase(an.Receiver.StateRegistration) = StringResources.GetCachedString(1276379380), String.Empty, StringResources.GetCachedString(1276406434) + an.Receiver.StateRegistration + StringResources.GetCachedString(1276406441)) + _
            StringResources.GetCachedString(1276412952) + NfceUtilities.FormatDecimalString(an.Totals.InvoiceTotal, 2, False) + StringResources.GetCachedString(1276426290) + NfceUtilities.FormatDecimalString(an.Totals.Icms.Amount, 2, False) + StringResources.GetCachedString(1276426246) + NfceUtilities.FormatDecimalString(an.Totals.Icms.StAmount, 2, False) + StringResources.GetCachedString(1276426266)
            ' The signer works on a file path, so the XML is written to a temporary file, signed
            ' in place and read back. Any old copy is deleted first.
            ImpNota = Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276651383), False, String.Empty)
            Dim vns As New XmlFileSigner
            If Arquivos.ArquivoExiste(ImpNota, False) Then Arquivos.ApagarArquivo(ImpNota, False, False, String.Empty)
            Arquivos.GravarArquivoTexto(ImpNota, ImpXML, False, False, Nothing, String.Empty)
            ' If signing fails with no message, a generic one is supplied. The temporary file is
            ' still removed before the method returns.
            If Not vns.SignFileUsingCertificate(ImpNota, String.Empty, by, ce, StringResources.GetCachedString(1276383636), StringResources.GetCachedString(1276383725), String.Empty) Then
                If Trim(ce) = String.Empty Then ce = StringResources.GetCachedString(1276426322)
                NORRARA.Visual.Forms.DoEvents()
                If Arquivos.ArquivoExiste(ImpNota, False) Then Arquivos.ApagarArquivo(ImpNota, False, False, String.Empty)
                Return False
            End If
            If Arquivos.ArquivoExiste(ImpNota, False) Then
                ImpXML = Arquivos.LerArquivoTexto(ImpNota, True, Nothing, String.Empty, False)
                NORRARA.Visual.Forms.DoEvents()
                Arquivos.ApagarArquivo(ImpNota, False, False, String.Empty)
            Else
                ce = StringResources.GetCachedString(1276426322)
                Return False
            End If

            ' The signed content can only be wrapped after it has been read back, so the wrapper
            ' carrying ImpRegistro is added here.
            ImpXML = StringResources.GetCachedString(1276426648) + ImpRegistro + StringResources.GetCachedString(1276426497) + ImpXML + StringResources.GetCachedString(1276426513)

            ImpRetorno.LoadXml(ImpXML)

            ' ce is passed by reference, so a SendEvent exception leaves its message in ce, and
            ' the Nothing result below returns False.
            aoA = SendEvent(certificado, ImpRetorno.DocumentElement, Val(am), ba, ce)
            certificado = Nothing

            If aoA Is Nothing Then Return False

            strImp = aoA.OuterXml
            iii = Val(LerTag(StringResources.GetCachedString(1276390605), strImp, True, String.Empty, False))
            infID = LerTag(StringResources.GetCachedString(1276390617), strImp, True, String.Empty, False)

            ' Only outer code 128 goes on to the inner node, and only inner code 136 counts as
            ' success. An outer code other than 128 skips both and reaches the end of the Try with
            ' no explicit Return, so the function yields False and leaves ce unchanged.
            If iii = 128 Then
                strImp = NfceUtilities.SelectDescendantNode(aoA, StringResources.GetCachedString(1276402688), String.Empty, False, False).InnerXml

                iii = Val(LerTag(StringResources.GetCachedString(1276390605), strImp, True, String.Empty, False))
                infID = LerTag(StringResources.GetCachedString(1276390617), strImp, True, String.Empty, False)

                If iii = 136 Then 'ok
                    [do] = StringResources.GetCachedString(1276426596) + aoA.OuterXml
                    go = Trim(LerTag(StringResources.GetCachedString(1276400595), strImp, True, String.Empty, False))
                    Try
                        ' An unparsable or missing registration date falls back to 1/1/1753. The
                        ' inner Try keeps a formatting failure from turning an accepted event into
                        ' a failure.
                        dhRegEvento = #1/1/1753#
                        If Not Date.TryParse(Trim(LerTag(StringResources.GetCachedString(1276400431), strImp, True, String.Empty, False)), dhRegEvento) Then dhRegEvento = #1/1/1753#
                        [if] = dhRegEvento.Date
                        [in] = Formata_Hora(dhRegEvento, True)
                    Catch
                    End Try

                    aoA = Nothing
                    ce = String.Empty
                    Return True
                Else
                    Dim aij1 As String = String.Empty
                    aoA = Nothing
                    ' The error text combines the inner status code and the tag read into infID.
                    ce = StringResources.GetCachedString(1276427390) + iii.ToString + StringResources.GetCachedString(1276645201) + infID + StringResources.GetCachedString(1276641373) + If(aij1 = String.Empty, String.Empty, StringResources.GetCachedString(1276644990) + aij1)
                    Return False
                End If
            End If
            aoA = Nothing

        Catch ex As Exception
            ' Any exception while building, signing or parsing is turned into message text, so
            ' callers only ever see False and ce.
            ce = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' When ba is True the client from the hom namespace is used, otherwise the other one. Both are
    ''' set up with the certificate by ConfigureSoapClient before the call.
    ''' </summary>
    Public Shared Function SendEvent(ByRef am As CertificateSelector, ByRef an As Xml.XmlNode, ByVal [as] As Byte, ByVal ba As Boolean, ByRef by As String) As Xml.XmlNode
        Try
            Dim asd As Xml.XmlNode = Nothing
            If ba Then
                Dim NFeRecepcaoEvento As New ws_nfe.an.hom.RecepcaoEvento.NFeRecepcaoEvento4
                NfceUtilities.ConfigureSoapClient(NFeRecepcaoEvento, am)
                asd = NFeRecepcaoEvento.nfeRecepcaoEventoNF(an)
            Else
                Dim NFeRecepcaoEvento As New ws_nfe.an.RecepcaoEvento.NFeRecepcaoEvento4
                NfceUtilities.ConfigureSoapClient(NFeRecepcaoEvento, am)
                asd = NFeRecepcaoEvento.nfeRecepcaoEventoNF(an)
            End If
            Return asd
        Catch ex As Exception
            ' The error text goes to the ByRef by, and the Nothing return tells the caller that
            ' the call failed.
            by = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try
    End Function
End Class
#End Region
