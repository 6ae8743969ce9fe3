' Helpers for Brazilian electronic invoices (NF-e and NFC-e). They map state abbreviations to and
' from numeric IBGE codes, pick the NFC-e lookup site for a state and environment, build the NFC-e
' QR code link and image, format text and decimals for the invoice XML, and find nodes, attributes
' and text inside XML documents. QrCodeGeraChavesXml produces the digest and SHA-1 values that
' QrCodeMontaImagemBase64 later consumes, and every QR link it builds starts with the site
' returned by RetornaSiteNFCe. The XML readers are layered: LeCampoXML_R and the first LeCampoXML
' walk a path of tag names with one RetornaNodeXML call per level, and the string and XmlDocument
' overloads of RetornaNodeXML reduce to the XmlNode overload. Every member is Shared, and nothing
' is kept between calls apart from the constants.
Imports NORRARA.Arquivos
Imports NORRARA.Barcode
Imports NORRARA.Conversoes
Imports NORRARA.Formatacao
Imports NORRARA.Logs
Imports NORRARA.Numeros
Imports NORRARA.Seguranca.Hash
Imports NORRARA.XHtml
Imports System.Net
Imports System.Security.Permissions
Imports System.Text
Imports System.Web.Services.Protocols
Imports System.Xml
Imports NORRARA

Namespace Quadatro.Recursos.Faturamento.NFE.Util

    ''' <summary>
    ''' A holder for Shared helpers and constants that is never instantiated for state; each method
    ''' works only from its arguments.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class FuncoesNFe

        ''' <summary>
        ''' Erro de timeout no Web Service.
        ''' </summary>
        Public Const MensagemWebServiceCancelado As String = "Cancelado."

        ' Pasta temporária e textos de erro da validação de arquivos.
        Public Const FILE_TEMP_NFE As String = "NFe"

        ' Namespace dos documentos da NF-e.
        Public Const ksNFe As String = "http://www.portalfiscal.inf.br/nfe"

        ' Elemento assinado no pedido de inutilização de NFS-e e prefixo dos arquivos temporários.
        Public Const NumeroNFe As String = "inutilizarNota"

        ''' <summary>
        ''' A nested holder of file-type name constants, referenced by name instead of repeating the
        ''' literal.
        ''' </summary>
        Public NotInheritable Class TipoArquivoNFe
            Public Const Inutilizacao As String = "Inutilizacao"
        End Class
        Public Const IDERRO_CORRECAO_ARQUIVO As String = ""
        Public Const TEXTO_VALIDADO_SEFAS As String = ""

        ''' <summary>
        ''' Tag usada para quebrar linhas e separar informações nas tags do tipo memo (texto longo) da NFe.
        ''' </summary>
        Public Const QuebraLinhasMemoNFe As String = " | "

        ''' <summary>
        ''' Retorna o código IBGE da UF informada.
        ''' </summary>
        Public Shared Function RetornaCodigoIBGEUF(ByVal sUF As String) As Integer

            ' Holds the result and falls to 0 when no Case matches.
            Dim iRetorno As Integer

            ' Trimming and upper-casing make the lookup tolerant of case and surrounding spaces,
            ' so " sp " becomes "SP" and maps to 35.
            Dim sUF_Proc As String : sUF_Proc = UCase(Trim(sUF))

            ' The cases follow regional grouping, not alphabetical order, and each abbreviation
            ' appears once, so at most one Case can match.
            Select Case sUF_Proc

                Case "RO" : iRetorno = 11

                Case "AC" : iRetorno = 12

                Case "TO" : iRetorno = 17

                Case "MA" : iRetorno = 21

                Case "PA" : iRetorno = 15

                Case "AP" : iRetorno = 16

                Case "AM" : iRetorno = 13

                Case "RR" : iRetorno = 14

                Case "CE" : iRetorno = 23

                Case "PI" : iRetorno = 22

                Case "RN" : iRetorno = 24

                Case "PB" : iRetorno = 25

                Case "PE" : iRetorno = 26

                Case "AL" : iRetorno = 27

                Case "SE" : iRetorno = 28

                Case "BA" : iRetorno = 29

                Case "SC" : iRetorno = 42

                Case "RS" : iRetorno = 43

                Case "PR" : iRetorno = 41

                Case "DF" : iRetorno = 53

                Case "GO" : iRetorno = 52

                Case "MT" : iRetorno = 51

                Case "MS" : iRetorno = 50

                Case "MG" : iRetorno = 31

                Case "ES" : iRetorno = 32

                Case "RJ" : iRetorno = 33

                Case "SP" : iRetorno = 35

                ' Unknown, empty or misspelled abbreviations give 0, which callers must treat as
                ' "no state found"; 0 is never a valid code here.
                Case Else : iRetorno = 0

            End Select

            ' The result is assigned through the function name, which is the same as Return at the
            ' end of the function.
            RetornaCodigoIBGEUF = iRetorno

        End Function

        ''' <summary>
        ''' Retorna a UF pelo código IBGE informado.
        ''' </summary>
        Public Shared Function RetornaUFPeloCodigoIBGE(ByVal iCodigoIBGE As Integer) As String

            ' The inverse of RetornaCodigoIBGEUF: RetornaCodigoIBGEUF("RS") gives 43, and
            ' RetornaUFPeloCodigoIBGE(43) gives "RS" again.
            Dim sRetorno As String

            ' The cases are in alphabetical order of abbreviation, and they hold the same pairs as
            ' RetornaCodigoIBGEUF.
            Select Case iCodigoIBGE

                Case 12 : sRetorno = "AC"

                Case 27 : sRetorno = "AL"

                Case 13 : sRetorno = "AM"

                Case 16 : sRetorno = "AP"

                Case 29 : sRetorno = "BA"

                Case 23 : sRetorno = "CE"

                Case 53 : sRetorno = "DF"

                Case 32 : sRetorno = "ES"

                Case 52 : sRetorno = "GO"

                Case 21 : sRetorno = "MA"

                Case 31 : sRetorno = "MG"

                Case 50 : sRetorno = "MS"

                Case 51 : sRetorno = "MT"

                Case 15 : sRetorno = "PA"

                Case 25 : sRetorno = "PB"

                Case 26 : sRetorno = "PE"

                Case 22 : sRetorno = "PI"

                Case 41 : sRetorno = "PR"

                Case 33 : sRetorno = "RJ"

                Case 24 : sRetorno = "RN"

                Case 11 : sRetorno = "RO"

                Case 14 : sRetorno = "RR"

                Case 43 : sRetorno = "RS"

                Case 42 : sRetorno = "SC"

                Case 28 : sRetorno = "SE"

                Case 35 : sRetorno = "SP"

                Case 17 : sRetorno = "TO"

                ' Any other number, including 0 from a failed forward lookup, yields an empty
                ' string rather than an error.
                Case Else : sRetorno = String.Empty

            End Select

            RetornaUFPeloCodigoIBGE = sRetorno

        End Function

        ''' <summary>
        ''' Link para consulta da Nota Fiscal de Consumidor Eletrônico.
        ''' Informado no site da Receita Estadual pois somente o site estadual tem codificação na NFCe, o resto do Brasil utiliza a codificação na NFe.
        ''' </summary>
        Public Shared Function RetornaSiteNFCe(ByVal UF As String, ByVal bAmbienteHomologacao As Boolean) As String

            ' Every branch below assigns a value, so the result is never Nothing.
            Dim sRetorno As String

            ' The local machine date picks one of two URL tables, so the same call can return a
            ' different site once that date has passed.
            If Now.Date >= #5/20/2019# Then 'Comparar esta data com a data informada no site da Receita Estadual: "Data a partir da qual os Estados do AL/AM/BA/CE/DF/PR/RN/SP passarão a descentralizar o QR-Code conforme Decreto 47366, de 10 de novembro de 2015 (SEFAZ-AM).

                ' Inside each date table, the environment flag picks the homologation or
                ' production list.
                If bAmbienteHomologacao Then 'Homologação.

                    ' Only ToUpper is applied, with no Trim, so " SP" falls to Case Else; a
                    ' Nothing UF throws NullReferenceException here.
                    Select Case UF.ToUpper

                        Case "AC" : sRetorno = "https://hml.sefaznet.ac.gov.br/nfce/consulta?p="
                        Case "AL" : sRetorno = "http://nfce.sefaz.al.gov.br/consultaNFCe.htm?p="
                        Case "AM" : sRetorno = "https://homnfce.sefaz.am.gov.br/nfceweb/consultarNFCe.jsp?p="
                        Case "AP" : sRetorno = "http://www.sefaz.ap.gov.br/nfce/nfcehomolog.php?p="
                        Case "BA" : sRetorno = "http://hom.sefaz.ba.gov.br/scripts/nfce/consulta/consulta.asp?p="
                        Case "CE" : sRetorno = "http://nfcehomologacao.sefaz.ce.gov.br/portalnfce/consulta.php?p="
                        Case "DF" : sRetorno = "http://dec.fazenda.df.gov.br/NFCE?p="
                        Case "ES" : sRetorno = "http://200.198.219.201/nfce_vitoria/NFCe_ES/consulta.php?p="
                        Case "GO" : sRetorno = "http://homolog.sefaz.go.gov.br/nfeweb/jsp/ConsultaNFCe.jsf?p="
                        Case "MA" : sRetorno = "http://www.hom.nfce.sefaz.ma.gov.br/portal/consultarNFCe.jsp?p="
                        Case "MG" : sRetorno = "http://hnfce.fazenda.mg.gov.br/portalnfce/sistema/Consulta/"
                        Case "MS" : sRetorno = "http://homologacao.nfce.sefaz.ms.gov.br/consultaNFCe.php?p="
                        Case "MT" : sRetorno = "http://homologacao.sefaz.mt.gov.br/nfce/consultanfce?p="
                        Case "PA" : sRetorno = "http://appnfc.sefa.pa.gov.br/portal-homologacao/view/consultas/nfce/nfceForm.seam?p="
                        Case "PB" : sRetorno = "http://www.receita.pb.gov.br/sistema/inicio.php?p="
                        Case "PE" : sRetorno = "http://nfcehomolog.sefaz.pe.gov.br/nfce/consulta?p="
                        Case "PI" : sRetorno = "https://www.sefaz.pi.gov.br/nfce/consulta?p="
                        Case "PR" : sRetorno = "http://www.fazenda.pr.gov.br/nfce/qrcode?p="
                        Case "RJ" : sRetorno = "http://www4.fazenda.rj.gov.br/consultaNFCe/QRCode?p="
                        Case "RN" : sRetorno = "http://hom.nfce.set.rn.gov.br/consultarNFCe.aspx?p="
                        Case "RO" : sRetorno = "https://tribnet.sefin.ro.gov.br/ConsultarNFCE?CSTR="
                        Case "RR" : sRetorno = "https://200.174.88.49/nfce/servlet/qrcode?p="
                        Case "RS" : sRetorno = "http://nfcehom.sefaz.rs.gov.br/ConsultaNFCe.aspx?p="
                        Case "SE" : sRetorno = "http://www.nfce.se.gov.br/portal/consultarNFCe.jsp?p="
                        Case "SP" : sRetorno = "https://www.homologacao.nfce.fazenda.sp.gov.br/NFCeConsultaPublica/Paginas/ConsultaPublica.aspx?p="
                        Case "TO" : sRetorno = "http://apps.sefaz.to.gov.br/portal-nfce/qrcode/HMconsultar/?p="
                        ' States not listed, or unrecognised input, get the national lookup site.
                        Case Else : sRetorno = "http://www.nfce.fazenda.gov.br/NFCeConsultaPublica/Paginas/ConsultaQRCode.aspx?p="

                    End Select

                Else 'Produção.

                    ' Production list for the newer table; QrCodeMontaImagemBase64 appends the QR
                    ' parameters directly to whatever string comes back, so the trailing query
                    ' prefix of each entry is part of the contract.
                    Select Case UF.ToUpper
                        Case "AC" : sRetorno = "https://hml.sefaznet.ac.gov.br/nfce/consulta?p="
                        Case "AL" : sRetorno = "http://nfce.sefaz.al.gov.br/consultaNFCe.htm?p="
                        Case "AM" : sRetorno = "http://online.sefaz.am.gov.br/nfce/consultarNFCe.jsp?p="
                        Case "AP" : sRetorno = "http://www.sefaz.ap.gov.br/nfce/nfcep.php?p="
                        Case "BA" : sRetorno = "http://www.sefaz.ba.gov.br/scripts/nfce/nfce.asp?p="
                        Case "CE" : sRetorno = "http://nfcehomologacao.sefaz.ce.gov.br/portalnfce/consulta.php?p="
                        Case "DF" : sRetorno = "http://dec.fazenda.df.gov.br/NFCE?p="
                        Case "ES" : sRetorno = "http://200.198.219.201/nfce_vitoria/NFCe_ES/consulta.php?p="
                        Case "GO" : sRetorno = "http://nfeweb.sefaz.go.gov.br/nfeweb/jsp/ConsultaNFCe.jsf?p="
                        Case "MA" : sRetorno = "http://www.nfce.sefaz.ma.gov.br/portal/consultarNFCe.jsp?p="
                        Case "MG" : sRetorno = "http://nfce.fazenda.mg.gov.br/portalnfce/sistema/qrcode.xhtml?p="
                        Case "MS" : sRetorno = "http://homologacao.nfce.sefaz.ms.gov.br/consultaNFCe.php?p="
                        Case "MT" : sRetorno = "http://www.sefaz.mt.gov.br/nfce/consultanfce?p="
                        Case "PA" : sRetorno = "http://appnfc.sefa.pa.gov.br/portal/view/consultas/nfce/nfceForm.seam?p="
                        Case "PB" : sRetorno = "http://www.receita.pb.gov.br/nfce?p="
                        Case "PE" : sRetorno = "http://nfce.sefaz.pe.gov.br/nfce/consulta?p="
                        Case "PI" : sRetorno = "https://www.sefaz.pi.gov.br/nfce/consulta?p="
                        Case "PR" : sRetorno = "http://www.fazenda.pr.gov.br/nfce/qrcode?p="
                        Case "RJ" : sRetorno = "http://www4.fazenda.rj.gov.br/consultaNFCe/QRCode?p="
                        Case "RN" : sRetorno = "http://nfce.set.rn.gov.br/consultarNFCe.aspx?p="
                        Case "RO" : sRetorno = "https://tribnet.sefin.ro.gov.br/ConsultarNFCE?CSTR="
                        Case "RR" : sRetorno = "http://www.sefaz.rr.gov.br/nfce/servlet/qrcode?p="
                        Case "RS" : sRetorno = "http://nfcehom.sefaz.rs.gov.br/ConsultaNFCe.aspx?p="
                        Case "SE" : sRetorno = "http://www.nfce.se.gov.br/portal/portalNoticias.jsp?jsp=barra-menu/servicos/consultaDocumentosFiscais.jsp&p="
                        Case "SP" : sRetorno = "https://www.nfce.fazenda.sp.gov.br/NFCeConsultaPublica/Paginas/ConsultaPublica.aspx?p="
                        Case "TO" : sRetorno = "http://www.sefaz.to.gov.br/nfce/consulta?p="
                        Case Else : sRetorno = "http://www.nfce.fazenda.gov.br/NFCeConsultaPublica/Paginas/ConsultaQRCode.aspx?p="
                    End Select

                End If

            Else 'Comparar esta data com a data informada no site da Receita Estadual: "Data a partir da qual os Estados do AL/AM/BA/CE/DF/PR/RN/SP passarão a descentralizar o QR-Code conforme Decreto 47366, de 10 de novembro de 2015 (SEFAZ-AM).

                ' Homologation list for the older table, used before the cutoff date.
                If bAmbienteHomologacao Then 'Homologação.

                    Select Case UF.ToUpper

                        Case "AC" : sRetorno = "http://hml.sefaznet.ac.gov.br/nfce/qrcode?p="
                        Case "AL" : sRetorno = "http://nfce.sefaz.al.gov.br/QRCode/consultarNFCe.jsp?p="
                        Case "AM" : sRetorno = "http://homnfce.sefaz.am.gov.br/nfceweb/consultarNFCe.jsp?p="
                        Case "AP" : sRetorno = "http://www.sefaz.ap.gov.br/nfce/nfcehomolog.php?p="
                        Case "BA" : sRetorno = "http://hom.nfe.sefaz.ba.gov.br/servicos/nfce/modulos/geral/NFCEC_consulta_chave_acesso.aspx?p="
                        Case "CE" : sRetorno = "http://hom.sefaz.ce.gov.br/nfce/consulta?p="
                        Case "DF" : sRetorno = "http://homologacao.fazenda.df.gov.br/nfce/qrcode?p="
                        Case "ES" : sRetorno = "http://homologacao.sefaz.es.gov.br/ConsultaNFCe/qrcode.aspx?p="
                        Case "GO" : sRetorno = "http://homolog.sefaz.go.gov.br/nfeweb/jsp/ConsultaNFCe.jsf?p="
                        Case "MA" : sRetorno = "http://www.hom.nfce.sefaz.ma.gov.br/portal/consultarNFCe.jsp?p="
                        Case "MS" : sRetorno = "http://200.174.88.103:8080/nfce/servlet/qrcode?p="
                        Case "MT" : sRetorno = "http://homologacao.sefaz.mt.gov.br/nfce/consultanfce?p="
                        Case "PA" : sRetorno = "http://appnfc.sefa.pa.gov.br/portal-homologacao/view/consultas/nfce/nfceForm.seam?p="
                        Case "PB" : sRetorno = "http://www.receita.pb.gov.br/sistema/inicio.php?p="
                        Case "PE" : sRetorno = "http://nfcehomolog.sefaz.pe.gov.br/nfce/consulta?p="
                        Case "PI" : sRetorno = "https://www.sefaz.pi.gov.br/NFCE/consulta?p="
                        Case "PR" : sRetorno = "http://homologacao.nfce.sefa.pr.gov.br/nfce/qrcode?p="
                        Case "RJ" : sRetorno = "http://www4.fazenda.rj.gov.br/consultaNFCe/QRCode?p="
                        Case "RN" : sRetorno = "http://hom.nfce.set.rn.gov.br/consultarNFCe.aspx?p="
                        Case "RO" : sRetorno = "https://tribnet.sefin.ro.gov.br/ConsultarNFCE?CSTR="
                        Case "RR" : sRetorno = "https://200.174.88.49/nfce/servlet/qrcode?p="
                        Case "RS" : sRetorno = "http://nfcehom.sefaz.rs.gov.br/ConsultaNFCe.aspx?p="
                        Case "SE" : sRetorno = "http://www.hom.nfe.se.gov.br/portal/consultarNFCe.jsp?p="
                        Case "SP" : sRetorno = "https://homologacao.nfce.fazenda.sp.gov.br/NFCeConsultaPublica/Paginas/ConsultaPublica.aspx?p="
                        Case "TO" : sRetorno = "http://homologacao.sefaz.to.gov.br/nfce/consulta?p="
                        Case Else : sRetorno = "http://www.nfce.fazenda.gov.br/NFCeConsultaPublica/Paginas/ConsultaQRCode.aspx?p="

                    End Select

                Else 'Produção.

                    ' Production list for the older table; states missing here also get the
                    ' national site through Case Else.
                    Select Case UF.ToUpper

                        Case "AC" : sRetorno = "http://www.sefaznet.ac.gov.br/nfce/qrcode?p="
                        Case "AL" : sRetorno = "http://nfce.sefaz.al.gov.br/QRCode/consultarNFCe.jsp?p="
                        Case "AM" : sRetorno = "http://online.sefaz.am.gov.br/nfce/consultarNFCe.jsp?p="
                        Case "AP" : sRetorno = "http://www.sefaz.ap.gov.br/nfce/nfcep.php?p="
                        Case "BA" : sRetorno = "http://nfe.sefaz.ba.gov.br/servicos/nfce/modulos/geral/NFCEC_consulta_chave_acesso.aspx?p="
                        Case "DF" : sRetorno = "http://homologacao.fazenda.df.gov.br/nfce/qrcode?p="
                        Case "GO" : sRetorno = "http://nfeweb.sefaz.go.gov.br/nfeweb/jsp/ConsultaNFCe.jsf?p="
                        Case "MA" : sRetorno = "http://www.nfce.sefaz.ma.gov.br/portal/consultarNFCe.jsp?p="
                        Case "MS" : sRetorno = "http://200.174.88.103:8080/nfce/servlet/qrcode?p="
                        Case "MT" : sRetorno = "http://www.sefaz.mt.gov.br/nfce/consultanfce?p="
                        Case "PA" : sRetorno = "http://appnfc.sefa.pa.gov.br/portal/view/consultas/nfce/nfceForm.seam?p="
                        Case "PB" : sRetorno = "http://www.receita.pb.gov.br/nfce?p="
                        Case "PE" : sRetorno = "http://nfce.sefaz.pe.gov.br/nfce/consulta?p="
                        Case "PI" : sRetorno = "https://www.sefaz.pi.gov.br/nfce/consulta?p="
                        Case "PR" : sRetorno = "http://homologacao.nfce.sefa.pr.gov.br/nfce/qrcode?p="
                        Case "RJ" : sRetorno = "http://www4.fazenda.rj.gov.br/consultaNFCe/QRCode?p="
                        Case "RN" : sRetorno = "http://nfce.set.rn.gov.br/consultarNFCe.aspx?p="
                        Case "RO" : sRetorno = "https://tribnet.sefin.ro.gov.br/ConsultarNFCE?CSTR="
                        Case "RR" : sRetorno = "http://www.sefaz.rr.gov.br/nfce/servlet/qrcode?p="
                        Case "RS" : sRetorno = "http://nfcehom.sefaz.rs.gov.br/ConsultaNFCe.aspx?p="
                        Case "SE" : sRetorno = "http://www.nfce.se.gov.br/portal/portalNoticias.jsp?jsp=barra-menu/servicos/consultaDocumentosFiscais.jsp&p="
                        Case "SP" : sRetorno = "http://www.nfce.fazenda.sp.gov.br/NFCeConsultaPublica/Paginas/ConsultaPublica.aspx?p="
                        Case "TO" : sRetorno = "http://www.sefaz.to.gov.br/nfce/consulta?p="
                        Case Else : sRetorno = "http://www.nfce.fazenda.gov.br/NFCeConsultaPublica/Paginas/ConsultaQRCode.aspx?p="

                    End Select

                End If

            End If

            ' The caller receives only the base URL; the key, version, environment and hash are
            ' appended by QrCodeMontaImagemBase64.
            RetornaSiteNFCe = sRetorno

        End Function

        ''' <summary>
        ''' Inicializar o protocolo de comunicação do Web Service NFe 3.10 para o mais seguro possível.
        ''' </summary>
        Public Shared Sub InicializarWebServiceNFe(ByRef vWSNFe As SoapHttpClientProtocol, ByRef vCertificado As CertificadoDigital)

            ' Attaches the certificate held in vCertificado.oCertificado, which the client
            ' presents for TLS client authentication; call this before any web method is invoked
            ' on vWSNFe.
            vWSNFe.ClientCertificates.Add(vCertificado.oCertificado)

            'Passando a versão mais recente ao webservice.
            vWSNFe.SoapVersion = SoapProtocolVersion.Soap12

            'Transmitir os dados através desse encoding de letras.
            vWSNFe.RequestEncoding = Encoding.UTF8

            ' Replaces any proxy already set on the client with a new WebProxy, so settings
            ' applied to the client before this call are lost.
            vWSNFe.Proxy = New WebProxy
            ' Requests that go through that proxy authenticate with the default credentials of the
            ' current process.
            vWSNFe.Proxy.Credentials = CredentialCache.DefaultCredentials

        End Sub

        ''' <summary>
        ''' Removendo acentos e símbolos de uma string com exceções.
        ''' </summary>
        Public Shared Function RemoveAcentos(ByVal Texto As String, Optional ByVal TiraSimbolosFinal As Boolean = False, Optional ByVal PermiteArroba As Boolean = False, Optional ByVal PermiteAsterisco As Boolean = False, Optional ByVal PermitePipe As Boolean = False) As String

            ' Symbols are removed first, always keeping the minus sign and dollar sign and keeping
            ' @, * and | only when asked; accents are then removed and the result trimmed.
            RemoveAcentos = Trim(Tira_Acentos(Tira_Simbolos(Texto, PermiteArroba:=PermiteArroba, PermiteSinalMenos:=True, PermiteAsterisco:=PermiteAsterisco, PermitePipe:=PermitePipe, PermiteCifrao:=True)))

            ' Optional second pass that cuts trailing characters until the last one is a letter or
            ' digit.
            If TiraSimbolosFinal Then
                ' Lower-casing the last character lets one lowercase list cover both cases. On an
                ' empty string Right returns "", and Contains("") is True, so the loop stops
                ' instead of running forever.
                Do While Not ("abcdefghijklmnopqrstuvwxyz0123456789".Contains(Right(RemoveAcentos, 1).ToLower))
                    ' Each pass removes one character, so "ABC -$" ends as "ABC".
                    RemoveAcentos = Left(RemoveAcentos, Len(RemoveAcentos) - 1)
                Loop
            End If

            ' The value built up in the function name is returned, trailing cuts included.
            Return RemoveAcentos

        End Function

        ''' <summary>
        ''' Ajuste do XML da NFe para levar em consideração aspas dentro da string, mas sem atributo do conteúdo.
        ''' </summary>
        Public Shared Function AjustaXmlNFe(ByVal TextoXml As String) As String

            ' This replaces every &quot; entity, matched case-insensitively, with a literal double
            ' quote. It is only valid for element text: inside an attribute delimited by double
            ' quotes, the literal quote would end the value early.
            AjustaXmlNFe = Replace(TextoXml, "&quot;", """", 1, -1, CompareMethod.Text)

        End Function

        ''' <summary>
        ''' Informações dos impostos na nota de acordo tabela do IBPT.
        ''' Valores aproximados:
        ''' </summary>
        Public Overloads Shared Function InfoValorImpostosAprox(ByVal ValorImpostosAprox As Double, _
                                                                ByVal ValorImpostosAproxFederal As Double, _
                                                                ByVal ValorImpostosAproxEstadual As Double, _
                                                                ByVal ValorImpostosAproxMunicipal As Double, _
                                                                ByVal PercImpostosAprox As Double, _
                                                                ByVal PercImpostosAproxFederal As Double, _
                                                                ByVal PercImpostosAproxEstadual As Double, _
                                                                ByVal PercImpostosAproxMunicipal As Double, _
                                                                Optional ByVal IncluirQuebraLinha As Boolean = True) As String

            ' Starts empty, so an empty string is returned whenever the total value is zero or
            ' negative.
            InfoValorImpostosAprox = String.Empty

            ' Only the total value decides whether any text appears; the partial values are not
            ' looked at.
            If ValorImpostosAprox > 0 Then
                ' The text is built from the percentages. Each partial percentage is appended only
                ' when positive and directly after the previous piece, so a total of 30 with
                ' federal 20, state 10 and municipal 0 gives the total, then the Nac. and Est.
                ' parts, and no Mun. part.
                InfoValorImpostosAprox = "Valor aproximado dos tributos: " & Formata_Numeros(PercImpostosAprox, 2, False) & "%" & _
                                            If(PercImpostosAproxFederal > 0, "Nac.:" & Formata_Numeros(PercImpostosAproxFederal, 2, False) & "%", String.Empty) & _
                                            If(PercImpostosAproxEstadual > 0, "Est.:" & Formata_Numeros(PercImpostosAproxEstadual, 2, False) & "%", String.Empty) & _
                                            If(PercImpostosAproxMunicipal > 0, "Mun.:" & Formata_Numeros(PercImpostosAproxMunicipal, 2, False) & "%", String.Empty)
                ' The memo separator lets several such texts be concatenated into one long-text
                ' field of the invoice.
                If IncluirQuebraLinha Then InfoValorImpostosAprox = InfoValorImpostosAprox & QuebraLinhasMemoNFe
            End If

        End Function

        ''' <summary>
        ''' Informações dos impostos na nota de acordo tabela do IBPT.
        ''' Valores aproximados:
        ''' </summary>
        Public Overloads Shared Function InfoValorImpostosAprox(ByVal FonteValorImpostosAprox As String, _
                                                                ByVal ValorImpostosAprox As Double, _
                                                                ByVal InfoImpostosAprox As String, _
                                                                Optional ByVal IncluirQuebraLinha As Boolean = True) As String

            ' As in the other overload, an empty string comes back unless the tax value is
            ' positive.
            InfoValorImpostosAprox = String.Empty

            If ValorImpostosAprox > 0 Then
                ' The source text is added only when it is not blank. For a value of 12.5,
                ' information "X" and a blank source, the result is the R$ prefix, 12.5 formatted
                ' to two decimals, ", Fonte IBPT: X" and a final ".".
                InfoValorImpostosAprox = "Tributos Aprox: R$ " & Formata_Numeros(ValorImpostosAprox, 2, False) & ", Fonte IBPT: " & _
                                         InfoImpostosAprox & _
                                         If(Trim(FonteValorImpostosAprox) = String.Empty, String.Empty, " (" & FonteValorImpostosAprox) & "."
                ' Appends the same memo separator as the percentage overload.
                If IncluirQuebraLinha Then InfoValorImpostosAprox = InfoValorImpostosAprox & QuebraLinhasMemoNFe
            End If

        End Function

        ''' <summary>
        ''' Gerando as strings AutorizacaoDigestValue e AutorizacaoSHA1Xml com o XML autorizado da NFe.
        ''' </summary>
        Public Shared Function QrCodeGeraChavesXml(ByVal XmlNFe As String, _
                                                   ByRef AutorizacaoDigestValue As String, _
                                                   ByRef AutorizacaoSHA1Xml As String, _
                                                   Optional ByRef ErrosRetorno As String = "") As Boolean

            ' Any exception makes the function return False; ErrosRetorno is not assigned, so
            ' failure is reported only through the result.
            Try

                ' Receives the text of the signature's DigestValue element.
                Dim sXmlCifrado As String

                'Lendo o conteúdo sem formato da tag "DigestValue" que contém a assinatura da transação no ambiente da Receita, identificando a NFe autorizada.
                sXmlCifrado = LerTag("<DigestValue>", XmlNFe, True, , False)

                ' XML saved with a namespace prefix on the signature elements is read with the
                ' prefixed tag. If both reads are empty, an empty digest is passed on, and
                ' QrCodeMontaImagemBase64 then uses the SHA-1 value in its place.
                If sXmlCifrado = String.Empty Then sXmlCifrado = LerTag("<ns0:DigestValue>", XmlNFe, True, , False)

                'O ajuste do Hexadecimal é feito dentro da função "QrCodeMontaImagemBase64()" para que o XML possa ser gravado normalmente no banco de dados.
                AutorizacaoDigestValue = sXmlCifrado

                'Calculando o valor identificador da NFe, que integra a URL do QR Code.
                AutorizacaoSHA1Xml = StringToHexa(HashSHA1_NoManaged_ASCII_NoBase64(XmlNFe), False)

                ' Reaching this line means both ByRef outputs were assigned.
                QrCodeGeraChavesXml = True

            Catch ex As Exception

                QrCodeGeraChavesXml = False

            End Try

        End Function

        ''' <summary>
        ''' Gerando o QR Code para a Nota Fiscal do Consumidor Eletrônico - NFCe, que substitui ao código de barras, passou a ser obrigatório por decisão do CONFAZ e começou a ser obrigatório também a partir de 01/10/2015.
        ''' </summary>
        Public Shared Function QrCodeMontaImagemBase64(ByRef vNFe As Faturamento.NFE.Util.EstruturaNFe.NFeNotaFiscal, _
                                                       ByVal NFCe_cIdToken As String, _
                                                       ByVal NFCe_CSC As String, _
                                                       ByVal AutorizacaoDigestValue As String, _
                                                       ByVal AutorizacaoSHA1Xml As String, _
                                                       ByRef ImagemBase64QrCode As String, _
                                                       ByRef LinkQrCode As String, _
                                                       ByRef ErrosRetorno As String, _
                                                       Optional ByVal SomenteLink As Boolean = False, _
                                                       Optional ByRef sLinkNFCe As String = "") As Boolean

            'Encontrar o link da NFCe de acordo com a UF e o tipo de ambiente (homologação/produção) para que seja montada a tag "<urlChave>" no formato "https://www.sefaz.<UF>.gov.br/NFCeConsultaPublica/Paginas/ConsultaPublica.aspx".
            sLinkNFCe = RetornaSiteNFCe(vNFe.Emitente.Endereco.UF, vNFe.Cabecalho.TipoAmbiente = EstruturaNFe.NFETiposAmbientes.NFETipoAmbientesHomologacao)

            'Efetuando os ajustes pedidos pela Receita Estadual.
            Dim sChNFe As String : sChNFe = ImpZeros(vNFe.Cabecalho.Info.ChaveNFe, 44, False, True, False)
            ' Version 2 is written both into the hashed text and into the link, so both must
            ' change together.
            Dim sVersaoQrCode As String : sVersaoQrCode = "2" 'Versão do QR Code.
            ' The environment code goes into the link and the hash exactly as stored in the
            ' header.
            Dim sTpAmb As String : sTpAmb = vNFe.Cabecalho.TipoAmbiente
            Dim sIdDest As String : sIdDest = Trim(If(vNFe.Terceiro.DOC1 = String.Empty, vNFe.Terceiro.IdEstrangeiro, vNFe.Terceiro.DOC1))
            Dim sdhEmi As String : sdhEmi = StringToHexa(Formata_DataHoraUTC(vNFe.Cabecalho.DataEmissao, vNFe.Cabecalho.HoraEmissao), False)
            ' The total is formatted to two decimals with a dot; it is used only in the
            ' offline-contingency hash and link.
            Dim sVNF As String : sVNF = FormataDecXml(CStr(vNFe.Totais.ValorTotalNF), 2, False)
            Dim sVICMS As String : sVICMS = FormataDecXml(CStr(vNFe.Totais.ICMS.ValorICMS), 2, False)
            ' Holds the value that stands for the authorised XML in the offline-contingency link.
            Dim sDigVal As String

            'Verificar se é preciso montar o link com o QRCode em formato Hexadecimal.
            sDigVal = AutorizacaoDigestValue
            ' An empty digest means QrCodeGeraChavesXml found none, so the SHA-1 of the whole XML,
            ' already in hex, is used as is.
            If sDigVal = String.Empty Then
                sDigVal = AutorizacaoSHA1Xml
            Else
                ' A digest that is present is hex-encoded here rather than when it was read, so
                ' the stored XML keeps the original digest text.
                sDigVal = StringToHexa(sDigVal, False)
            End If

            'O CSC é informado pelo ERP no cadastro da NFCe - "cIdToken" e "Código de Segurança do Contribuinte (CSC)".
            Dim sIdToken As String : sIdToken = NFCe_cIdToken
            Dim sCodigoCSC As String : sCodigoCSC = NFCe_CSC
            sIdToken = CStr(ValInt(sIdToken)) 'É necessário para um cIdToken de 6 posições, pois enviando 000001 ele retorna somente um dígito, devemos então usar essa função de conversão para inteiro e depois voltar para o tipo String.
            Dim sCHashSHA1 As String = String.Empty
            ' Offline contingency adds the emission day (two digits), the total and the digest to
            ' the hashed text; online emission hashes only the key, version and environment. In
            ' both cases the token and CSC are appended together with no separator between them.
            If vNFe.Cabecalho.TipoEmissao = EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoContingenciaOffLineNFCe Then
                sCHashSHA1 = HashSHA1_NoManaged_ASCII_NoBase64(sChNFe & ControleKeyStr.ValorSeparadorLimpo & sVersaoQrCode & ControleKeyStr.ValorSeparadorLimpo & sTpAmb & ControleKeyStr.ValorSeparadorLimpo & ImpZeros(vNFe.Cabecalho.DataEmissao.Day, 2, False, True, False) & ControleKeyStr.ValorSeparadorLimpo & sVNF & ControleKeyStr.ValorSeparadorLimpo & sDigVal & ControleKeyStr.ValorSeparadorLimpo & sIdToken & sCodigoCSC)
            Else
                sCHashSHA1 = HashSHA1_NoManaged_ASCII_NoBase64(sChNFe & ControleKeyStr.ValorSeparadorLimpo & sVersaoQrCode & ControleKeyStr.ValorSeparadorLimpo & sTpAmb & ControleKeyStr.ValorSeparadorLimpo & sIdToken & sCodigoCSC)
            End If
            ' The raw hash is hex-encoded so it can travel in the URL.
            sCHashSHA1 = StringToHexa(sCHashSHA1, False)

            ' The link repeats the hashed fields in the same order, but puts a separator after the
            ' token and the hex hash in place of the CSC, so the CSC never appears in the link and
            ' is carried only through the hash.
            If vNFe.Cabecalho.TipoEmissao = EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoContingenciaOffLineNFCe Then
                LinkQrCode = sLinkNFCe & sChNFe & ControleKeyStr.ValorSeparadorLimpo & sVersaoQrCode & ControleKeyStr.ValorSeparadorLimpo & _
                             sTpAmb & ControleKeyStr.ValorSeparadorLimpo & ImpZeros(vNFe.Cabecalho.DataEmissao.Day, 2, False, True, False) & ControleKeyStr.ValorSeparadorLimpo & _
                             sVNF & ControleKeyStr.ValorSeparadorLimpo & sDigVal & ControleKeyStr.ValorSeparadorLimpo & sIdToken & ControleKeyStr.ValorSeparadorLimpo & _
                             sCHashSHA1
            Else
                LinkQrCode = sLinkNFCe & sChNFe & ControleKeyStr.ValorSeparadorLimpo & sVersaoQrCode & ControleKeyStr.ValorSeparadorLimpo & _
                             sTpAmb & ControleKeyStr.ValorSeparadorLimpo & sIdToken & ControleKeyStr.ValorSeparadorLimpo & _
                             sCHashSHA1
            End If

            ' With SomenteLink, only LinkQrCode and sLinkNFCe are produced and ImagemBase64QrCode
            ' is left unchanged.
            If SomenteLink Then
                QrCodeMontaImagemBase64 = True
            Else
                ' File and QR generation errors are caught here, and their message is returned
                ' through ErrosRetorno.
                Try

                    'Gerando o QR Code no padrão de link para o site da Receita Estadual.
                    Dim sNomeArq As String = RetornaPastaTemp() & ControleKeyStr.ValorBarraPastas & vNFe.Cabecalho.SerieNF & ControleKeyStr.ValorHifen & vNFe.Cabecalho.NumeroNF & ControleKeyStr.ExtensaoGIF
                    ' When GerarQrCode reports failure, ImagemBase64QrCode is not assigned, yet
                    ' the function still returns True on the next line.
                    If GerarQrCode(LinkQrCode, sNomeArq) Then
                        ImagemBase64QrCode = ConverteParaBase64(LerArquivoBinario(sNomeArq, True, , False))
                    End If
                    QrCodeMontaImagemBase64 = True

                Catch ex As Exception

                    ' Only the exception message is kept; the caller sees False together with this
                    ' text.
                    ErrosRetorno = ex.Message
                    QrCodeMontaImagemBase64 = False

                End Try
            End If

        End Function

        ''' <summary>
        ''' The DIFAL share is allowed only when every condition holds: not a return, not an inbound
        ''' note, final consumer, not an import, recipient state not "EX", recipient in a different
        ''' state from the issuer, and a blank recipient IE. vNFe is passed ByRef but only read.
        ''' </summary>
        Public Shared Function PermiteCalcularICMSUFDestPartilhaDIFAL(ByRef vNFe As Faturamento.NFE.Util.EstruturaNFe.NFeNotaFiscal) As Boolean

            Return (vNFe.Cabecalho.FinalidadeNF <> EstruturaNFe.NFETiposFinalidades.NFETipoFinalidadesDevolucao AndAlso _
                    Not vNFe.Cabecalho.TipoEntrada AndAlso _
                    vNFe.Cabecalho.IndicaConsumidor = EstruturaNFe.NFeTiposConsumidores.ConsumidorFinal AndAlso _
                    Not vNFe.Cabecalho.NFImportacao AndAlso _
                    vNFe.Terceiro.Endereco.UF <> "EX" AndAlso _
                    vNFe.Emitente.Endereco.UF <> vNFe.Terceiro.Endereco.UF AndAlso _
                    Trim(vNFe.Terceiro.IE) = String.Empty)

        End Function

        ''' <summary>
        ''' The same rules as the structure-based overload, taken from loose values. The state
        ''' comparison is case-sensitive, so "sp" and "SP" count as different states.
        ''' </summary>
        Public Shared Function PermiteCalcularICMSUFDestPartilhaDIFAL(ByVal UF_Emitente As String, _
                                                                      ByVal EmitenteNoSimples As Boolean, _
                                                                      ByVal NFImportacao As Boolean, _
                                                                      ByVal ConsumidorFinal As Boolean, _
                                                                      ByVal IE_Terceiro As String, _
                                                                      ByVal UF_Terceiro As String, _
                                                                      ByVal OperacaoDevolucao As Boolean, _
                                                                      ByVal TipoEntrada As Boolean) As Boolean

            Return (Not OperacaoDevolucao AndAlso _
                    Not TipoEntrada AndAlso _
                    ConsumidorFinal AndAlso _
                    Not NFImportacao AndAlso _
                    UF_Terceiro <> "EX" AndAlso _
                    UF_Emitente <> UF_Terceiro AndAlso _
                    Trim(IE_Terceiro) = String.Empty)

        End Function

        ''' <summary>
        ''' Gravar um log para os erros que acontecerem mas não seja possível de abortar a impressão.
        ''' O log pode ser gravado no visualizador de eventos do sistema operacional ou em um arquivo.
        ''' </summary>
        Public Shared Function GravarLogErroNF(ByVal MensagemErro As String, _
                                               Optional ByVal CodigoErro As Integer = 0, _
                                               Optional ByVal UsarLogEmArquivo As Boolean = True, _
                                               Optional ByRef InfoLogGravado As String = "") As Boolean

            ' File logging is tried first, and only when the log folder already exists; otherwise
            ' control falls through to the event log.
            If UsarLogEmArquivo Then
                'Capturando usando a classe de log em arquivo (classe = "Logs.Arquivos").
                Dim sNovo_DiretorioLogs As String = RetornaPastaMeusDocumentos() & ControleSeparadores.ValorBarraPastas & "LOGS_ERRO_SISTEMA"
                If DirExiste(sNovo_DiretorioLogs, True) Then
                    InfoLogGravado = "Log gravado num arquivo TXT em disco."
                    ' Every call appends to the same LogErroNF file in that folder, written as
                    ' UTF-8, and the result of that write is returned as is.
                    Return GravaLogErrosArquivo(RetornaPastaMeusDocumentos() & ControleSeparadores.ValorBarraPastas & "LOGS_ERRO_SISTEMA" & ControleSeparadores.ValorBarraPastas & "LogErroNF" & ControleKeyStr.ExtensaoArquivosUnicode, MensagemErro, Encoding.UTF8, False)
                End If
            End If

            'Capturando usando a classe de log do Windows (classe = "Logs.EventoWindows").
            InfoLogGravado = "Log gravado no Visualizador de Eventos de Aplicativos do Windows."
            ' The event log entry uses the application's company name and title from the assembly
            ' info, with the error type and CodigoErro as the event id.
            Return GravaLogEventosWindows(My.Application.Info.CompanyName, My.Application.Info.Title, MensagemErro, String.Empty, EventLogEntryType.Error, CodigoErro, , False, True)

        End Function

        ''' <summary>
        ''' Returns the fixed text only for the listed states and only from the local date in the
        ''' condition onward; every other case returns an empty string. A Nothing sUF throws at
        ''' ToUpper.
        ''' </summary>
        Friend Shared Function RetornaComplementoUF(ByVal sValor As String, ByVal sUF As String) As String

            Select Case sUF.ToUpper

                Case "PR", "AM", "MS", "PE", "SC", "TO" : If Now.Date >= #6/3/2019# Then Return "fJhrRCnsdfhh" Else Return String.Empty

                Case Else : Return String.Empty

            End Select

        End Function

        ''' <summary>
        ''' Retorna um valor String de uma variável XML de acordo com a estrutura dos itens informados
        ''' </summary>
        Public Shared Function LeCampoXML_R(ByRef vNodeBase As XmlNode, _
                                            ByVal NomeCampo As String, _
                                            Optional ByRef TodosOsNiveis() As String = Nothing) As String

            ' The path levels are copied so the caller's array is never changed, and the field
            ' name is added as the last level.
            Dim vTotalNiveis As New List(Of String)

            If TodosOsNiveis IsNot Nothing Then
                For Each vNivel As String In TodosOsNiveis
                    vTotalNiveis.Add(vNivel)
                Next
            End If

            vTotalNiveis.Add(NomeCampo)

            ' The walk starts at the base node itself. RetornaNodeXML returns the node itself when
            ' its name matches, so levels {"NFe","infNFe"} with field "emit", starting at an NFe
            ' root, go NFe (itself), then infNFe, then emit.
            Dim vRetorno As XmlNode = vNodeBase

            For Each vNivel As String In vTotalNiveis

                ' Default arguments are used, so each level is a direct-child, non-recursive,
                ' unfiltered lookup.
                vRetorno = RetornaNodeXML(vRetorno, vNivel)

                ' Any missing level ends the search with an empty string instead of an exception.
                If vRetorno Is Nothing Then
                    Return String.Empty
                End If

            Next

            ' The loop always has at least one level and returns early on Nothing, so the node
            ' here is always set.
            If vRetorno IsNot Nothing Then
                Return vRetorno.InnerText
            Else
                Return String.Empty
            End If

        End Function

        ''' <summary>
        ''' Procurando um node ignorando o case-sensitive e retornando o primeiro elemento idêntico somente.
        ''' </summary>
        Public Shared Function RetornaPrimeiroNodeXML(ByRef vNodeBase As XmlNode, sNomeChave As String) As XmlNode

            ' Unlike RetornaNodeXML, only the direct children are compared; the base node itself
            ' is never returned.
            Dim vNodeLocal As XmlNode = Nothing, vRetorno As XmlNode = Nothing

            If vNodeBase IsNot Nothing Then

                'Não executar, é bem provável que o Node já seja Nothing.
                If vNodeBase.ChildNodes Is Nothing Then Return Nothing

                ' Both sides are trimmed and lower-cased before comparing, so "InfNFe" matches
                ' "infNFe".
                sNomeChave = LCase(Trim(sNomeChave))

                For Each vNodeLocal In vNodeBase.ChildNodes

                    ' The first matching child wins; later siblings with the same name are
                    ' ignored.
                    If LCase(Trim(vNodeLocal.Name)) = sNomeChave Then
                        vRetorno = vNodeLocal
                        Exit For
                    End If

                Next

            End If

            If vRetorno Is Nothing Then Return Nothing

            Return vRetorno

        End Function

        ''' <summary>
        ''' Convertendo uma data do tipo String com formato "YYYY-MM-DD" para um variável do tipo Date.
        ''' </summary>
        Public Shared Function ProcessaDataXML(ByVal sDataYYYYMMDD As String) As Date

            ' Accepts "2004/10/27" by turning slashes into dashes before splitting.
            sDataYYYYMMDD = Replace(sDataYYYYMMDD, "/", "-")

            ' A compact 8-character date with no dashes is expanded, so "20041027" becomes
            ' "2004-10-27".
            If InStr(1, sDataYYYYMMDD, "-") <= 0 AndAlso Len(sDataYYYYMMDD) = 8 Then
                sDataYYYYMMDD = Left(sDataYYYYMMDD, 4) & "-" & Mid(sDataYYYYMMDD, 5, 2) & "-" & Right(sDataYYYYMMDD, 2)
            End If

            Dim vDate() As String = Split(sDataYYYYMMDD, "-")

            ' The 1753 date is the sentinel for unreadable input; callers compare against it
            ' instead of catching an exception.
            If vDate Is Nothing OrElse vDate.Count <= 0 Then
                'Retorno quando a string tiver algo diferente do formato esperado.
                Return #1/1/1753#
            End If

            ' Pads the array to three elements so indexing vDate(2) cannot throw. The missing
            ' parts are empty, so something like "//2004" is built, IsDate rejects it, and the
            ' sentinel is returned.
            If UBound(vDate) < 2 Then ReDim Preserve vDate(2)

            ' The parts are rebuilt as day/month/year and parsed with the current culture, so the
            ' result depends on that culture's date order.
            If IsDate(vDate(2) & "/" & vDate(1) & "/" & vDate(0)) Then
                Return CDate(vDate(2) & "/" & vDate(1) & "/" & vDate(0)) 'Retorno esperado: "27/10/2004"
            Else
                'Retorno quando a string tiver algo diferente do formato esperado.
                Return #1/1/1753#
            End If

        End Function

        ''' <summary>
        ''' Retorna um Node em formato XmlNode.
        ''' </summary>
        Public Overloads Shared Function RetornaNodeXML(ByVal sXml As String, _
                                                        ByVal sNomeChave As String, _
                                                        Optional ByVal sFiltrarNodeContendoTexto As String = "", _
                                                        Optional ByVal bRecursivo As Boolean = False, _
                                                        Optional ByVal bLocalizarVarios As Boolean = False) As XmlNode

            ' A malformed string throws XmlException from LoadXml; this overload does not catch
            ' it.
            Dim xXml As New XmlDocument()

            xXml.LoadXml(sXml)

            ' The search starts at the root element, so the root itself can be the match.
            Dim vNode As XmlNode = xXml.DocumentElement

            Return RetornaNodeXML(vNode, sNomeChave, sFiltrarNodeContendoTexto, bRecursivo, bLocalizarVarios)

        End Function

        ''' <summary>
        ''' Retornando o Primeiro Node que é filho da base informada da primeira TAG igual ou com par de filtros aplicados.
        ''' </summary>
        Public Overloads Shared Function RetornaNodeXML(ByRef vNode As XmlDocument, _
                                                        ByVal sNomeChave As String, _
                                                        Optional ByVal sFiltrarNodeContendoTexto As String = "", _
                                                        Optional ByVal bRecursivo As Boolean = False, _
                                                        Optional ByVal bLocalizarVarios As Boolean = False) As XmlNode

            ' Passing an XmlDocument is the same as passing its root element.
            Dim vNodeBase As XmlNode = vNode.DocumentElement

            Return RetornaNodeXML(vNodeBase, sNomeChave, sFiltrarNodeContendoTexto, bRecursivo, bLocalizarVarios)

        End Function

        ''' <summary>
        ''' Retornando o Primeiro Node que é filho da base informada da primeira TAG igual ou com par de filtros aplicados.
        ''' </summary>
        Public Overloads Shared Function RetornaNodeXML(ByRef vNode As XmlNode, _
                                                        ByVal sNomeChave As String, _
                                                        Optional ByVal sFiltrarNodeContendoTexto As String = "", _
                                                        Optional ByVal bRecursivo As Boolean = False, _
                                                        Optional ByVal bLocalizarVarios As Boolean = False) As XmlNode

            ' Order of matching: the node itself, then, when recursive, an XPath search, then its
            ' direct children, first match first.
            Dim vRetorno As XmlNode = Nothing

            If vNode IsNot Nothing Then

                'Não executar, é bem provável que o Node já seja Nothing.
                If vNode.ChildNodes Is Nothing Then Return Nothing

                ' Names are compared ignoring case, and the text filter does not apply to this
                ' self-match.
                If sNomeChave.Equals(vNode.Name, StringComparison.InvariantCultureIgnoreCase) Then
                    vRetorno = vNode
                Else

                    If bRecursivo Then
                        Try
                            ' An XPath starting with "//" searches the whole owner document, not
                            ' only below vNode, and its name match is case-sensitive, unlike the
                            ' other comparisons here.
                            Dim vNodes As XmlNodeList = vNode.SelectNodes("//" & sNomeChave)
                            If vNodes IsNot Nothing AndAlso vNodes.Count > 0 Then
                                ' With bLocalizarVarios the first occurrence is taken, so
                                ' LeCampoXML can collect the following same-name siblings from it;
                                ' otherwise the last occurrence is returned.
                                If bLocalizarVarios Then
                                    vRetorno = vNodes.Item(0)
                                Else
                                    vRetorno = vNodes.Item(vNodes.Count - 1)
                                End If
                                ' The text filter is not applied to XPath results.
                                Return vRetorno
                            End If
                        Catch
                        End Try
                    End If

                    For Each vNode_Local As XmlNode In vNode.ChildNodes

                        If sNomeChave.Equals(vNode_Local.Name, StringComparison.InvariantCultureIgnoreCase) Then

                            ' A blank filter accepts the first child whose name matches.
                            If Trim(sFiltrarNodeContendoTexto) = String.Empty Then
                                vRetorno = vNode_Local
                                Exit For
                            Else

                                ' With a filter, a same-name child is accepted only if its inner
                                ' XML contains the text, so markup as well as text can match.
                                If InStr(1, vNode_Local.InnerXml, sFiltrarNodeContendoTexto) > 0 Then
                                    vRetorno = vNode_Local
                                    Exit For
                                End If

                            End If

                        End If

                    Next

                End If

            End If

            'Finalizar a execução.
            Return vRetorno

        End Function

        Public Shared Function RetornaOuterXml(ByVal sXmlProcessar As String) As String

            ' Blank input returns empty without parsing; malformed non-blank input throws from
            ' LoadXml.
            If Trim(sXmlProcessar) = String.Empty Then Return String.Empty

            Dim vDoc As New XmlDocument
            vDoc.LoadXml(sXmlProcessar)
            ' Only the root element is kept, so the XML declaration and anything outside the root
            ' are dropped; with the default PreserveWhitespace of False, whitespace-only text
            ' between elements is also discarded when loading.
            sXmlProcessar = vDoc.DocumentElement.OuterXml

            Return sXmlProcessar

        End Function

        ''' <summary>
        ''' Retornando texto de valor do atributo informado.
        ''' </summary>
        Public Shared Function RetornaAtributoXML(ByRef vNode As XmlNode, ByVal sNomeAtributo As String) As String

            ' Stays empty when the node is Nothing, has no attribute collection, or lacks the
            ' attribute.
            Dim sRetorno As String = String.Empty

            If vNode IsNot Nothing AndAlso vNode.Attributes IsNot Nothing Then

                ' Attribute names are trimmed and compared ignoring case, and the first match is
                ' returned.
                sNomeAtributo = LCase(Trim(sNomeAtributo))

                For xx As Integer = 0 To vNode.Attributes.Count - 1

                    If vNode.Attributes.Item(xx) IsNot Nothing AndAlso LCase(Trim(vNode.Attributes.Item(xx).Name)) = sNomeAtributo Then
                        sRetorno = vNode.Attributes.Item(xx).InnerText
                        Exit For
                    End If

                Next

            End If

            Return sRetorno

        End Function

        ''' <summary>
        ''' Retornando todos os textos de tags filtradas dentro do xml.
        ''' </summary>
        Public Shared Function RetornaTextoTodasTags(ByVal sXml As String, ByVal sTag As String) As String

            Dim vDoc As New XmlDocument
            vDoc.LoadXml(sXml)

            ' Searches every descendant element with an exact, case-sensitive tag name.
            Dim vNodes As XmlNodeList = vDoc.GetElementsByTagName(sTag)

            If vNodes Is Nothing Then Return String.Empty

            Dim vNode As XmlNode, Dev_Valor As String, sRetorno As String = String.Empty

            For Each vNode In vNodes

                Dev_Valor = String.Empty

                ' An element's own Value is Nothing, so element text normally comes from its first
                ' child's Value.
                If vNode.Value IsNot Nothing Then
                    Dev_Valor = vNode.Value
                ElseIf vNode.HasChildNodes Then
                    ' If that first child is an element rather than text, its Value is Nothing,
                    ' Trim gives an empty string, and the tag is skipped.
                    Dev_Valor = vNode.FirstChild.Value
                End If

                If Trim(Dev_Valor) <> String.Empty Then

                    ' Each value is wrapped in dots, with no leading dot when it starts with "-"
                    ' and no extra trailing dot, so "abc" and "-x." join as ".abc. -x.".
                    If Not Dev_Valor.StartsWith("-") Then Dev_Valor = "." & Dev_Valor
                    If Not Dev_Valor.EndsWith(".") Then Dev_Valor = Dev_Valor & "."

                    ' A single space separates values after the first one.
                    If sRetorno <> String.Empty Then Dev_Valor = " " & Dev_Valor
                    sRetorno = sRetorno & Dev_Valor

                End If

            Next

            vNodes = Nothing

            Return sRetorno

        End Function

        ''' <summary>
        ''' Lendo dados de um XmlDocument.
        ''' </summary>
        Public Overloads Shared Function LeCampoXML(ByRef vRaizArquivoXML As XmlNode, _
                                                    ByVal NomeCampo As String, _
                                                    ByRef TodosOsNiveis() As String, _
                                                    Optional ByVal sAtributo As String = "", _
                                                    Optional ByVal bTrazerConteudoOriginal As Boolean = False, _
                                                    Optional ByVal bLocalizarVarios As Boolean = False) As String

            Dim TotalMatriz As String : TotalMatriz = String.Empty

            Dim NiveisLocalizar() As String = TodosOsNiveis
            ReDim Preserve NiveisLocalizar(UBound(NiveisLocalizar) + 1)
            NiveisLocalizar(UBound(NiveisLocalizar)) = NomeCampo

            Dim Contador As Integer : Contador = 0
            ' When the first level is "Raiz", every lookup becomes recursive (XPath over the
            ' document) and the "Raiz" entries themselves are skipped.
            Dim aux_LeCampoXML_NeedNode As Boolean : aux_LeCampoXML_NeedNode = NiveisLocalizar(0).Equals("Raiz")
            Dim aux_Node As XmlNode = vRaizArquivoXML

            For Contador = 0 To UBound(NiveisLocalizar)
                If Not NiveisLocalizar(Contador).Equals("Raiz") Then
                    ' Each level searches from the node found for the previous level.
                    aux_Node = RetornaNodeXML(aux_Node, NiveisLocalizar(Contador), String.Empty, aux_LeCampoXML_NeedNode, bLocalizarVarios)
                    ' A missing level returns the still-empty result.
                    If aux_Node Is Nothing Then
                        Return TotalMatriz
                    End If
                End If
            Next

            TotalMatriz = String.Empty

            ' Collects the text, or the attribute, of the found node, and with bLocalizarVarios
            ' also of each following sibling with the same name, so three <xPag> siblings "A", "B"
            ' and "C" give "A B C".
            While aux_Node IsNot Nothing

                If sAtributo <> String.Empty Then

                    ' Nodes that lack the attribute add nothing but do not stop the sibling walk.
                    If aux_Node.Attributes.GetNamedItem(sAtributo) IsNot Nothing Then
                        TotalMatriz = TotalMatriz & " " & CStr(aux_Node.Attributes.GetNamedItem(sAtributo).InnerText)
                    End If

                Else
                    TotalMatriz = TotalMatriz & " " & CStr(aux_Node.InnerText)
                End If

                ' The walk stops at the first sibling with a different name, even if more
                ' same-name nodes come after it.
                If Not bLocalizarVarios _
                OrElse aux_Node.NextSibling Is Nothing _
                OrElse aux_Node.NextSibling.Name <> aux_Node.Name Then
                    Exit While
                Else
                    aux_Node = aux_Node.NextSibling
                End If

            End While

            ' Trim removes the leading space added before the first value.
            TotalMatriz = Trim(TotalMatriz)

            ' Unless the original content is asked for, accents and symbols are removed by
            ' RemoveAcentos with its default options.
            If Not bTrazerConteudoOriginal Then TotalMatriz = RemoveAcentos(TotalMatriz)

            Return TotalMatriz

        End Function

        ''' <summary>
        ''' Lendo dados de um XmlDocument.
        ''' </summary>
        Public Overloads Shared Function LeCampoXML(ByRef vRaizArquivoXML As XmlNode, ByVal NomeCampo As String, Optional ByVal sAtributo As String = "") As String
            'Leitura como String.

            Dim TotalMatriz As String : TotalMatriz = String.Empty

            ' The name is normalised once; the recursive call receives it already lower-cased, so
            ' normalising again changes nothing.
            NomeCampo = LCase(Trim(NomeCampo))

            ' Iterating an XmlNode goes over its child nodes, so the search starts below
            ' vRaizArquivoXML, not at it.
            For Each m_Node As XmlNode In vRaizArquivoXML

                If LCase(Trim(m_Node.Name)) = NomeCampo Then

                    ' When an attribute is asked for and the matching node lacks it, the search
                    ' goes on into that node's children.
                    If sAtributo <> String.Empty Then

                        If m_Node.Attributes.GetNamedItem(sAtributo) IsNot Nothing Then
                            Return CStr(m_Node.Attributes.GetNamedItem(sAtributo).InnerText)
                        End If

                    Else
                        Return CStr(m_Node.InnerText)
                    End If

                End If

                ' A depth-first, document-order search: each child's subtree is searched fully
                ' before its next sibling.
                TotalMatriz = LeCampoXML(m_Node, NomeCampo, sAtributo)

                ' An empty text at a match looks the same as "not found", so the search keeps
                ' going past it.
                If TotalMatriz <> String.Empty Then
                    Return TotalMatriz
                End If

            Next

            Return String.Empty

        End Function

        ''' <summary>
        ''' Formatando o valor decimal de um campo para o XML da NFe.
        ''' </summary>
        Public Shared Overloads Function FormataDecXml(ByVal dValor As Double, Optional ByVal iCasasDecimais As Integer = 2, Optional ByVal bOcultarValorZerado As Boolean = False) As String

            ' CStr uses the current culture, and the string overload parses it back with ValEx.
            Return FormataDecXml(CStr(dValor), iCasasDecimais, bOcultarValorZerado)

        End Function

        ''' <summary>
        ''' Formatando o valor decimal de um campo para o XML da NFe.
        ''' </summary>
        Public Shared Overloads Function FormataDecXml(ByVal sValor As String, Optional ByVal iCasasDecimais As Integer = 2, Optional ByVal bOcultarValorZerado As Boolean = False) As String

            ' The value is normalised through ValEx first, so the later formatting works from a
            ' parsed number, not from the caller's text.
            sValor = ValEx(sValor)

            ' With bOcultarValorZerado, zero or negative values give an empty string, so the
            ' caller can leave the tag out.
            If ValEx(sValor) <= 0.0# And bOcultarValorZerado Then
                Return String.Empty
            End If

            ' With zero or fewer decimal places, the ValEx result is kept without rounding.
            If iCasasDecimais > 0 Then sValor = Formata_Numeros(sValor, CShort(iCasasDecimais), False)

            ' A decimal comma is turned into a dot, as the XML expects.
            Return Replace(sValor, ",", ".")

        End Function

        ''' <summary>
        ''' Traduzindo mensagens de erro no consumo de WebService vindas do sistema.
        ''' </summary>
        Public Shared Function TraduzErrosRetornoWebServices(ByRef ex As Exception) As String

            ' Only WebException is inspected by status; every other exception returns its own
            ' message.
            If TypeOf (ex) Is WebException Then

                Select Case CType(ex, WebException).Status

                    'A requisição não foi concluída.
                    Case WebExceptionStatus.NameResolutionFailure, WebExceptionStatus.ConnectFailure, WebExceptionStatus.ReceiveFailure, _
                         WebExceptionStatus.SendFailure, WebExceptionStatus.ProtocolError, WebExceptionStatus.ConnectionClosed, _
                         WebExceptionStatus.ServerProtocolViolation, WebExceptionStatus.KeepAliveFailure, WebExceptionStatus.ProxyNameResolutionFailure
                        Return "A requisição não foi concluída. " & ex.Message & "."

                    'Erro de timeout no Web Service.
                    Case WebExceptionStatus.RequestCanceled, WebExceptionStatus.SecureChannelFailure
                        Return FuncoesNFe.MensagemWebServiceCancelado & ControleKeyStr.ValorPontoComEspaco

                    ' Any other status returns the exception message as is.
                    Case Else
                        Return ex.Message

                End Select

            Else
                Return ex.Message
            End If

        End Function

    End Class

End Namespace
