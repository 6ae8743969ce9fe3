' Checks XML text in two stages and classifies XML files by the elements they contain.
' ValidateXmlSchema first calls IsValidXml for well-formedness. It then extracts XSD files from
' embedded resources into an NFe folder under the temp area and validates against them. The schema
' set depends on whether the text mentions the portalfiscal namespace and on ValidationMode. Br
' validates a temp copy through NORRARA.XPath and rewrites its messages, while other modes
' validate in memory with XmlDocument. DetectSchemaKind loads a file and returns a DocumentKind2
' code from the first of several node lookups that succeeds.
Imports System.Xml

<System.Security.SecuritySafeCritical()> _
Public NotInheritable Class XmlValidator

	Public Enum ValidationMode
		''' <summary>
		''' Br alone selects the file-based XPath validation and the _Moo schema variant.
		''' </summary>
		Br = 1
		SF = 2
		' Names the callers use (FiscalTextWriter, NfeGateway, NfeAuthorizationClient); not Br.
		Padrao = 3
		[Default] = 4
		Submission = 5
	End Enum

	''' <summary>
	''' Returns True when the text parses; on failure OErr receives the parser message and MsgErr
	''' decides whether ExibeErros shows it. OErr is left as passed on success.
	''' </summary>
	Public Shared Function IsValidXml(ByVal IVerXML As String, ByRef OErr As String, ByVal MsgErr As Boolean) As Boolean
		Dim RetFlag As Boolean
		Try
			Dim XMLDocTeste As New XmlDocument()
			XMLDocTeste.LoadXml(IVerXML)
			RetFlag = True
		Catch ex As Exception
			OErr = ex.Message()
			If MsgErr = True Then NORRARA.Geral.ExibeErros(ex, "Criação do Arquivo XML")
			RetFlag = False
		End Try

		Return RetFlag
	End Function

	Public Shared Function ValidateXmlSchema(ByVal XML As String, ByRef OErr As String, ByVal MsgErr As Boolean, ByVal TagetFrameWork As ValidationMode) As Boolean
		Dim RetFlag As Boolean
		' 1 is the default schema family; 2 is chosen when the namespace text appears anywhere,
		' compared case-insensitively because of CompareMethod.Text.
		Dim ReferenciaVersao As OutputKind = 1
		If (InStr(1, XML, "http://www.portalfiscal.inf.br/nfe", CompareMethod.Text) > 0) Then ReferenciaVersao = 2
		Try
			Dim OErrSVal As String = XML
			Dim IsError As String = String.Empty
			' A parse failure returns False here with the parser text copied to OErr. The
			' parser text is first read into IsError.
			If (IsValidXml(OErrSVal, IsError, MsgErr) = False) Then
				OErr = IsError
				Return False
			End If
			RetFlag = True

			Dim ODocXML As New XmlDocument
			Dim Caminho As String = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & "\NFe"
			Dim CaminhoPasta As String = Caminho
			Dim IDSFW As String = String.Empty
			' The NFe folder is created before any schema file is written into it.
			NORRARA.Arquivos.CriarPasta(CaminhoPasta, IDSFW)
			Dim ArqXsd As String = Caminho & "\procNFeSefaz.xsd"

			' For family 2 both modes extract the same resource to procNFeSefaz.xsd, and no
			' companion schemas are written.
			If (ReferenciaVersao = 2) Then
				If (TagetFrameWork = ValidationMode.Br) Then
					ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1276424763), ArqXsd)
				Else
					ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1276424763), ArqXsd)
				End If
			Else
				' For family 1 the main schema variant depends on Br, and the companion schemas
				' below go beside it under their own names, where relative references from the
				' main file would look for them.
				If (TagetFrameWork = ValidationMode.Br) Then
					ResourceLoader.ExtractResourceFile("procNFeSefazProd_v1.01_Moo.xsd", ArqXsd)
				Else
					ResourceLoader.ExtractResourceFile("procNFeSefazProd_v1.01.xsd", ArqXsd)
				End If
				Caminho = Caminho & "\"
				Dim ArqDsigXsd As String = Caminho & "xmldsig-core-schema.xsd"
				ResourceLoader.ExtractResourceFile("xmldsig-core-schema.xsd", ArqDsigXsd)
				Dim ArqTypesXsd As String = Caminho & "tiposBasico_v1.02.xsd"
				ResourceLoader.ExtractResourceFile("tiposBasico_v1.02.xsd", ArqTypesXsd)
				Dim ArqConsSitNfe As String = Caminho & "consSitNFe_v1.01.xsd"
				ResourceLoader.ExtractResourceFile("consSitNFe_v1.01.xsd", ArqConsSitNfe)
				Dim ArqProcProdMoo As String = Caminho & "procNFeSefazProd_v1.01_Moo.xsd"
				ResourceLoader.ExtractResourceFile("procNFeSefazProd_v1.01_Moo.xsd", ArqProcProdMoo)
				Dim NomeXsd05 As String = StringResources.GetCachedString(1276425113)
				Dim ArqXsd05 As String = Caminho & NomeXsd05
				ResourceLoader.ExtractResourceFile(NomeXsd05, ArqXsd05)
				Dim NomeXsd06 As String = StringResources.GetCachedString(1276425201)
				Dim ArqXsd06 As String = Caminho & NomeXsd06
				ResourceLoader.ExtractResourceFile(NomeXsd06, ArqXsd06)
				Dim NomeXsd07 As String = StringResources.GetCachedString(1276425175)
				Dim ArqXsd07 As String = Caminho & NomeXsd07
				ResourceLoader.ExtractResourceFile(NomeXsd07, ArqXsd07)
				Dim NomeXsd08 As String = StringResources.GetCachedString(1276425019)
				Dim ArqXsd08 As String = Caminho & NomeXsd08
				ResourceLoader.ExtractResourceFile(NomeXsd08, ArqXsd08)
				Dim NomeXsd09 As String = StringResources.GetCachedString(1276424986)
				Dim ArqXsd09 As String = Caminho & NomeXsd09
				ResourceLoader.ExtractResourceFile(NomeXsd09, ArqXsd09)
				Dim NomeXsd10 As String = StringResources.GetCachedString(1276425073)
				Dim ArqXsd10 As String = Caminho & NomeXsd10
				ResourceLoader.ExtractResourceFile(NomeXsd10, ArqXsd10)
				Dim NomeXsd11 As String = StringResources.GetCachedString(1276425037)
				Dim ArqXsd11 As String = Caminho & NomeXsd11
				ResourceLoader.ExtractResourceFile(NomeXsd11, ArqXsd11)
				Dim NomeXsd12 As String = StringResources.GetCachedString(1276424357)
				Dim ArqXsd12 As String = Caminho & NomeXsd12
				ResourceLoader.ExtractResourceFile(NomeXsd12, ArqXsd12)
				Dim NomeXsd13 As String = StringResources.GetCachedString(1276424324)
				Dim ArqXsd13 As String = Caminho & NomeXsd13
				ResourceLoader.ExtractResourceFile(NomeXsd13, ArqXsd13)
				Dim NomeXsd14 As String = StringResources.GetCachedString(1276424422)
				Dim ArqXsd14 As String = Caminho & NomeXsd14
				ResourceLoader.ExtractResourceFile(NomeXsd14, ArqXsd14)
				Dim NomeXsd15 As String = StringResources.GetCachedString(1276424390)
				Dim ArqXsd15 As String = Caminho & NomeXsd15
				ResourceLoader.ExtractResourceFile(NomeXsd15, ArqXsd15)
				Dim NomeXsd16 As String = StringResources.GetCachedString(1276424413)
				Dim ArqXsd16 As String = Caminho & NomeXsd16
				ResourceLoader.ExtractResourceFile(NomeXsd16, ArqXsd16)
				Dim NomeXsd17 As String = StringResources.GetCachedString(1276424248)
				Dim ArqXsd17 As String = Caminho & NomeXsd17
				ResourceLoader.ExtractResourceFile(NomeXsd17, ArqXsd17)
				Dim NomeXsd18 As String = StringResources.GetCachedString(1276424212)
				Dim ArqXsd18 As String = Caminho & NomeXsd18
				ResourceLoader.ExtractResourceFile(NomeXsd18, ArqXsd18)
			End If

			Dim Sucesso As Boolean = True
			If (TagetFrameWork = ValidationMode.Br) Then
				Dim Arql As String = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), "blocks.xsd", False, String.Empty)
				Dim Codificacao As System.Text.Encoding = Nothing
				Dim ErrGrava As String = String.Empty
				' The Br path validates a temp copy of the XML on disk, because
				' NORRARA.XPath.Validate takes file paths rather than text.
				NORRARA.Arquivos.GravarArquivoTexto(Arql, XML, True, True, Codificacao, ErrGrava)
				OErr = String.Empty
				Dim ODSFWoXPath As New NORRARA.XPath
				' On failure the message is shortened: fixed English phrases are removed or
				' renamed, and the namespace followed by Chr(58), a colon, becomes the prefix
				' ns1:.
				If (ODSFWoXPath.Validate(Arql, ArqXsd, OErr) = False) Then
					OErr = Replace(OErr, "The element", String.Empty)
					OErr = Replace(OErr, "has identity constraint error.", String.Empty)
					OErr = Replace(OErr, "Pattern constraint failed", "RegEx constraint failed")
					OErr = Replace(OErr, "http://www.portalfiscal.inf.br/nfe" & Chr(58), "ns1" & Chr(58))
					Sucesso = False
				End If
			Else
				' A missing schema file is skipped; with no schema, Validate is not called, so
				' well-formed XML then returns True.
				If (NORRARA.Arquivos.ArquivoExiste(ArqXsd, False) = True) Then ODocXML.Schemas.Add(Nothing, ArqXsd)
				ODocXML.LoadXml(XML)
				' With a Nothing handler, XmlDocument.Validate throws on the first schema error,
				' which reaches the Catch below and makes the result False.
				If (ODocXML.Schemas.Count > 0) Then ODocXML.Validate(Nothing)
			End If

			ODocXML = Nothing
			RetFlag = Sucesso
		Catch ex As Exception
			' Any exception, including extraction and file errors, ends here; the label shown when
			' MsgErr is set depends on the schema family detected at the start.
			OErr = ex.Message()
			If (MsgErr = True) Then
				Dim Versao As String = StringResources.GetCachedString(1277135306)
				If (ReferenciaVersao = 2) Then
					Versao = StringResources.GetCachedString(1277135313)
				End If
				NORRARA.Geral.ExibeErros(ex, "Criação do Arquivo XML(" & Versao & ")")
			End If
			RetFlag = False
		End Try

		Return RetFlag
	End Function

	''' <summary>
	''' Returns 0 with Erro set when the file is missing or has no child nodes; otherwise Erro is
	''' untouched and the first lookup that finds a node decides the code. Errors from Doc.Load are
	''' not caught here.
	''' </summary>
	Public Shared Function DetectSchemaKind(ByVal XmlFile As String, ByRef Erro As String) As DocumentKind2
		Dim Flag As DocumentKind2 = 0

		If (NORRARA.Arquivos.ArquivoExiste(XmlFile, False) = False) Then
			Erro = "Arquivo não encontrado o tipo de NFe não pode ser verificado!"
		Else
			Dim Doc As New XmlDocument
			Doc.Load(XmlFile)
			If (Doc.HasChildNodes() = False) Then
				Doc = Nothing
				Erro = "Arquivo não é uma NFe válida!"
			Else
				' Order matters: unprefixed nfeProc gives 1, prefixed nfeProc 5, the resource name
				' or NFe 4, Fat 2, and the last two lookups 3; a document matching several gets
				' the earliest code.
				Dim vNo As XmlNode = NfceUtilities.SelectNodeFromDocument(Doc, "nfeProc", String.Empty, False, False)
				If (vNo IsNot Nothing) Then
					Flag = 1
				Else
					vNo = NfceUtilities.SelectNodeFromDocument(Doc, "ns1:nfeProc", String.Empty, False, False)
					If (vNo IsNot Nothing) Then
						Flag = 5
					Else
						vNo = NfceUtilities.SelectNodeFromDocument(Doc, "nfe:nfeProc", String.Empty, False, False)
						If (vNo IsNot Nothing) Then
							Flag = 5
						Else
							vNo = NfceUtilities.SelectNodeFromDocument(Doc, StringResources.GetCachedString(1276383936), String.Empty, False, False)
							If (vNo IsNot Nothing) Then
								Flag = 4
							Else
								vNo = NfceUtilities.SelectNodeFromDocument(Doc, "NFe", String.Empty, False, False)
								If (vNo IsNot Nothing) Then
									Flag = 4
								Else
									vNo = NfceUtilities.SelectNodeFromDocument(Doc, "Fat", String.Empty, False, False)
									If (vNo IsNot Nothing) Then
										Flag = 2
									Else
										vNo = NfceUtilities.SelectNodeFromDocument(Doc, StringResources.GetCachedString(1276383900), String.Empty, False, False)
										If (vNo IsNot Nothing) Then
											Flag = 3
										Else
											' This lookup runs only when the resource-name lookup
											' found nothing, and its result feeds the check just
											' below.
											vNo = NfceUtilities.SelectNodeFromDocument(Doc, "nfe:Fat", String.Empty, False, False)
										End If
										If (vNo IsNot Nothing) Then
											Flag = 3
										End If
									End If
								End If
							End If
						End If
					End If
				End If
				Doc = Nothing
			End If
		End If

		Return Flag
	End Function

End Class
