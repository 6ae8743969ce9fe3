' Fetches one document from the distribution service: it checks the id, picks a certificate,
' builds an XML request from cached string fragments and the arguments, sends it through
' DistributionService.QueryDistribution and unpacks the gzip-Base64 payload of the reply into
' text. Results and errors go back through ByRef parameters, and the Boolean return tells which
' one to read.
Imports System.Security
Imports NORRARA

''' <summary>
''' Download de documentos pelo serviço de distribuição.
''' </summary>
<SecuritySafeCritical()>
Public NotInheritable Class RemoteDocumentClient
    ''' <summary>
    ''' Consulta o documento, descompacta o conteúdo retornado e o devolve em texto.
    ''' </summary>
    Public Function TryDownloadDocument(ByVal pocCodProt As String, ByVal pifId As String, ByVal pifIdTipo As String, ByVal pbLargura80Caracteres As Boolean, ByRef pocTextoBlockSubject As String, ByRef pocMsgErrBase64 As String, ByRef pocTextoRetorno As String) As Boolean
        Try
            ' Trim makes a whitespace-only id count as blank, so the call stops before any
            ' certificate is selected.
            If Trim(pifId) = String.Empty Then
                pocMsgErrBase64 = StringResources.GetCachedString(1276427749)
                Return False
            End If
            Dim vmcTextoBlock As String = pocTextoBlockSubject
            Dim vmoXTL As CertificateSelector
            Dim vmcMsgErr As String = String.Empty
            ' The caller's subject text chooses the certificate; on success it is overwritten
            ' below with the subject of the certificate actually used.
            vmoXTL = CertificateSelector.PickCertificate(vmcTextoBlock, vmcMsgErr, True)
            If vmoXTL Is Nothing Then
                pocMsgErrBase64 = StringResources.GetCachedString(1276388171)
                Return False
            End If
            pocTextoBlockSubject = vmoXTL.Certificate().Subject
            ' A non-numeric code is converted with NfceUtilities.ParseUfCode, so the request text
            ' and the CByte(Val(...)) below get digits.
            If Not IsNumeric(pocCodProt) Then
                pocCodProt = CStr(NfceUtilities.ParseUfCode(pocCodProt))
            End If
            Dim vmoXDoc As New System.Xml.XmlDocument
            Dim vmcStr As String = String.Empty
            ' The width flag is written into the request as 2 when True and 1 when False.
            vmcStr = StringResources.GetCachedString(1276427726) & CStr(If(pbLargura80Caracteres, 2, 1)) & StringResources.GetCachedString(1276427636) & pocCodProt & StringResources.GetCachedString(1276427597) & pifIdTipo & StringResources.GetCachedString(1276426917) & pifId & StringResources.GetCachedString(1276426885)
            vmoXDoc.LoadXml(vmcStr)
            Dim vmoBlock As System.Xml.XmlNode
            vmoBlock = DistributionService.QueryDistribution(vmoXTL, vmoXDoc.DocumentElement, CByte(Val(pocCodProt)), pbLargura80Caracteres, pocMsgErrBase64)
            vmoXTL = Nothing
            If vmoBlock Is Nothing Then
                Return False
            End If
            Dim lcTextoBlock As String = vmoBlock.OuterXml
            ' Val gives 0 when the code tag is missing, which falls to Case Else.
            Dim lngItemCodProt As Integer = CInt(Val(XHtml.LerTag(StringResources.GetCachedString(1276390605), lcTextoBlock, True, "", False)))
            Dim lcItemNome As String = XHtml.LerTag(StringResources.GetCachedString(1276390617), lcTextoBlock, True, "", False)
            Dim vmoFnode As System.Xml.XmlNode

            Select Case lngItemCodProt
                ' Only codes 138, 139 and 140 carry content; if the node is absent or wrongly
                ' named, an empty string goes to UnGzipBase64.
                Case 138 To 140
                    vmoFnode = vmoBlock.SelectSingleNode(StringResources.GetCachedString(1276426989))
                    Dim vcCodFcd As String = If(vmoFnode Is Nothing OrElse vmoFnode.Name <> StringResources.GetCachedString(1276395589), String.Empty, vmoFnode.InnerText)
                    lcTextoBlock = String.Empty
                    If Not ArquivosZip.UnGzipBase64(vcCodFcd, lcTextoBlock, False, pocMsgErrBase64) Then
                        vmoBlock = Nothing
                        Return False
                    End If
                Case Else
                    pocMsgErrBase64 = StringResources.GetCachedString(1276427390) & lngItemCodProt & StringResources.GetCachedString(1276645201) & lcItemNome & StringResources.GetCachedString(1276641373)
                    vmoBlock = Nothing
                    Return False
            End Select
            vmoBlock = Nothing
            ' pocTextoRetorno is set only here, so every False path leaves its incoming value.
            pocTextoRetorno = lcTextoBlock
            Return True
        Catch ex As Exception
            ' Any exception, including malformed request XML in LoadXml, becomes an error message
            ' and False instead of propagating.
            pocMsgErrBase64 = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function

End Class
