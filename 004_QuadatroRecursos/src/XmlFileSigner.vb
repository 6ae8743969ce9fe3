' Signs chosen elements of an XML file with XML-DSig enveloped signatures made from an X509
' certificate, and writes the signed document to a file. SignFileUsingCertificate obtains a
' certificate through CertificateSelector and then calls one of two SignXmlFile overloads. The
' four-argument overload passes the source path as the destination, so that file is signed in
' place. SignXmlFile loads the whole file, checks that the requested tags exist, and builds one
' signature per chosen child, appending it to that child's parent before saving.
' m_SenhaChavePrivada, set beforehand through SetSenhachavePrivada, is read during each signing.
Imports System.Data.Odbc
Imports System.Xml
Imports System.Xml.Serialization
Imports Microsoft.Win32
Imports NORRARA
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.IO

''' <summary>
''' Keeps no document between calls: each SignXmlFile call loads, signs and writes its own document.
''' </summary>
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class XmlFileSigner

#Region "ATRIBUTOS PRIVADOS"

    Private m_SenhaChavePrivada As String = String.Empty
    Private m_reason As String
    Private m_assinaturaXML As XmlDocument

#End Region


#Region "PROPRIEDADES PUBLICAS"

    Public Function GetSenhaChavePrivada() As String
        Return m_SenhaChavePrivada
    End Function
    Public Sub SetSenhachavePrivada(ByVal valor As String)
        m_SenhaChavePrivada = valor
    End Sub

    Public Function GetReason() As String
        Return m_reason
    End Function

    Private Sub SetReason(ByVal valor As String)
        m_reason = valor
    End Sub

#End Region

#Region "METODOS PRIVADOS"
    ''' <summary>
    ''' Looks only at the siblings after the node, so a match earlier in the parent is ignored, and
    ''' a last child returns False at once. SignXmlFile appends each new signature as the parent's
    ''' last child. When that element carries the looked-up name, a child signed on an earlier run
    ''' has it as a later sibling and is skipped.
    ''' </summary>
    Private Shared Function HasSignatureAfter(ByVal no As XmlNode) As Boolean
        Dim irmao As XmlNode = no.NextSibling
        While irmao IsNot Nothing
            If irmao.Name.Equals(StringResources.Lookup(1276400763)) Then Return True
            irmao = irmao.NextSibling
        End While
        Return False
    End Function
#End Region

    Public Sub SignXmlFile(ByVal arquivo As String, ByVal tagAssinatura As String, ByVal tagFilha As String, ByVal certificado As X509Certificate2, ByVal arquivoDestino As String)

        Dim documentoXML As XmlDocument
        Dim leitor As StreamReader = Nothing
        Try
            ' The file is read fully and closed before anything is written, so the destination may
            ' be the same path as the source, as the four-argument overload uses.
            leitor = File.OpenText(arquivo)
            Dim conteudo As String = leitor.ReadToEnd
            leitor.Close()
            leitor = Nothing
            documentoXML = New XmlDocument()
            ' Whitespace-only text is dropped on load, so the saved file loses the original
            ' indentation.
            documentoXML.PreserveWhitespace = False
            documentoXML.LoadXml(conteudo)

            'verifica se existe Tag que Se Deseja Assinar
            If documentoXML.GetElementsByTagName(tagAssinatura).Count() = 0 Then
                Throw New Exception(StringResources.Lookup(1276400832) & tagAssinatura.Trim & StringResources.Lookup(1276400863))
            End If

            ' This check uses the untrimmed name, while assinarTodos trims it. A tagFilha of "  "
            ' passes here as non-empty, finds no elements and throws, so a whitespace-only value
            ' never means all children.
            If tagFilha <> String.Empty Then
                If documentoXML.GetElementsByTagName(tagFilha).Count() = 0 Then
                    Throw New Exception(StringResources.Lookup(1276400832) & tagFilha.Trim & StringResources.Lookup(1276400649))
                End If
            End If

            Dim assinarTodos As Boolean = (Trim(tagFilha) = String.Empty)

            Dim listaNos As XmlNodeList = documentoXML.GetElementsByTagName(tagAssinatura)

            For Each noPai As XmlNode In listaNos
                Dim noFilho As XmlNode
                For Each noFilho In noPai.ChildNodes
                    ' AndAlso binds tighter than OrElse. With tagFilha empty, any element child
                    ' qualifies, while text or comment children never do because their names never
                    ' equal the empty string. With tagFilha "item", only children named "item"
                    ' qualify.
                    If (assinarTodos AndAlso noFilho.NodeType = XmlNodeType.Element) OrElse noFilho.Name.Equals(tagFilha) Then
                        ' A child followed by a sibling with the looked-up name is skipped.
                        If Not HasSignatureAfter(noFilho) Then

                            Dim referencia As New Reference
                            ' An empty Uri references the whole document under XML-DSig, and it
                            ' stays empty when the element has neither looked-up attribute.
                            referencia.Uri = String.Empty

                            Dim elemento As XmlElement = CType((noFilho), XmlElement)
                            ' The first looked-up attribute takes precedence over the second, and
                            ' the Uri becomes the looked-up prefix followed by that attribute's
                            ' value.
                            If Not (elemento.GetAttributeNode(StringResources.Lookup(1276685344)) Is Nothing) Then
                                referencia.Uri = StringResources.Lookup(1276649005) & elemento.GetAttributeNode(StringResources.Lookup(1276685344)).Value
                            ElseIf Not (elemento.GetAttributeNode(StringResources.Lookup(1276400715)) Is Nothing) Then
                                referencia.Uri = StringResources.Lookup(1276649005) & elemento.GetAttributeNode(StringResources.Lookup(1276400715)).Value
                            End If

                            ' A new SignedXml is built for each child, so each signature carries
                            ' exactly one reference.
                            Dim xmlAssinado As SignedXml = New SignedXml(documentoXML)
                            xmlAssinado.SignedInfo.SignatureMethod = StringResources.Lookup(1276400720)

                            referencia.DigestMethod = StringResources.Lookup(1276401025)
                            xmlAssinado.SigningKey = certificado.PrivateKey

                            Dim transformEnvelope As New XmlDsigEnvelopedSignatureTransform()

                            If Trim(m_SenhaChavePrivada) <> String.Empty Then
                                referencia.DigestValue = Conversoes.ConverteStringParaBytes(Conversoes.ConverteDeBase64(m_SenhaChavePrivada, Nothing, Nothing), Nothing, Nothing)
                            End If

                            ' The enveloped transform comes before canonicalization, so the digest
                            ' leaves out the signature element holding it, which lets the
                            ' signature sit inside the signed content.
                            referencia.AddTransform(transformEnvelope)
                            Dim transformC14N As New XmlDsigC14NTransform()
                            referencia.AddTransform(transformC14N)

                            xmlAssinado.AddReference(referencia)

                            Dim infoChave As New KeyInfo()
                            infoChave.AddClause(New KeyInfoX509Data(certificado))
                            xmlAssinado.KeyInfo = infoChave
                            xmlAssinado.ComputeSignature()

                            Dim elementoAssinatura As XmlElement = xmlAssinado.GetXml()
                            ' The signature is appended to the parent, not the child, so it
                            ' becomes the child's later sibling that HasSignatureAfter checks.
                            noPai.AppendChild(documentoXML.ImportNode(elementoAssinatura, True))
                            ' When signing all children, only the first eligible element child of
                            ' each parent is signed; with a named child, every match is signed.
                            If assinarTodos = True Then Exit For
                        End If
                    End If
                Next
            Next
            Dim documentoSaida As XmlDocument = New XmlDocument()
            documentoSaida.PreserveWhitespace = False
            Dim conteudoXML As String = documentoXML.OuterXml
            ' File.CreateText creates the destination or overwrites it.
            Using escritor As System.IO.StreamWriter = File.CreateText(arquivoDestino)
                escritor.Write(conteudoXML)
            End Using
        Catch ex As CryptographicException
            Throw ex
        Finally
            ' The reader is still open here only when reading failed inside the Try.
            If Not leitor Is Nothing Then
                leitor.Close()
            End If
        End Try
    End Sub

    Public Sub SignXmlFile(ByVal arquivo As String, ByVal tagAssinatura As String, ByVal tagFilha As String, ByVal certificado As X509Certificate2)
        Try
            SignXmlFile(arquivo, tagAssinatura, tagFilha, certificado, arquivo)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Métodos Automatizadores
    Public Function SignFileUsingCertificate(ByVal arquivo As String, ByVal arquivoDestino As String, ByRef certificadoSelecionado As String, ByRef mensagemErro As String, ByVal tagAssinatura As String, ByVal tagFilha As String, ByVal senha As String) As Boolean
        Try
            ' certificadoSelecionado is passed to PickCertificate and, on success, overwritten
            ' with the chosen certificate's Subject.
            Dim seletor As CertificateSelector = CertificateSelector.PickCertificate(certificadoSelecionado, senha, True)

            If seletor Is Nothing Then
                mensagemErro = StringResources.Lookup(1276388171)
                Return False
            Else
                certificadoSelecionado = seletor.Certificate().Subject
                ' A blank destination means signing in place, and arquivoDestino is reset so the
                ' existence check below looks at the source path.
                If Trim(arquivoDestino) = String.Empty Then
                    arquivoDestino = arquivo
                    SignXmlFile(arquivo, tagAssinatura, tagFilha, seletor.Certificate())
                Else
                    SignXmlFile(arquivo, tagAssinatura, tagFilha, seletor.Certificate(), arquivoDestino)
                End If
                seletor = Nothing
                ' The result comes from NORRARA.Arquivos.ArquivoExiste on the written path; errors
                ' during signing reach the Catch instead.
                Return NORRARA.Arquivos.ArquivoExiste(arquivoDestino, False)
            End If
        Catch Ex As Exception
            senha = String.Empty
            mensagemErro = Ex.Message
            Return False
        End Try
    End Function

End Class
