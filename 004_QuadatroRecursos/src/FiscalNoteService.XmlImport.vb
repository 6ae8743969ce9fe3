' Loads one XML file from disk, works out which of several document layouts it follows by probing
' for a fixed series of root nodes, and runs the matching import branch. Each branch pulls an
' access key, terminal code, sequence and store CNPJ from the XML. It then either fills a record
' read through AccessChecker2 and saves it with SaveRecord, or writes the XML straight into a
' database row found by that access key. Results go back through the ByRef arguments, message and
' fatalError. Every exit path, early ones included, passes through the Cleanup1 label, which may
' delete the source file.
Imports NORRARA

Partial Public NotInheritable Class FiscalNoteService

	''' <summary>
	''' Identifica, lê e processa o arquivo XML informado.
	''' </summary>
	Public Function ImportXmlFile(
	ByVal filePath As String,
	ByVal installationCnpj As String,
	ByRef sequence As Integer,
	ByRef terminalCode As String,
	ByRef accessKey As String,
	ByRef storeCnpj As String,
	ByRef message As String,
	ByVal interactive As Boolean,
	ByRef fatalError As Boolean
	) As Boolean
		'interactive	- Se deve exibir perguntas ao usuário.
		'fatalError		- Se deve encerrar o processo, pois ocorreu algum erro grave ao processar.
		Dim fieldNode As System.Xml.XmlNode
		' Reused for several jobs: first the matched document root, later as a loop variable over
		' child nodes, and in the last branch as the node used to detect an update.
		Dim rootNode As System.Xml.XmlNode
		Dim storeCode As Integer
		Dim itemNode As System.Xml.XmlNode
		Dim groupNode As System.Xml.XmlNode
		Dim deleteFile As Boolean
		Dim contentNode As System.Xml.XmlNode
		Dim document As System.Xml.XmlDocument
		Dim result As Boolean
		Dim question As String
		Dim isVarFromSCI As Boolean
		' Each checker/record pair below belongs to one branch only: the first to the
		' arquivo_var_encontrado branch, the payment pair to the isVarFromSCI branch, and the
		' update pair to the final branch.
		Dim checker As AccessChecker2
		Dim record As FiscalTextWriter.CompanyInfo
		Dim paymentChecker As AccessChecker2
		Dim paymentRecord As FiscalTextWriter.CompanyInfo
		Dim updateChecker As AccessChecker2
		Dim updateRecord As FiscalTextWriter.CompanyInfo
		' Set in the final branch only, when the document also holds a node that passes the same
		' test the arquivo_inválido_encontrado branch applies; it decides whether the XML goes
		' into Email or into Serial/Document/Phone.
		Dim isUpdate As Boolean = False

		' The probe ladder below sets these three flags, and the If/ElseIf chain tests them in the
		' order var, inválido, cancelado, with isVarFromSCI checked only after those three.
		Dim arquivo_inválido_encontrado As Boolean = False
		Dim arquivo_cancelado_encontrado As Boolean = False
		Dim arquivo_var_encontrado As Boolean = False
		' File name without its directory, kept so it can be stored with the record as Phone or as
		' one of the written columns.
		Dim arquivo_nome_s As String

		' The defaults mean that any early exit returns False and never deletes the file, unless a
		' branch below explicitly succeeds.
		deleteFile = False
		question = String.Empty
		result = False

		document = New System.Xml.XmlDocument
		Try
			Dim str As String

			Dim strEnc As System.Text.Encoding = Nothing
			' Reads the whole file as text, with strEnc as an output argument for the encoding,
			' and parses it from a string. Any read or parse exception ends up in the Catch, which
			' reports ex.Message as a fatal error.
			str = Arquivos.LerArquivoTexto(filePath, True, strEnc, String.Empty, False)
			document.LoadXml(str)
		Catch ex As Exception
			document = Nothing
			message = ex.Message
			fatalError = True
			result = False
			GoTo Cleanup1
		End Try
		' A document with no child nodes can't match any selector, so it is rejected before
		' probing, with a fatal cached message.
		If Not document.HasChildNodes Then
			document = Nothing
			message = StringResources.GetCachedString(1276384576)
			fatalError = True
			result = False
			GoTo Cleanup1
		End If

		' Resets the flags and deleteFile again, so only the probe ladder decides which branch
		' runs.
		arquivo_inválido_encontrado = False
		arquivo_cancelado_encontrado = False
		deleteFile = False
		isVarFromSCI = False

		' The second argument is passed as True; the value is used only when storing the file name
		' alongside the record.
		arquivo_nome_s = Arquivos.RetornaNomeArquivo(filePath, True)

		' Recupera o conteudo do arquivo XML
		rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1276383932), String.Empty, False, False)
		If rootNode Is Nothing Then
			rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1276383886), String.Empty, False, False)
			If Not rootNode Is Nothing Then
				arquivo_cancelado_encontrado = True
			Else
				rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1276383900), String.Empty, False, False)
				If Not rootNode Is Nothing Then
					arquivo_inválido_encontrado = True
				Else
					rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1276383984), String.Empty, False, False)
					If Not rootNode Is Nothing Then
						arquivo_inválido_encontrado = True
					Else
						rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1276383936), String.Empty, False, False)
						If Not rootNode Is Nothing Then
							arquivo_var_encontrado = True
						Else
							rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1276383954), String.Empty, False, False)
							If Not rootNode Is Nothing Then
								arquivo_var_encontrado = True
							Else
								rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1276383964), String.Empty, False, False)
								If Not rootNode Is Nothing Then
									arquivo_var_encontrado = True
								Else
									rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1276989813), String.Empty, False, False)
									If rootNode Is Nothing Then
										rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1276383786), String.Empty, False, False)
										If Not rootNode Is Nothing Then
											isVarFromSCI = True
										Else
											rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1276383797), String.Empty, False, False)
											If Not rootNode Is Nothing Then
												isVarFromSCI = True
												arquivo_cancelado_encontrado = True
											Else
												rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1276383758), String.Empty, False, False)
												If Not rootNode Is Nothing Then
													isVarFromSCI = True
												Else
													rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1276383846), String.Empty, False, False)
													If Not rootNode Is Nothing Then
														isVarFromSCI = True
													Else
														' This is the only probe that passes True as the
														' fourth argument to SelectNodeFromDocument; the
														' others pass False.
														rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1277135313), String.Empty, True, False)
														If Not rootNode Is Nothing Then
															isVarFromSCI = True
														Else
															rootNode = NfceUtilities.SelectNodeFromDocument(document, StringResources.GetCachedString(1276383866), String.Empty, False, False)
															If Not rootNode Is Nothing Then
																isVarFromSCI = True
															Else
																' If no selector matched, the file is reported as
																' unrecognised and marked fatal. result stays False
																' and deleteFile stays False, so the file is kept.
																message = StringResources.GetCachedString(1276383812)
																fatalError = True
																GoTo Cleanup1
															End If
														End If
													End If
												End If
											End If
										End If
									End If
								End If
							End If
						End If
					End If
				End If
			End If
		End If

		If arquivo_var_encontrado Then
			contentNode = NfceUtilities.SelectDescendantNode(rootNode, StringResources.GetCachedString(1276383964), String.Empty, False, False)
			If contentNode Is Nothing Then
				message = StringResources.GetCachedString(1276384132)
				fatalError = True
			Else
				itemNode = Nothing
				' Items are processed one after another without stopping, so a fatal message from
				' one item can be overwritten by a later one. After the loop, the ByRef outputs
				' hold the values of the last matching item.
				For Each itemNode In contentNode.ChildNodes
					' Element names are trimmed and lowercased before the comparison, so the
					' cached name must be lowercase to ever match.
					If LCase(Trim(itemNode.Name)) = StringResources.GetCachedString(1276384213) Then

						accessKey = Formatacao.So_Numeros(NfceUtilities.GetAttributeValue(itemNode, StringResources.GetCachedString(1276685344)), False)
						' The ByRef outputs are cleared for each item, so a field missing from
						' this item can't keep a value left over from an earlier one.
						storeCnpj = String.Empty
						terminalCode = String.Empty
						sequence = 0
						storeCode = 0

						' Terminal code and sequence come from one group node. If that group is
						' missing, they stay empty and 0, and the existence check below runs with
						' those values.
						groupNode = NfceUtilities.SelectDescendantNode(itemNode, StringResources.GetCachedString(1276384038), String.Empty, False, False)
						If Not groupNode Is Nothing Then
							fieldNode = NfceUtilities.SelectDescendantNode(groupNode, StringResources.GetCachedString(1276981206), String.Empty, False, False)
							If Not fieldNode Is Nothing Then
								terminalCode = Trim(UCase(fieldNode.InnerText))
								fieldNode = Nothing
							End If

							fieldNode = NfceUtilities.SelectDescendantNode(groupNode, StringResources.GetCachedString(1276384044), String.Empty, False, False)
							If Not fieldNode Is Nothing Then
								sequence = CInt(Numeros.Val(fieldNode.InnerText))
								fieldNode = Nothing
							End If

							groupNode = Nothing
						End If

						groupNode = NfceUtilities.SelectDescendantNode(itemNode, StringResources.GetCachedString(1276384058), String.Empty, False, False)
						If Not groupNode Is Nothing Then
							fieldNode = NfceUtilities.SelectDescendantNode(groupNode, StringResources.GetCachedString(1276896832), String.Empty, False, False)
							If Not fieldNode Is Nothing Then
								storeCnpj = Formatacao.So_Numeros(fieldNode.InnerText, False)
								fieldNode = Nothing
							End If

							groupNode = Nothing
							storeCode = CInt(Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1277164881) + storeCnpj + StringResources.GetCachedString(1276645316), False)))
						End If

						If Not storeCnpj = installationCnpj AndAlso storeCode > 0 Then
							' Single quotes in the terminal code are doubled, so a quote can't end
							' the quoted literal in the filter text. When no row matches terminal,
							' sequence and store code, nothing is set for this item: no message,
							' no result, no deletion.
							If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276870961) + Replace(terminalCode, "'", "''") + StringResources.GetCachedString(1276870915) + CStr(sequence) + StringResources.GetCachedString(1277052218) + CStr(storeCode), True, StringResources.GetCachedString(1276682617)) Then
								checker = New AccessChecker2
								record = checker.GetRecord(terminalCode, storeCode, sequence)
								' A non-blank Serial means the record was filled earlier, so the
								' item counts as a success and the file may be deleted without
								' saving again.
								If Not String.IsNullOrWhiteSpace(record.Serial) Then
									deleteFile = True
									result = True
								ElseIf record.IsActive OrElse record.IsTest Then
									message = StringResources.GetCachedString(1276384001) + terminalCode + StringResources.GetCachedString(1276383408) + CStr(sequence) + StringResources.GetCachedString(1276873227)
									deleteFile = True
									fatalError = True
								Else
									' Stores the key, the full XML text and the file name in the
									' record. message is cleared first, so after the call it holds
									' only what SaveRecord wrote into it.
									record.Serial = accessKey
									record.Document = document.OuterXml
									record.Phone = arquivo_nome_s
									message = String.Empty
									If checker.SaveRecord(storeCode, record, message) Then
										deleteFile = True
										result = True
									End If
								End If
								checker = Nothing
							End If
						ElseIf storeCode <= 0 Then
							message = StringResources.GetCachedString(1276383360) + storeCnpj + StringResources.GetCachedString(1276873227)
							fatalError = True
						ElseIf Not Trim(installationCnpj) = String.Empty Then
							message = StringResources.GetCachedString(1276383436) + storeCnpj + StringResources.GetCachedString(1276873227)
							fatalError = True
						Else
							message = StringResources.GetCachedString(1276383345)
							fatalError = True
						End If
					End If
				Next
			End If
		ElseIf arquivo_inválido_encontrado Then
			itemNode = Nothing
			' Only top-level document children are scanned. Either of two element names qualifies,
			' and rootNode is reused as the inner loop variable.
			For Each itemNode In document.ChildNodes
				If LCase(Trim(itemNode.Name)) = StringResources.GetCachedString(1276383664) Or LCase(Trim(itemNode.Name)) = StringResources.GetCachedString(1276383620) Then
					For Each rootNode In itemNode.ChildNodes
						If LCase(Trim(rootNode.Name)) = StringResources.GetCachedString(1276383636) Then
							terminalCode = String.Empty
							sequence = 0
							accessKey = Trim(NfceUtilities.GetNodeTextByPath(rootNode, StringResources.GetCachedString(1276383713), New String() {StringResources.GetCachedString(1276383725)}))
							' Only an entry whose text at this path equals the cached value, and
							' whose access key is non-empty, is processed; any other entry is
							' skipped without a message.
							If Trim(NfceUtilities.GetNodeTextByPath(rootNode, StringResources.GetCachedString(1276383741), New String() {StringResources.GetCachedString(1276383725)})) = StringResources.GetCachedString(1276383692) And Not accessKey = String.Empty Then
								' If the first path gives an empty CNPJ, a second path is tried;
								' the value feeds only the comparison with installationCnpj and
								' the prompt text.
								storeCnpj = Trim(NfceUtilities.GetNodeTextByPath(rootNode, StringResources.GetCachedString(1276896832), New String() {StringResources.GetCachedString(1276383725)}))
								If storeCnpj = String.Empty Then
									storeCnpj = Trim(NfceUtilities.GetNodeTextByPath(rootNode, StringResources.GetCachedString(1276837341), New String() {StringResources.GetCachedString(1276383725)}))
								End If
								If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) + Replace(accessKey, "'", "''") + StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
									sequence = CInt(Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) + Replace(accessKey, "'", "''") + StringResources.GetCachedString(1276645316), False)))
									terminalCode = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) + Replace(accessKey, "'", "''") + StringResources.GetCachedString(1276645316), False))
									storeCode = CInt(Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) + Replace(accessKey, "'", "''") + StringResources.GetCachedString(1276645316), False)))
									If AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276743249), New String() {StringResources.GetCachedString(1276383534)}, New String() {document.OuterXml}, StringResources.GetCachedString(1276870961) + Replace(terminalCode, "'", "''") + StringResources.GetCachedString(1276870915) + CStr(sequence) + StringResources.GetCachedString(1277052218) + CStr(storeCode), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty) Then
										deleteFile = True
										result = True
									End If
								ElseIf storeCnpj = installationCnpj And Not Trim(installationCnpj) = String.Empty Then
									question = StringResources.GetCachedString(1276383547) + storeCnpj + StringResources.GetCachedString(1276386956) + accessKey + StringResources.GetCachedString(1276873227)
									' In interactive mode, answering yes marks the file for
									' deletion, with the second button as the default. In
									' non-interactive mode only an exclamation box is shown, and
									' the file is kept in any case because deletion needs
									' interactive.
									If interactive Then
										If Geral.MsgBox_Pergunta(question + StringResources.GetCachedString(1276387041), MsgBoxStyle.DefaultButton2, String.Empty) Then
											deleteFile = True
										End If
									Else
										Geral.MsgBox(question, MsgBoxStyle.Exclamation, String.Empty)
									End If
								Else
									question = StringResources.GetCachedString(1276387017) + accessKey + StringResources.GetCachedString(1276873227)
									If interactive Then
										If Geral.MsgBox_Pergunta(question + StringResources.GetCachedString(1276387041), MsgBoxStyle.DefaultButton2, String.Empty) Then
											deleteFile = True
										End If
									Else
										Geral.MsgBox(question, MsgBoxStyle.Exclamation, String.Empty)
									End If
								End If
							End If
						End If
					Next
				End If
			Next
		ElseIf arquivo_cancelado_encontrado Then
			' The SCI form of this branch handles one content node with no loop over items. If its
			' key node is missing, accessKey stays empty and the existence check runs with an
			' empty key.
			If isVarFromSCI Then
				contentNode = NfceUtilities.SelectDescendantNode(rootNode, StringResources.GetCachedString(1276383797), String.Empty, False, False)
				If contentNode Is Nothing Then
					message = StringResources.GetCachedString(1276386891)
					fatalError = True
				Else
					itemNode = Nothing
					accessKey = String.Empty
					storeCnpj = String.Empty
					terminalCode = String.Empty
					sequence = 0
					groupNode = NfceUtilities.SelectDescendantNode(contentNode, StringResources.GetCachedString(1276387303), String.Empty, False, False)
					If Not groupNode Is Nothing Then
						accessKey = Formatacao.So_Numeros(groupNode.InnerText, False)
					End If
					If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) + accessKey + StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
						sequence = CInt(Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) + accessKey + StringResources.GetCachedString(1276645316), False)))
						terminalCode = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) + accessKey + StringResources.GetCachedString(1276645316), False))
						storeCode = CInt(Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) + accessKey + StringResources.GetCachedString(1276645316), False)))
						' Three columns are written together: the XML text, the constant 1 and the
						' file name. The row is addressed by terminal, sequence and store code as
						' read back from the row that holds this access key.
						If AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276743249), New String() {StringResources.GetCachedString(1276387320), StringResources.GetCachedString(1277111908), StringResources.GetCachedString(1276387273)}, New Object() {document.OuterXml, 1, arquivo_nome_s}, StringResources.GetCachedString(1276870961) + Replace(terminalCode, "'", "''") + StringResources.GetCachedString(1276870915) + CStr(sequence) + StringResources.GetCachedString(1277052218) + CStr(storeCode), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty) Then
							deleteFile = True
							result = True
						End If
					Else
						' No row holds this access key, so nothing is written; the user is told,
						' or asked whether to discard the file.
						question = StringResources.GetCachedString(1276387109) + accessKey + StringResources.GetCachedString(1276873227)
						If interactive Then
							If Geral.MsgBox_Pergunta(question + StringResources.GetCachedString(1276387041), MsgBoxStyle.DefaultButton2, String.Empty) Then
								deleteFile = True
							End If
						Else
							Geral.MsgBox(question, MsgBoxStyle.Exclamation, String.Empty)
						End If
					End If
				End If
			Else
				contentNode = NfceUtilities.SelectDescendantNode(rootNode, StringResources.GetCachedString(1276387142), String.Empty, False, False)
				If contentNode Is Nothing Then
					contentNode = NfceUtilities.SelectDescendantNode(rootNode, StringResources.GetCachedString(1276989813), String.Empty, False, False)
					If contentNode Is Nothing Then
						message = StringResources.GetCachedString(1276387152)
						fatalError = True
					Else
						message = StringResources.GetCachedString(1276386540)
						deleteFile = True
						fatalError = True
					End If
				Else
					itemNode = Nothing
					' Each matching child is processed independently with the same
					' lookup-then-write steps as the SCI form. Outputs are reset for each item, so
					' after the loop they reflect the last item.
					For Each itemNode In contentNode.ChildNodes
						If LCase(Trim(itemNode.Name)) = StringResources.GetCachedString(1276386356) Then
							accessKey = String.Empty
							storeCnpj = String.Empty
							terminalCode = String.Empty
							sequence = 0
							groupNode = NfceUtilities.SelectDescendantNode(itemNode, StringResources.GetCachedString(1276383713), String.Empty, False, False)
							If Not groupNode Is Nothing Then
								accessKey = Formatacao.So_Numeros(groupNode.InnerText, False)
							End If
							If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) + accessKey + StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
								sequence = CInt(Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) + accessKey + StringResources.GetCachedString(1276645316), False)))
								terminalCode = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) + accessKey + StringResources.GetCachedString(1276645316), False))
								storeCode = CInt(Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) + accessKey + StringResources.GetCachedString(1276645316), False)))
								If AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276743249), New String() {StringResources.GetCachedString(1276387320), StringResources.GetCachedString(1277111908), StringResources.GetCachedString(1276387273)}, New Object() {document.OuterXml, 1, arquivo_nome_s}, StringResources.GetCachedString(1276870961) + Replace(terminalCode, "'", "''") + StringResources.GetCachedString(1276870915) + CStr(sequence) + StringResources.GetCachedString(1277052218) + CStr(storeCode), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty) Then
									deleteFile = True
									result = True
								End If
							Else
								question = StringResources.GetCachedString(1276386310) + accessKey + StringResources.GetCachedString(1276873227)
								If interactive Then
									If Geral.MsgBox_Pergunta(question + StringResources.GetCachedString(1276387041), MsgBoxStyle.DefaultButton2, String.Empty) Then
										deleteFile = True
									End If
								Else
									Geral.MsgBox(question, MsgBoxStyle.Exclamation, String.Empty)
								End If
							End If
						End If
					Next
				End If
			End If
		ElseIf isVarFromSCI Then
			' Mirrors the arquivo_var_encontrado branch. The content, key, group and sequence
			' selectors differ, the access key is read from a child node instead of an attribute,
			' and the paymentChecker pair holds the record.
			contentNode = NfceUtilities.SelectDescendantNode(rootNode, StringResources.GetCachedString(1277135313), String.Empty, False, False)
			If contentNode Is Nothing Then
				message = StringResources.GetCachedString(1276386397)
				fatalError = True
			Else
				itemNode = Nothing
				For Each itemNode In contentNode.ChildNodes
					If LCase(Trim(itemNode.Name)) = StringResources.GetCachedString(1276386800) Then
						' A missing key node makes SelectDescendantNode return Nothing, and
						' reading InnerText then throws. The Catch turns that into an empty
						' accessKey instead of ending the import.
						Try
							accessKey = NfceUtilities.SelectDescendantNode(itemNode, StringResources.GetCachedString(1276386754), String.Empty, True, False).InnerText
						Catch
							accessKey = String.Empty
						End Try

						storeCnpj = String.Empty
						terminalCode = String.Empty
						sequence = 0
						storeCode = 0

						groupNode = NfceUtilities.SelectDescendantNode(itemNode, StringResources.GetCachedString(1276685344), String.Empty, False, False)
						If Not groupNode Is Nothing Then
							fieldNode = NfceUtilities.SelectDescendantNode(groupNode, StringResources.GetCachedString(1276981206), String.Empty, False, False)
							If Not fieldNode Is Nothing Then
								terminalCode = Trim(UCase(fieldNode.InnerText))
								fieldNode = Nothing
							End If

							fieldNode = NfceUtilities.SelectDescendantNode(groupNode, StringResources.GetCachedString(1276386766), String.Empty, False, False)
							If Not fieldNode Is Nothing Then
								sequence = CInt(Numeros.Val(fieldNode.InnerText))
								fieldNode = Nothing
							End If

							groupNode = Nothing
						End If

						groupNode = NfceUtilities.SelectDescendantNode(itemNode, StringResources.GetCachedString(1276386779), String.Empty, False, False)
						If Not groupNode Is Nothing Then
							fieldNode = NfceUtilities.SelectDescendantNode(groupNode, StringResources.GetCachedString(1276896832), String.Empty, False, False)
							If Not fieldNode Is Nothing Then
								storeCnpj = Formatacao.So_Numeros(fieldNode.InnerText, False)
								fieldNode = Nothing
							End If

							groupNode = Nothing
							storeCode = CInt(Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1277164881) + storeCnpj + StringResources.GetCachedString(1276645316), False)))
						End If

						If Not storeCnpj = installationCnpj And storeCode > 0 Then
							If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276870961) + Replace(terminalCode, "'", "''") + StringResources.GetCachedString(1276870915) + CStr(sequence) + StringResources.GetCachedString(1277052218) + CStr(storeCode), True, StringResources.GetCachedString(1276682617)) Then
								paymentChecker = New AccessChecker2
								paymentRecord = paymentChecker.GetRecord(terminalCode, storeCode, sequence)
								If Not String.IsNullOrWhiteSpace(paymentRecord.Serial) Then
									deleteFile = True
									result = True
								ElseIf paymentRecord.IsActive OrElse paymentRecord.IsTest Then
									message = StringResources.GetCachedString(1276386599) + terminalCode + StringResources.GetCachedString(1276383408) + CStr(sequence) + StringResources.GetCachedString(1276873227)
									deleteFile = True
									fatalError = True
								Else
									paymentRecord.Serial = accessKey
									paymentRecord.Document = document.OuterXml
									paymentRecord.Phone = arquivo_nome_s
									message = String.Empty
									If paymentChecker.SaveRecord(storeCode, paymentRecord, message) Then
										deleteFile = True
										result = True
									End If
								End If
								paymentChecker = Nothing
							End If
						ElseIf storeCode <= 0 Then
							message = StringResources.GetCachedString(1276386647) + storeCnpj + StringResources.GetCachedString(1276873227)
							fatalError = True
						ElseIf Not Trim(installationCnpj) = String.Empty Then
							message = StringResources.GetCachedString(1276386016) + storeCnpj + StringResources.GetCachedString(1276873227)
							fatalError = True
						Else
							message = StringResources.GetCachedString(1276385802)
							fatalError = True
						End If
					End If
				Next
			End If
		Else
			contentNode = NfceUtilities.SelectDescendantNode(rootNode, StringResources.GetCachedString(1276677359), String.Empty, False, False)
			If contentNode Is Nothing Then
				message = StringResources.GetCachedString(1276385866)
				fatalError = True
			Else
				itemNode = Nothing
				isUpdate = False
				rootNode = NfceUtilities.SelectDescendantNode(rootNode, StringResources.GetCachedString(1276383900), String.Empty, False, False)
				If Not rootNode Is Nothing Then
					For Each itemNode In rootNode.ChildNodes
						If LCase(Trim(itemNode.Name)) = StringResources.GetCachedString(1276383636) Then
							If Trim(NfceUtilities.GetNodeTextByPath(itemNode, StringResources.GetCachedString(1276383741), New String() {StringResources.GetCachedString(1276383725)})) = StringResources.GetCachedString(1276383692) Then
								isUpdate = True
								Exit For
							End If
						End If
					Next
				End If
				itemNode = Nothing
				For Each itemNode In contentNode.ChildNodes
					' Item fields are extracted like in the arquivo_var_encontrado branch, but
					' with this branch's own item name and sequence selector.
					If LCase(Trim(itemNode.Name)) = StringResources.GetCachedString(1276386203) Then
						accessKey = Formatacao.So_Numeros(NfceUtilities.GetAttributeValue(itemNode, StringResources.GetCachedString(1276685344)), False)
						storeCnpj = String.Empty
						terminalCode = String.Empty
						sequence = 0
						storeCode = 0

						groupNode = NfceUtilities.SelectDescendantNode(itemNode, StringResources.GetCachedString(1276384038), String.Empty, False, False)
						If Not groupNode Is Nothing Then
							fieldNode = NfceUtilities.SelectDescendantNode(groupNode, StringResources.GetCachedString(1276981206), String.Empty, False, False)
							If Not fieldNode Is Nothing Then
								terminalCode = Trim(UCase(fieldNode.InnerText))
								fieldNode = Nothing
							End If

							fieldNode = NfceUtilities.SelectDescendantNode(groupNode, StringResources.GetCachedString(1276386276), String.Empty, False, False)
							If Not fieldNode Is Nothing Then
								sequence = CInt(Numeros.Val(fieldNode.InnerText))
								fieldNode = Nothing
							End If

							groupNode = Nothing
						End If

						groupNode = NfceUtilities.SelectDescendantNode(itemNode, StringResources.GetCachedString(1276384058), String.Empty, False, False)
						If Not groupNode Is Nothing Then
							fieldNode = NfceUtilities.SelectDescendantNode(groupNode, StringResources.GetCachedString(1276896832), String.Empty, False, False)
							If Not fieldNode Is Nothing Then
								storeCnpj = Formatacao.So_Numeros(fieldNode.InnerText, False)
								fieldNode = Nothing
							End If

							groupNode = Nothing
							storeCode = CInt(Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1277164881) + storeCnpj + StringResources.GetCachedString(1276645316), False)))
						End If

						If Not storeCnpj = installationCnpj And storeCode > 0 Then
							If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276870961) + Replace(terminalCode, "'", "''") + StringResources.GetCachedString(1276870915) + CStr(sequence) + StringResources.GetCachedString(1277052218) + CStr(storeCode), True, StringResources.GetCachedString(1276682617)) Then
								updateChecker = New AccessChecker2
								updateRecord = updateChecker.GetRecord(terminalCode, storeCode, sequence)
								If Not String.IsNullOrWhiteSpace(updateRecord.Serial) Then
									deleteFile = True
									result = True
								ElseIf updateRecord.IsActive OrElse updateRecord.IsTest Then
									message = StringResources.GetCachedString(1276386290) + terminalCode + StringResources.GetCachedString(1276383408) + CStr(sequence) + StringResources.GetCachedString(1276873227)
									deleteFile = True
									fatalError = True
								Else
									message = String.Empty
									' In update mode only Email receives the XML, and Serial,
									' Document and Phone are left as read. The Serial check above
									' therefore still finds it blank on a later import of the same
									' record.
									If isUpdate Then
										updateRecord.Email = document.OuterXml
										If updateChecker.SaveRecord(storeCode, updateRecord, message) Then
											deleteFile = True
											result = True
										End If
									Else
										updateRecord.Serial = accessKey
										updateRecord.Document = document.OuterXml
										updateRecord.Phone = arquivo_nome_s
										If updateChecker.SaveRecord(storeCode, updateRecord, message) Then
											deleteFile = True
											result = True
										End If
									End If
								End If
								updateChecker = Nothing
							End If
						ElseIf storeCode <= 0 Then
							message = StringResources.GetCachedString(1276386077) + storeCnpj + StringResources.GetCachedString(1276873227)
							fatalError = True
						ElseIf Not Trim(installationCnpj) = String.Empty Then
							message = StringResources.GetCachedString(1276385449) + storeCnpj + StringResources.GetCachedString(1276873227)
							fatalError = True
						Else
							message = StringResources.GetCachedString(1276385490)
							fatalError = True
						End If
					End If
				Next
			End If
		End If
' Every path reaches this label, whether by GoTo or by falling through. References are released
' here, before the optional deletion.
Cleanup1:
		itemNode = Nothing
		contentNode = Nothing
		rootNode = Nothing
		document = Nothing

		' The source file is deleted only when a branch set deleteFile and the call is
		' interactive. A non-interactive call never deletes it, even after a successful import.
		If deleteFile And interactive Then
			Call Arquivos.ApagarArquivo(filePath, False, False, String.Empty)
		End If
		Return result
	End Function

End Class
