Option Strict On

Namespace Quadatro.Recursos.Faturamento.NFE.Util

    <System.Security.SecuritySafeCritical()>
    Public NotInheritable Class ValidaNFe

        'Sistema QUAVOTRA
        '
        'Esta classe faz parte da ferramenta de emissão de NFE do Sistema QUAVOTRA.
        'Objetivo desta classe é agrupar algumas rotinas comuns na execução da ferramenta
        'e conter os XSD e XML para a validação do XML gerado.
        '- Validar se o Arquivo XML tem erros e o quais
        '- Validar se o Arquivo XML contem todos os elementos exigidos pelo XSD
        '- Verificar que tipo de arquivo está sendo importado
        '
        'Documentação Obtida:
        'TÉCNICA DE CONTROLE DE SERVIÇOS EM WEBSERVICES - Versão 3.00 - NOTA TÉCNICA 2008/009
        'http://www.nfe.cda.fazenda.pr.gov.br/mfe/security/viewDocument.do?method=showFile&codArquivo=847

#Region "Constantes do Módulo"

        ' SECAO:DEFINIÇÃO DAS CONSTANTES
        ' DESCRICAO:As constantes são valores que não sofrem alteração ao longo da execução de uma Rotina
        ' OBSERVACAO:Funciona diferente da variavel, o conteudo é definido no inicio do modulo em vez de ser definido
        ' COMO:Const NomeConstante As TipoDeVariavel = "Valor"

#Region "CONST_XSD"

        'SECAO:CONST_XSD
        'DESCRICAO:Alterações dos XSD para novos desenvolvimentos:
        ' OBSERVACAO:Quando vai ser trabalhar com mais de um XSD ou precisa que uma variavel seja reconhecida em todo
        ' COMO:o codigo sem ser passada por parametro, é criado uma constante com o nome padrão

        ' SECRETARIA:CONST_XSD_nfe
        ' DESCRICAO:Validação NFE
        Public Const vXSD_nfe As String = "nfe_v4.00.xsd"

        ' SECRETARIA:CONST_XSD_nfse
        ' DESCRICAO:Validação NFSe
        Public Const vXSD_nfse As String = "nfse-caxiasdosul-v1-1 2.xml"

        Public Const vXSD_consReciNFe As String = "consReciNFe_v4.00.xsd"
        Public Const vXSD_consSitNFe As String = "consSitNFe_v4.00.xsd"
        Public Const vXSD_consStatServ As String = "consStatServ_v4.00.xsd"
        Public Const vXSD_enviNFe As String = "enviNFe_v4.00.xsd"
        Public Const vXSD_inutNFe As String = "inutNFe_v4.00.xsd"
        Public Const vXSD_leiauteConsSitNFe As String = "leiauteConsSitNFe_v4.00.xsd"
        Public Const vXSD_leiauteConsStatServ As String = "leiauteConsStatServ_v4.00.xsd"
        Public Const vXSD_leiauteInutNFe As String = "leiauteInutNFe_v4.00.xsd"
        Public Const vXSD_leiauteNFe As String = "leiauteNFe_v4.00.xsd"
        Public Const vXSD_procInutNFe As String = "procInutNFe_v4.00.xsd"
        Public Const vXSD_procNFe As String = "procNFe_v4.00.xsd"
        Public Const vXSD_retConsReciNFe As String = "retConsReciNFe_v4.00.xsd"
        Public Const vXSD_retConsSitNFe As String = "retConsSitNFe_v4.00.xsd"
        Public Const vXSD_retConsStatServ As String = "retConsStatServ_v4.00.xsd"
        Public Const vXSD_retEnviNFe As String = "retEnviNFe_v4.00.xsd"
        Public Const vXSD_retInutNFe As String = "retInutNFe_v4.00.xsd"
        Public Const vXSD_tiposBasico As String = "tiposBasico_v4.00.xsd"
        Public Const vXSD_xmldsig_core_schema As String = "xmldsig-core-schema_v1.01.xsd"

#End Region

#End Region


#Region "Tipos da classe"

        ''' <summary>
        ''' RemessaNF sends the content through the file-based validator. Generico only loads it in
        ''' memory, after the schemas have been unpacked.
        ''' </summary>
        Public Enum TiposXmlNFeValidar
            Generico = 0
            RemessaNF = 1
        End Enum

#End Region

#Region "Funções públicas da classe ValidaNFe.vb"

        ''' <summary>Função para validar se um XML está formatado corretametne</summary>
        ''' <param name="sConteudoXML">Conteudo XML a ser lido</param>
        ''' <param name="ErrosRetorno">variavel para retornar qualquer erro ocorrido</param>
        ''' <returns>Sim e Não dependendo se o verificação passou</returns>
        ''' <remarks>Função utilizada para não fazer o XmlDocument.Load(sArquivoXML) de arquivos inexistentes ou vazios</remarks>
        Public Shared Function ValidarXML_Generico(ByVal sConteudoXML As String, _
                                        Optional ByRef ErrosRetorno As String = "", _
                                        Optional ByVal bErrosRetorno As Boolean = False) As Boolean
            Dim objXmlDoc As Xml.XmlDocument

            Try
                objXmlDoc = New Xml.XmlDocument()
                ' With no resolver, LoadXml does not fetch external DTDs or entities referenced by
                ' the content, so parsing stays in memory.
                objXmlDoc.XmlResolver = Nothing

                ' Any parse failure ends in the Catch below. Empty or Nothing content also fails
                ' there and returns False.
                objXmlDoc.LoadXml(sConteudoXML)

                Return (True)

            Catch ex As System.Exception

                ' The exception message is always returned. bErrosRetorno only decides whether it
                ' is also shown.
                ErrosRetorno = ex.Message

                If bErrosRetorno Then
                    NORRARA.Geral.ExibeErros(ex, FuncoesNFe.IDERRO_CORRECAO_ARQUIVO)
                End If

                Return (False)
            End Try
        End Function

        ''' <summary>
        ''' Valida se o arquivo está de acordo com o XSD fornecido pela SEFAS
        ''' </summary>
        ''' <param name="sConteudoXML">Conteudo XML a ser validado</param>
        ''' <param name="ErrosRetorno">Se houver erro</param>
        ''' <param name="bErrosRetorno">Exibe ou não ao usuário</param>
        ''' <param name="vTipoXml">Tipo do XML a ser validado</param>
        Public Shared Function ValidarXML_NFe(ByVal sConteudoXML As String, _
                                        Optional ByRef ErrosRetorno As String = "", _
                                        Optional ByVal bErrosRetorno As Boolean = False, _
                                        Optional ByVal vTipoXml As TiposXmlNFeValidar = TiposXmlNFeValidar.Generico) As Boolean

            'SECAO:LEITURAS DOS ARQUIVOS XML PARA GERAÇÃO DO NFE
            'DESCRICAO: A leitura se faz necessária para validaçao do XML gerado como também a geração do nfe através do mesmo
            ' OBSERVACAO:Cada NodeXML tem um nome, caso venha algo a mais ou a menos que o desejado não será reconhecido o nome

            Dim sTempPath As String

            Dim sErros As String

            ' NFe is the default; only the marker test below switches it to NFSe.
            Dim vTipoNFe As TiposNFe = TiposNFe.NFe

            ' InStr with CompareMethod.Text ignores case and searches the whole content, so the
            ' marker appearing anywhere, even inside a field value, switches the whole validation
            ' to the service-invoice schema. A result above zero is a 1-based position.
            If InStr(1, sConteudoXML, "CaxiasDoSul", CompareMethod.Text) > 0 Then
                vTipoNFe = TiposNFe.NFSe
            End If

            Try

                Dim vXMLRet As String = sConteudoXML

                sErros = String.Empty
                ' Well-formedness is checked first. A malformed document
                ' returns False here with the parse message copied into ErrosRetorno.
                If Not ValidarXML_Generico(vXMLRet, sErros, bErrosRetorno) Then
                    ErrosRetorno = sErros
                    Return (False)
                End If

                Dim objXmlDocNFe As Xml.XmlDocument = New Xml.XmlDocument()
                objXmlDocNFe.XmlResolver = Nothing

                Dim objXmlSchema As System.Xml.Schema.XmlSchema = New System.Xml.Schema.XmlSchema()
                ' Schemas are unpacked into a Schema subfolder of the NFe temporary folder. The
                ' folder is created before any file is written into it.
                sTempPath = String.Concat(NORRARA.Arquivos.RetornaPastaTemp(FuncoesNFe.FILE_TEMP_NFE), "\Schema")

                NORRARA.Arquivos.CriarPasta(sTempPath, String.Empty)

                Dim arquivoSchema As String = String.Concat(sTempPath, "\")

                If vTipoNFe = TiposNFe.NFSe Then
                    ' colocar os arquivos NFSe
                    ' Aqui buscar apenas o arquivo destinado então
                    If vTipoXml = TiposXmlNFeValidar.RemessaNF Then
                        ResLib.AppResLib.RecArquivo(vXSD_nfse, arquivoSchema)
                    Else
                        ResLib.AppResLib.RecArquivo(vXSD_nfse, arquivoSchema)
                    End If

                Else
                    'colocar os arquivos XSD
                    If vTipoXml = TiposXmlNFeValidar.RemessaNF Then
                        ResLib.AppResLib.RecArquivo(vXSD_nfe, arquivoSchema)
                    Else
                        ResLib.AppResLib.RecArquivo(vXSD_consReciNFe, arquivoSchema)
                    End If

                    ResLib.AppResLib.RecArquivo(vXSD_consSitNFe, String.Concat(arquivoSchema, vXSD_consSitNFe))
                    ResLib.AppResLib.RecArquivo(vXSD_consStatServ, String.Concat(arquivoSchema, vXSD_consStatServ))
                    ResLib.AppResLib.RecArquivo(vXSD_enviNFe, String.Concat(arquivoSchema, vXSD_enviNFe))
                    ResLib.AppResLib.RecArquivo(vXSD_nfe, String.Concat(arquivoSchema, vXSD_nfe))
                    ResLib.AppResLib.RecArquivo(vXSD_inutNFe, String.Concat(arquivoSchema, vXSD_inutNFe))

                    ResLib.AppResLib.RecArquivo(vXSD_leiauteConsSitNFe, String.Concat(arquivoSchema, vXSD_leiauteConsSitNFe))
                    ResLib.AppResLib.RecArquivo(vXSD_leiauteConsStatServ, String.Concat(arquivoSchema, vXSD_leiauteConsStatServ))
                    ResLib.AppResLib.RecArquivo(vXSD_leiauteInutNFe, String.Concat(arquivoSchema, vXSD_leiauteInutNFe))
                    ResLib.AppResLib.RecArquivo(vXSD_leiauteNFe, String.Concat(arquivoSchema, vXSD_leiauteNFe))
                    ResLib.AppResLib.RecArquivo(vXSD_procInutNFe, String.Concat(arquivoSchema, vXSD_procInutNFe))
                    ResLib.AppResLib.RecArquivo(vXSD_procNFe, String.Concat(arquivoSchema, vXSD_procNFe))

                    ResLib.AppResLib.RecArquivo(vXSD_retConsReciNFe, String.Concat(arquivoSchema, vXSD_retConsReciNFe))
                    ResLib.AppResLib.RecArquivo(vXSD_retConsSitNFe, String.Concat(arquivoSchema, vXSD_retConsSitNFe))
                    ResLib.AppResLib.RecArquivo(vXSD_retConsStatServ, String.Concat(arquivoSchema, vXSD_retConsStatServ))
                    ResLib.AppResLib.RecArquivo(vXSD_retEnviNFe, String.Concat(arquivoSchema, vXSD_retEnviNFe))
                    ResLib.AppResLib.RecArquivo(vXSD_retInutNFe, String.Concat(arquivoSchema, vXSD_retInutNFe))

                    ResLib.AppResLib.RecArquivo(vXSD_tiposBasico, String.Concat(arquivoSchema, vXSD_tiposBasico))
                    ResLib.AppResLib.RecArquivo(vXSD_xmldsig_core_schema, String.Concat(arquivoSchema, vXSD_xmldsig_core_schema))
                End If

                Dim bResult As Boolean = True

                If vTipoXml = TiposXmlNFeValidar.RemessaNF Then
                    ' The validator works from a file path, so the content is first written to a
                    ' new temporary .xml file.
                    Dim validFilePath As String = NORRARA.Arquivos.RetornaNovoArquivoTemp("XML", "xml", False, String.Empty)

                    NORRARA.Arquivos.GravarArquivoTexto(validFilePath, vXMLRet, True, True, Nothing, String.Empty)

                    ' This is cleared before validating, so only messages from this run reach the
                    ' caller.
                    ErrosRetorno = String.Empty

                    Dim validator As NORRARA.XPath = New NORRARA.XPath()

                    ' On failure the validator messages are rewritten before they are returned.
                    ' "Stream" and "0.images/" are removed and the portal namespace is normalised.
                    If Not validator.Validate(validFilePath, arquivoSchema, ErrosRetorno) Then
                        ' Caso exista retornos esperados pela receita
                        ErrosRetorno = Replace(ErrosRetorno, "Stream", String.Empty)
                        ErrosRetorno = Replace(ErrosRetorno, "0.images/", String.Empty)
                        ErrosRetorno = Replace(ErrosRetorno, "http://www.portalfiscal.inf.br/nfe", "https://www.portalfiscal.inf.br/nfe")
                        ErrosRetorno = Replace(ErrosRetorno, "https://www.portalfiscal.inf.br/nfe/procNFe_v3.10.xsd", "https://www.portalfiscal.inf.br/nfe/procNFe_v4.00.xsd")

                        ' This is the only path that returns False without an exception.
                        ' ErrosRetorno holds the validator text, and nothing is shown to the user
                        ' even when bErrosRetorno is True.
                        bResult = False
                    End If

                    System.IO.File.Delete(validFilePath)
                Else
                    If NORRARA.Arquivos.ArquivoExiste(arquivoSchema, False) Then
                        objXmlSchema.SourceUri = arquivoSchema
                    End If

                    objXmlDocNFe.Schemas.Add(objXmlSchema)
                    objXmlDocNFe.LoadXml(vXMLRet)
                End If

                objXmlSchema = Nothing
                objXmlDocNFe = Nothing

                Return (bResult)

            Catch ex As System.Exception
                ' This replaces anything the validator or the earlier steps left in ErrosRetorno,
                ' so only the exception text is returned.
                ErrosRetorno = ex.Message

                If bErrosRetorno Then

                    Dim mod_nfe As String = "NFe"

                    If vTipoNFe = TiposNFe.NFSe Then
                        mod_nfe = "NFSe"
                    End If

                    ' The caption shown is the error id, followed by "NFe" or "NFSe", followed by
                    ' the fixed validation text.
                    NORRARA.Geral.ExibeErros(ex, String.Concat(FuncoesNFe.IDERRO_CORRECAO_ARQUIVO, mod_nfe, FuncoesNFe.TEXTO_VALIDADO_SEFAS))
                End If

                Return (False)
            End Try
        End Function

        ''' <summary>Função verificar se um arquivo passado é um xml para NFe e sua versão</summary>
        ''' <param name="sArquivoXML">Arquivo a ser verificado</param>
        ''' <param name="sErrosRetorno">Se houver erro será retornado</param>
        ''' <returns>Retona um valor do TiposDocsXMLNFe</returns>
        Public Shared Function VerificaTipoArquivoXML(ByVal sArquivoXML As String, Optional ByRef sErrosRetorno As String = "") As TiposDocsXMLNFe
            Dim vRetorno As TiposDocsXMLNFe = TiposDocsXMLNFe.DocDesconhecido

            ' A missing file returns DocDesconhecido with a message instead of throwing.
            If Not NORRARA.Arquivos.ArquivoExiste(sArquivoXML, False) Then
                sErrosRetorno = "Arquivo XML não encontrado."
                Return (vRetorno)
            End If

            ' verificar o tipo de xml: nfe, evento, etc...
            Dim objXmlDocNFe As Xml.XmlDocument = New Xml.XmlDocument()
            objXmlDocNFe.XmlResolver = Nothing

            ' This method has no Try. A file that exists but is not well formed makes Load throw,
            ' and the exception reaches the caller instead of becoming a DocDesconhecido result.
            objXmlDocNFe.Load(sArquivoXML)

            If objXmlDocNFe.HasChildNodes = False Then
                objXmlDocNFe = Nothing
                sErrosRetorno = "Arquivo XML inválido."
                Return (vRetorno)
            End If

            ' validação XML do Tipo de Xml Enviado
            Select Case True
                ' Select Case True takes the first branch that matches, so the order sets
                ' priority. A file that holds both an NFe node and a cancellation node reports
                ' DocNFe. Both NFSe layouts map to DocNFSe, both CTe nodes map to DocCTe, and
                ' retEnvEvento is counted as a correction letter. No match leaves DocDesconhecido
                ' and sets no message.
                Case FuncoesNFe.RetornaNodeXML(objXmlDocNFe, Constantes.vNodeXML_DocNFe, String.Empty, False, False) IsNot Nothing

                    vRetorno = TiposDocsXMLNFe.DocNFe
                Case FuncoesNFe.RetornaNodeXML(objXmlDocNFe, Constantes.vNodeXML_DocNFse, String.Empty, False, False) IsNot Nothing

                    vRetorno = TiposDocsXMLNFe.DocNFSe
                Case FuncoesNFe.RetornaNodeXML(objXmlDocNFe, Constantes.vNodeXML_DocNFse_v2, String.Empty, False, False) IsNot Nothing

                    vRetorno = TiposDocsXMLNFe.DocNFSe
                Case FuncoesNFe.RetornaNodeXML(objXmlDocNFe, Constantes.vNodeXML_DocCTe, String.Empty, False, False) IsNot Nothing

                    vRetorno = TiposDocsXMLNFe.DocCTe
                Case FuncoesNFe.RetornaNodeXML(objXmlDocNFe, Constantes.vNodeXML_DocCTe_BPE, String.Empty, False, False) IsNot Nothing

                    vRetorno = TiposDocsXMLNFe.DocCTe
                Case FuncoesNFe.RetornaNodeXML(objXmlDocNFe, Constantes.vNodeXML_DocCancelamento, String.Empty, False, False) IsNot Nothing

                    vRetorno = TiposDocsXMLNFe.DocNFeCanc
                Case FuncoesNFe.RetornaNodeXML(objXmlDocNFe, Constantes.vNodeXML_evento_cce, String.Empty, False, False) IsNot Nothing

                    vRetorno = TiposDocsXMLNFe.DocCCe
                Case FuncoesNFe.RetornaNodeXML(objXmlDocNFe, "retEnvEvento", String.Empty, False, False) IsNot Nothing

                    vRetorno = TiposDocsXMLNFe.DocCCe
                Case Else
            End Select

            objXmlDocNFe = Nothing

            Return (vRetorno)
        End Function

#End Region

    End Class

End Namespace
