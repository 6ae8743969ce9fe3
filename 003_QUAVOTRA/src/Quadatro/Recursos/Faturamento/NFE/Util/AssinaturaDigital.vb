Imports System.IO
Imports System.Xml
Imports System.Security.Cryptography.Xml
Imports System.Security.Cryptography.X509Certificates

Namespace Quadatro.Recursos.Faturamento.NFE.Util
''' <summary>
''' Signs XML files with an A1 certificate. A Base64 value set in DigestValue is applied to every
''' reference this instance creates.
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class AssinaturaDigital
    Private sDigestValue As String = String.Empty
    Public Property DigestValue() As String
        Get
            Return Me.sDigestValue
        End Get
        Set(ByVal value As String)
            Me.sDigestValue = value
        End Set
    End Property

    Private sVXMLStringAssinado As String
    Private oXMLDocumento As XmlDocument

    Public ReadOnly Property vXMLStringAssinado() As String
        Get
            Return sVXMLStringAssinado
        End Get
    End Property

    Private Sub vSetXMLStringAssinado(ByVal sXml As String)
        Me.sVXMLStringAssinado = sXml
    End Sub

    Private Shared Function bPossuiAssinaturaSeguinte(ByVal oNo As XmlNode) As Boolean
        Dim oIrmao As XmlNode = oNo.NextSibling
        While oIrmao IsNot Nothing
            If oIrmao.Name.Equals("Signature") Then Return True
            oIrmao = oIrmao.NextSibling
        End While
        Return False
    End Function

    ''' <summary>
    ''' Assina digitalmente um arquivo XML com Certificado Digital A1.
    ''' </summary>
    ''' <param name="sArqXMLAssinar">Path completo do arquivo a ser assinado.</param>
    ''' <param name="sTagAssinar">TAG que identifica inicio do conteúdo a ser assinado.</param>
    ''' <param name="sTagAtributoId">TAG que contém o atributo ID para localizar o inicio do conteúdo a ser assinado. Informar STRING VAZIA para não validar.</param>
    ''' <param name="x509Certificado">Certificado Digital A1.</param>
    ''' <param name="sArqXMLAssinado">Path completo do arquivo assinado. Pode ser o mesmo do arquivo "ArqXMLAssinar" se assim for definido na chamada.</param>
    Public Overloads Sub Assinar(ByVal sArqXMLAssinar As String, ByVal sTagAssinar As String, ByVal sTagAtributoId As String, ByVal x509Certificado As X509Certificate2, ByVal sArqXMLAssinado As String)
        Dim oStreamR As StreamReader = Nothing
        Try
            Dim oXML As XmlDocument
            Dim oXMLReference As Reference

            oStreamR = File.OpenText(sArqXMLAssinar)
            Dim conteudoXML As String
            conteudoXML = oStreamR.ReadToEnd()
            oStreamR.Close()
            oStreamR = Nothing

            oXML = New XmlDocument()
            ' Whitespace-only text nodes are dropped on load, so they are neither digested nor
            ' written back. Changing this changes the signed bytes.
            oXML.PreserveWhitespace = False
            ' No external resources are fetched while the XML is parsed.
            oXML.XmlResolver = Nothing
            oXML.LoadXml(conteudoXML)

            ' Fails before any signing when the document has no element to sign.
            If oXML.GetElementsByTagName(sTagAssinar).Count = 0 Then
                Throw New System.Exception("Não foi encontrada a tag: " + sTagAssinar.Trim + " para assinatura.")
            End If

            If sTagAtributoId <> String.Empty Then
                If oXML.GetElementsByTagName(sTagAtributoId).Count = 0 Then
                    Throw New System.Exception("Não foi encontrada a tag: " + sTagAtributoId.Trim + "")
                End If
            End If

            'Variável de Controle para o loop
            Dim bInfTag As Boolean = Trim(sTagAtributoId) = String.Empty

            'Carrega a tag que contém a chave do arquivo XML
            Dim oNodeList As XmlNodeList
            oNodeList = oXML.GetElementsByTagName(sTagAssinar)

            'Percorre todos as tags para assinar o arquivo XML
            For Each oNode As XmlNode In oNodeList
                For Each oFilho As System.Xml.XmlNode In oNode.ChildNodes
                    ' A blank sTagAtributoId signs the first unsigned child of each sTagAssinar
                    ' element. Otherwise it signs every child with that name.
                    If bInfTag OrElse oFilho.Name.Equals(sTagAtributoId) Then
                        'Verifica se a tag está assinada
                        If Not bPossuiAssinaturaSeguinte(oFilho) Then
                            oXMLReference = New Reference()
                            oXMLReference.Uri = String.Empty

                            ' Throws InvalidCastException for a child that is not an element.
                            ' Assinar does not catch it, so it reaches the caller.
                            Dim m_xmlElement = CType(oFilho, XmlElement)
                            ' The "chave" attribute is used before "Id". For example, Id="NFe123"
                            ' gives the reference "#NFe123". With neither attribute, the empty URI
                            ' references the whole document.
                            If m_xmlElement.GetAttributeNode("chave") IsNot Nothing Then
                                oXMLReference.Uri = "#" & m_xmlElement.GetAttributeNode("chave").Value
                            Else
                                If m_xmlElement.GetAttributeNode("Id") IsNot Nothing Then
                                    oXMLReference.Uri = "#" & m_xmlElement.GetAttributeNode("Id").Value
                                End If
                            End If


                            ' A new SignedXml is built for each element, so every signed element
                            ' gets its own independent signature.
                            Dim x_SignedXml As New SignedXml(oXML)
                            x_SignedXml.SigningKey = x509Certificado.PrivateKey

                            Dim env = New XmlDsigEnvelopedSignatureTransform()

                            If Trim(sDigestValue) <> String.Empty Then
                                oXMLReference.DigestValue = NORRARA.Conversoes.ConverteStringParaBytes(NORRARA.Conversoes.ConverteDeBase64(sDigestValue, Nothing, Nothing), Nothing, Nothing)
                            End If

                            ' The enveloped transform must come before C14N. It removes the
                            ' Signature element from the digest input, so the digest still matches
                            ' after the signature is inserted into the content it covers.
                            oXMLReference.AddTransform(env)
                            Dim c14 = New System.Security.Cryptography.Xml.XmlDsigC14NTransform()
                            oXMLReference.AddTransform(c14)

                            x_SignedXml.AddReference(oXMLReference)

                            Dim x_keyInfo = New KeyInfo()
                            ' The certificate is embedded in KeyInfo so a verifier can check the
                            ' signature without a separate copy of the certificate.
                            x_keyInfo.AddClause(New KeyInfoX509Data(x509Certificado))
                            x_SignedXml.KeyInfo = x_keyInfo
                            x_SignedXml.ComputeSignature()

                            Dim xmlDigitalSignature As XmlElement = x_SignedXml.GetXml()
                            ' The signature is appended as the last child of the parent element.
                            ' The signature then follows the signed child among its siblings,
                            ' which is what the check above looks for.
                            oNode.AppendChild(oXML.ImportNode(xmlDigitalSignature, True))

                            If bInfTag = True Then
                                'Caso tenha assinado não possui sentido continuar assinando a próxima tag, pois
                                ' neste caso só é possível assinar uma tag <infNFe> para cada <NFe>
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next

            Dim xmlOUT As System.Xml.XmlDocument = New System.Xml.XmlDocument
            xmlOUT.PreserveWhitespace = False

            'a linha abaixo resolve o problema do arquivo sair em UTF-16
            Dim sXMLAssinado As String = oXML.OuterXml

            Dim sArqSaida As String = sArqXMLAssinado
            ' A blank output path overwrites the source file.
            If Trim(sArqSaida) = String.Empty Then
                sArqSaida = sArqXMLAssinar
            End If

            Using str As StreamWriter = File.CreateText(sArqSaida)
                str.Write(sXMLAssinado)
            End Using
        Catch ex As System.Security.Cryptography.CryptographicException
            Throw ex
        Finally
            If Not (oStreamR Is Nothing) Then
                oStreamR.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Assina digitalmente um arquivo XML com Certificado Digital A1, substituindo o próprio arquivo pelo arquivo assinado digitalmente.
    ''' </summary>
    ''' <param name="sArqXMLAssinar">Path completo do arquivo a ser assinado.</param>
    ''' <param name="sTagAssinar">TAG que identifica inicio do conteúdo a ser assinado.</param>
    ''' <param name="sTagAtributoId">TAG que contém o atributo ID para localizar o inicio do conteúdo a ser assinado. Informar STRING VAZIA para não validar.</param>
    ''' <param name="x509Certificado">Certificado Digital A1.</param>
    Public Overloads Sub Assinar(ByVal sArqXMLAssinar As String, ByVal sTagAssinar As String, ByVal sTagAtributoId As String, ByVal x509Certificado As X509Certificate2)
        Try
            Me.Assinar(sArqXMLAssinar, sTagAssinar, sTagAtributoId, x509Certificado, sArqXMLAssinar)
        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Assinar XML de NFE
    ''' </summary>
    ''' <param name="sArquivoXmlAssinar"> String contendo path completo do arquivo de NFE que será assinado </param>
    ''' <param name="sArquivoXmlAssinado"> String contendo path completo do arquivo de NFE já assinado </param>
    ''' <param name="sIDSubjectCertificado"> String contendo Subject.name do certificado que será utilizado para assinar o xml de NFE
    ''' Caso não informado, o Certificado será selecionando através da tela de "Selecione o certificado" do Windows </param>
    ''' <param name="sErrosRetorno">String contendo os Erros de retorno da Assinatura</param>
    ''' <returns>Boolean assinalando se o arquivo foi assinado com sucesso</returns>
    Public Function NFeAssinarXml(ByVal sArquivoXmlAssinar As String, Optional ByVal sArquivoXmlAssinado As String = "", _
                                  Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "", _
                                  Optional ByVal sTagAssinar As String = "NFe", Optional ByVal sTagAtributoId As String = "infNFe", _
                                  Optional ByVal sRetornaDataValidadeCertificado As String = "") As Boolean

        Try
            ' With no usable certificate, the method returns False with a message and never opens
            ' the file.
            Dim oCertDigital As CertificadoDigital = CertificadoDigital.SelecionarCertificado(sIDSubjectCertificado, sRetornaDataValidadeCertificado)
            If oCertDigital Is Nothing Then
                sErrosRetorno = "É necessário um certificado digital válido para utilização do sistema."
                Return False
            End If

            sIDSubjectCertificado = oCertDigital.oCertificado.Subject

            ' The blank destination is replaced with the source path so the existence check below
            ' looks at the overwritten file.
            If Trim(sArquivoXmlAssinado) = String.Empty Then
                sArquivoXmlAssinado = sArquivoXmlAssinar
                Me.Assinar(sArquivoXmlAssinar, sTagAssinar, sTagAtributoId, oCertDigital.oCertificado)
            Else
                Me.Assinar(sArquivoXmlAssinar, sTagAssinar, sTagAtributoId, oCertDigital.oCertificado, sArquivoXmlAssinado)
            End If
            oCertDigital = Nothing

            ' Success is judged only by whether the destination file exists after signing.
            Return NORRARA.Arquivos.ArquivoExiste(sArquivoXmlAssinado, False)

        Catch ex As Exception
            sRetornaDataValidadeCertificado = String.Empty
            sErrosRetorno = ex.Message
            Return False
        End Try
    End Function
End Class
End Namespace
