' Builds two renderings of a sale receipt for one order in one branch: an HTML page and a
' fixed-column text layout for a printer. Each method runs a query made from cached string
' fragments, with the order number and the quoted branch code spliced in, and returns an empty
' string when the query yields no rows. The HTML method also filters on the order's status and
' operation codes, then passes its fragment to XHtml.GeraHtmlPaginadoDoc. The text method reads
' the order's item lines with a second query and, when useEscCodes is set, interleaves control
' sequences from the shared _textPrinter field.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports System.Net

Partial NotInheritable Class ReportBuilder3

	''' <summary>
	''' Returns an empty string unless the order is found and its codes match. Otherwise it
	''' assembles an address header, the receipt title, customer data, tax document numbers and the
	''' entry date and time into one HTML fragment, and wraps that fragment in a paginated document.
	''' </summary>
	Public Function BuildHtmlReport2(ByVal branchCode As String, ByVal orderId As Integer) As String
		Dim orderData As Recordset = Nothing
		Dim database As BaseDadosX = AppSession.GetDatabase()
		' Single quotes in the branch code are doubled so it stays inside its SQL literal; for
		' example A'B becomes A''B. orderId is an Integer, so it is concatenated directly.
		Dim sql As String = StringResources.GetCachedString(1276333467) & orderId & StringResources.GetCachedString(1276329645) & Replace(branchCode, "'", "''") & StringResources.GetCachedString(1276645316)
		Dim html As String
		Dim addressNote As String
		' A result of zero or less from TBExecutaSql is treated as no order, and the recordset is
		' never read.
		If database.TBExecutaSql(sql, orderData, String.Empty, True, String.Empty, False) <= 0 Then Return String.Empty
		' Both checks must pass; for example CO_SITUACAO 1 with CO_OPERACAO 3 still returns empty.
		' Val turns a blank or non-numeric field into 0, which fails both checks.
		If Val(orderData.Value("CO_SITUACAO")) <> 1 OrElse CInt(Val(orderData.Value("CO_OPERACAO"))) <> 2 Then Return String.Empty
		html = ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276336569), True, False, True, True, False, True, False, String.Empty)
		html &= StringResources.GetCachedString(1276882520)
		html &= "<div style='text-align:center;width:700px;'>Recibo da Venda #" & orderId & ", de " & ImpEsp(CStr(orderData.Value("CO_DATA")), 10, IEsp.Data, 2) & ".</div><br>"
		html &= StringResources.GetCachedString(1276334318)
		' The customer code goes through Val, so a blank code prints as 0.
		html &= "CLIENTE: " & Val(orderData.Value("CO_CLIENTE")) & " - " & HtmlText(orderData.Value("NO_CLIENTE")) & "<br>"
		' The complement is appended after a leading space only when it is not empty.
		html &= StringResources.GetCachedString(1276334300) & HtmlText(orderData.Value(StringResources.GetCachedString(1276679521))) & If(orderData.Value("CO_COMPLEMENTO") = String.Empty, String.Empty, " " & HtmlText(orderData.Value("CO_COMPLEMENTO")))
		' When the neighbourhood field is empty, its label is left out as well.
		html &= If(orderData.ValueStr("CO_BAIRRO") = String.Empty, String.Empty, "BAIRRO: " & HtmlText(orderData.ValueStr("CO_BAIRRO"))) & StringResources.GetCachedString(1276334127) & HtmlText(orderData.Value(StringResources.GetCachedString(1276681375))) & "<br>"
		' The address note comes from a separate loader keyed by the customer code, not from the
		' order query. Trim makes a note of only spaces count as empty.
		addressNote = Trim(AppSession.Session.FieldValues.GetAddressLoader().LoadEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(orderData.Value("CO_CLIENTE"))), EnderecoService.TipoRegistro.Natureza).Obs)
		' Only a non-empty note is wrapped in its surrounding fragments, so an empty note adds
		' nothing after the address.
		If addressNote <> String.Empty Then addressNote = StringResources.GetCachedString(1276334082) & HtmlText(addressNote) & StringResources.GetCachedString(1276334099)
		html &= "END: " & HtmlText(orderData.Value(StringResources.GetCachedString(1277120619))) & addressNote & "<br>" & _
		StringResources.GetCachedString(1276680224) & HtmlText(orderData.Value(StringResources.GetCachedString(1276647899))) & "<br>" & _
		StringResources.GetCachedString(1276680240) & HtmlText(orderData.Value(StringResources.GetCachedString(1276647716))) & _
		" COD POSTAL: " & HtmlText(Formata_CEP(CStr(orderData.Value("CO_CEP")), False)) & StringResources.GetCachedString(1276334192) & HtmlText(orderData.Value("CO_UF")) & "<br>"
		' CO_TIPO_PESSOA 1 selects CPF formatting. Any other value, including 0 from a blank
		' field, selects CNPJ formatting. NO_RG_IE is printed in both branches.
		html &= If(Val(orderData.Value("CO_TIPO_PESSOA")) = 1, "CPF: " & HtmlText(Formata_CPF(CStr(orderData.Value("CO_CIC")))) & StringResources.GetCachedString(1276334497) & HtmlText(orderData.Value("NO_RG_IE")), "CNPJ: " & HtmlText(Formata_CNPJ(CStr(orderData.Value("CO_CIC")))) & StringResources.GetCachedString(1276334151) & HtmlText(orderData.Value("NO_RG_IE"))) & _
		"<br>"
		html &= StringResources.GetCachedString(1276679588)
		html &= StringResources.GetCachedString(1276336452)
		' The entry date comes from CO_DATA_DIGITACAO, while the title line uses CO_DATA.
		html &= "DATA: " & Formata_Data(orderData.ValueDate("CO_DATA_DIGITACAO"), FormatoDatas.DD_MM_YYYY) & "</td>"
		html &= "HORA: " & HtmlText(orderData.Value("CO_HORA")) & "</td>"
		html &= StringResources.GetCachedString(1276334341)
		' The recordset reference is released before the page is generated.
		orderData = Nothing
		' The fragment is passed as the page body; the empty first argument and the fixed flags
		' are the same for every receipt.
		Return XHtml.GeraHtmlPaginadoDoc("", html, 8, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)
	End Function

	''' <summary>
	''' Builds the text receipt in fixed sections: header, customer block, six installment slots
	''' laid out three per row, 26 item rows, a totals line and nine free-text lines. With
	''' useEscCodes false, every printer code becomes an empty string, so the same text comes out
	''' without control sequences. Any exception is reported through Geral.ExibeErros and yields an
	''' empty string.
	''' </summary>
	Public Function BuildTextReport(ByVal branchCode As String, ByVal orderId As Integer, ByVal useEscCodes As Boolean) As String
		Dim output As String
		Dim orderData, items As Recordset
		Dim installment, lineIndex As Integer
		Dim result As String
		Try
			orderData = Nothing
			Dim database As BaseDadosX = AppSession.GetDatabase()
			Dim sql As String = StringResources.GetCachedString(1276339719) & orderId & StringResources.GetCachedString(1276329645) & Replace(branchCode, "'", "''") & StringResources.GetCachedString(1276645316)
			Dim installmentCount As Integer
			Dim paymentText As String
			Dim lines() As String
			Dim productCode, totalsLine As String
			If database.TBExecutaSql(sql, orderData, String.Empty, True, String.Empty, False) <= 0 Then Return String.Empty
			Dim ipiRate As Double = Val(AppSession.Session.FieldValues.GetAddressField("NU_TAXA_IPI"))
			' Each printer code is guarded by useEscCodes, so the text between the codes is the
			' same in both modes.
			output = If(useEscCodes, _textPrinter.LinhaMenor, String.Empty) & StringResources.GetCachedString(1276644990)
			output &= StringResources.GetCachedString(1276340222) & If(useEscCodes, _textPrinter.LinhaNormal, String.Empty) & StringResources.GetCachedString(1276644135) & If(useEscCodes, _textPrinter.LinhaMenor, String.Empty)
			output &= orderData.Value(StringResources.GetCachedString(1276325777)) & StringResources.GetCachedString(1276641359) & orderData.Value(StringResources.GetCachedString(1276712464)) & _
			StringResources.GetCachedString(1276644587) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135)
			output &= ImpEsp(CStr(orderData.Value("NO_CLIENTE")), 73, IEsp.Texto, 2) & _
			ImpEsp(If(Val(orderData.Value("CO_TIPO_PESSOA")) = 1, Formata_CPF(CStr(orderData.Value("CO_CIC"))), Formata_CNPJ(CStr(orderData.Value("CO_CIC")))), 18, IEsp.Texto, 2) & StringResources.GetCachedString(1276644990)
			output &= ImpEsp(CStr(orderData.Value(StringResources.GetCachedString(1277120619))), 40, IEsp.Texto, 2) & _
				Space(29) & ImpEsp(CStr(orderData.Value(StringResources.GetCachedString(1276647899))), 20, IEsp.Texto, 2) & _
				StringResources.GetCachedString(1276644595) & Formata_CEP(CStr(orderData.Value("CO_CEP")), False) & _
				Space(8) & ImpEsp(CStr(orderData.Value("CO_DATA")), 10, IEsp.Data, 2) & _
				StringResources.GetCachedString(1276644990)
			output &= ImpEsp(CStr(orderData.Value(StringResources.GetCachedString(1276647716))), 40, IEsp.Texto, 2) & _
				Space(2) & ImpEsp(CStr(orderData.Value(StringResources.GetCachedString(1276679521))), 15, IEsp.Texto, 2) & _
				Space(10) & ImpEsp(CStr(orderData.Value("CO_UF")), 2, IEsp.Texto, 2) & _
				Space(6) & ImpEsp(CStr(orderData.Value("NO_RG_IE")), 20, IEsp.Texto, 2)
			output &= If(useEscCodes, _textPrinter.LinhaNormal, String.Empty) & StringResources.GetCachedString(1276644990) & If(useEscCodes, _textPrinter.LinhaMenor, String.Empty)
			' The maximum installment count is printed before the slash in every slot label; for
			' example, count 3 at slot 2 gives 3, then a slash, then 2, each passed through a
			' cached format.
			installmentCount = CInt(Val(orderData.Value("CO_NUMERO_PARCELA_MAXIMA")))
			' The loop always runs six slots. A slot is filled only when CO_ORCAMENTO_TIPO_PARCELA
			' is 1 and the slot number is not above CO_PARCELA_AVISTA; for example, a value of 4
			' fills slots 1 to 4 and leaves 5 and 6 unfilled.
			For installment = 1 To 6
				If Val(orderData.Value("CO_ORCAMENTO_TIPO_PARCELA")) = 1 AndAlso installment <= Val(orderData.Value("CO_PARCELA_AVISTA")) Then
					' Column names are built by appending the slot number, such as
					' CO_DATA_PARCELA2. A slot counts as due on the order date when its date
					' equals CO_DATA.
					Dim isCurrent As Boolean = Val(orderData.Value("CO_NUMERO_PARCELA")) = installment, isPaidOnOrderDate As Boolean = (orderData.ValueDate("CO_DATA_PARCELA" & CStr(installment)) = orderData.ValueDate("CO_DATA"))
					' The current installment takes precedence over the order-date match; only
					' slots that are neither get their own due date printed before the value.
					If isCurrent Then
						output &= ImpEsp(FormatEx(CStr(installmentCount), StringResources.GetCachedString(1277054351), False, True, False, False) & "/" & FormatEx(CStr(installment), StringResources.GetCachedString(1276676991), False, True, False, False), 9, IEsp.Nenhum, 2) & _
						StringResources.GetCachedString(1276340169) & FormatEx(CStr(orderData.Value("CO_VALOR_PARCELA" & CStr(installment))), "###,###.00", False, True, False, False)
					ElseIf isPaidOnOrderDate Then
						output &= ImpEsp(FormatEx(CStr(installmentCount), StringResources.GetCachedString(1277054351), False, True, False, False) & "/" & FormatEx(CStr(installment), StringResources.GetCachedString(1276676991), False, True, False, False), 9, IEsp.Nenhum, 2) & _
						StringResources.GetCachedString(1276340003) & FormatEx(CStr(orderData.Value("CO_VALOR_PARCELA" & CStr(installment))), "###,###.00", False, True, False, False)
					Else
						output &= ImpEsp(FormatEx(CStr(installmentCount), StringResources.GetCachedString(1277054351), False, True, False, False) & "/" & FormatEx(CStr(installment), StringResources.GetCachedString(1276676991), False, True, False, False), 9, IEsp.Nenhum, 2) & _
						StringResources.GetCachedString(1276679867) & ImpEsp(CStr(orderData.Value("CO_DATA_PARCELA" & CStr(installment))), 10, IEsp.Data, 2) & _
						Space(3) & FormatEx(CStr(orderData.Value("CO_VALOR_PARCELA" & CStr(installment))), "###,###.00", False, True, False, False)
					End If
					' After slots 2 and 5 the separator is wrapped in the Normal and Compactado
					' codes; the other filled slots get the plain separator.
					If installment = 2 Or installment = 5 Then
						output &= If(useEscCodes, _textPrinter.Normal, String.Empty) & StringResources.GetCachedString(1276644595) & If(useEscCodes, _textPrinter.Compactado, String.Empty)
					Else
						output &= StringResources.GetCachedString(1276644595)
					End If
				End If
				' This step runs for filled and unfilled slots alike, so the row structure is
				' written even when CO_PARCELA_AVISTA is small. Slots 3 and 6 end their row with
				' one fragment, and slots 1, 2, 4 and 5 get a separator wrapped in printer codes
				' plus another fragment.
				If installment Mod 3 = 0 Then
					output &= StringResources.GetCachedString(1276644135)
				Else
					output &= If(useEscCodes, _textPrinter.Normal, String.Empty) & StringResources.GetCachedString(1276644595) & If(useEscCodes, _textPrinter.Compactado, String.Empty) & _
					StringResources.GetCachedString(1276679867)
				End If
			Next
			items = Nothing
			Dim itemsDatabase As BaseDadosX = AppSession.GetDatabase()
			' Items are read in CO_ORDEM order, and the branch code is quoted the same way as in
			' the order query.
			Dim itemsSql As String = "SELECT * FROM [CO_ITEM_ORCAMENTO] WHERE [CO_ORCAMENTO] = " & orderId & _
			" AND [CO_FILIAL_ORCAMENTO] = '" & Replace(branchCode, "'", "''") & "' ORDER BY CO_ORDEM"
			' The return value is ignored; the row loop below handles an empty or missing
			' recordset by checking for Nothing and EOF.
			itemsDatabase.TBExecutaSql(itemsSql, items, String.Empty, True, String.Empty, False)
			output &= If(useEscCodes, _textPrinter.LinhaNormal, String.Empty) & StringResources.GetCachedString(1276644990) & If(useEscCodes, _textPrinter.LinhaMenor, String.Empty)
			' Exactly 26 item rows are written. If there are fewer items, the remaining rows get
			' only the line fragment; items after the 26th are not printed.
			For itemLine As Integer = 1 To 26
				If items Is Nothing OrElse items.EOF Then
					output &= StringResources.GetCachedString(1276644135)
				Else
					' An item of type 1 prints its code, its name and 25 dashes instead of unit,
					' quantity and values.
					If Val(items.Value("CO_TIPO_ITEM")) = 1 Then
						output &= StringResources.GetCachedString(1276339234) & ImpEsp(CStr(items.Value(StringResources.GetCachedString(1276684478))), 5, IEsp.Texto, 2) & StringResources.GetCachedString(1276641789) & ImpEsp(CStr(items.Value("NO_PRODUTO_SERVICO")), 40, IEsp.Texto, 2) & New String("-"c, 25)
					Else
						Dim hasNoCode As Boolean = Trim(CStr(items.Value(StringResources.GetCachedString(1276645010)))) = String.Empty
						' The code is blanked when it equals one cached value; a non-blank code is
						' followed by a separator before the name.
						productCode = Trim(CStr(If(items.Value(StringResources.GetCachedString(1276684478)) = StringResources.GetCachedString(1277117206), String.Empty, items.Value(StringResources.GetCachedString(1276684478)))))
						' The name and two further columns are joined, trimmed and passed with
						' width 63; then come the unit (3), the quantity (13, with 3 as the last
						' argument), NU_FATOR_DUPLICACAO (16) and a value converted by
						' Numeros.Numero (16).
						output &= ImpEsp(productCode & If(productCode = String.Empty, String.Empty, StringResources.GetCachedString(1276641789)) & _
						Trim(CStr(items.Value("NO_PRODUTO_SERVICO") & StringResources.GetCachedString(1276644595) & items.Value(StringResources.GetCachedString(1276648922)) & StringResources.GetCachedString(1276644595) & items.Value(StringResources.GetCachedString(1277124920)))), 63, IEsp.Texto, 2) & _
						StringResources.GetCachedString(1276644595) & _
						ImpEsp(CStr(items.Value("CO_UNIDADE_PRODUTO")), 3, IEsp.Texto, 2) & _
						StringResources.GetCachedString(1276644595) & _
						ImpEsp(CStr(items.Value("NU_QTDE")), 13, IEsp.Numero, 3) & _
						StringResources.GetCachedString(1276644595) & _
						ImpEsp(CStr(items.Value("NU_FATOR_DUPLICACAO")), 16, IEsp.Numero, 2) & _
						Space(5) & _
						ImpEsp(CStr(Numeros.Numero(items.Value(StringResources.GetCachedString(1276893796)))), 16, IEsp.Numero, 2)
					End If
					output &= StringResources.GetCachedString(1276644135)
					' The cursor moves only in this branch, so once EOF is reached every later row
					' is blank.
					items.MoveNext()
				End If
			Next
			output &= StringResources.GetCachedString(1276644990)
			' The entry value is printed with " Menos" only when it is positive; for example, 150
			' gives 150 Menos, and 0 or a negative value leaves that column blank.
			output &= Space(7) & ImpEsp(Formatacao.Format(orderData.Value("NU_VALOR_LIQUIDO"), StringResources.GetCachedString(1276339247), False), 14, IEsp.Texto, 2) & _
			Space(17) & ImpEsp(If(Val(orderData.Value("CO_VALOR_ENTRADA_RA")) <= 0, String.Empty, CStr(Val(orderData.Value("CO_VALOR_ENTRADA_RA"))) & " Menos"), 14, IEsp.Texto, 2) & _
			Space(19) & ImpEsp(CStr(orderData.Value("NU_VALOR_PAGAMENTO")), 14, IEsp.Numero, 2) & _
			Space(16) & ImpEsp(CStr(orderData.Value("NU_VALOR_SALDO")), 14, IEsp.Numero, 2) & StringResources.GetCachedString(1276679682)
			paymentText = String.Empty
			' The payment lines are added only when both the accumulated and the deferred credit
			' values are above zero.
			If Numeros.Numero(orderData.Value("CO_VALOR_CREDITO_PAGAMENTO_ACUMULADO")) > 0 And Numeros.Numero(orderData.Value("CO_VALOR_CREDITO_PAGAMENTO_DIFERIDO")) > 0 Then
				paymentText = "VALOR DO PAGAMENTO EFETUADO NESTE RECIBO:     " & ReportHelper.FormatTwoDecimals(CStr(orderData.Value("CO_VALOR_CREDITO_PAGAMENTO_DIFERIDO")), String.Empty) & _
					"<br>Valor pago anteriormente ao diferido:     " & ReportHelper.FormatTwoDecimalsMasked(CStr(orderData.Value("CO_VALOR_CREDITO_PAGAMENTO_ACUMULADO")), String.Empty) & _
					StringResources.GetCachedString(1276339274)
			End If
			' Eight order values, each read with ValueDouble and the argument 9, are combined into
			' one totals line by FiscalItemRules.FormatTotalsLine.
			totalsLine = FiscalItemRules.FormatTotalsLine(orderData.ValueDouble(StringResources.GetCachedString(1276339621), 9), orderData.ValueDouble(StringResources.GetCachedString(1276339586), 9), _
				orderData.ValueDouble(StringResources.GetCachedString(1276339682), 9), orderData.ValueDouble(StringResources.GetCachedString(1276339651), 9), _
				orderData.ValueDouble(StringResources.GetCachedString(1276339489), 9), orderData.ValueDouble(StringResources.GetCachedString(1276339513), 9), _
				orderData.ValueDouble(StringResources.GetCachedString(1276339480), 9), orderData.ValueDouble(StringResources.GetCachedString(1276339576), 9), False)
			' The text block is assembled from the payment text, two order fields with one
			' fragment replaced by another, the order note when it is not blank, and the totals
			' line. Its separators are replaced, the result is wrapped by QuebraTexto at width
			' 120, and it is then split into lines on a delimiter.
			lines = Split(Replace(QuebraTexto(Replace(paymentText & If(paymentText = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & _
				Replace(CStr(orderData.Value(StringResources.GetCachedString(1276979151))), StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276644135) & _
				Replace(CStr(orderData.Value(StringResources.GetCachedString(1276644303))), StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276644135) & _
				If(Trim(CStr(orderData.Value("CO_OBSERVACAO_ORCAMENTO"))) = String.Empty, String.Empty, "OBSERVACAO DO PEDIDO: " & orderData.Value("CO_OBSERVACAO_ORCAMENTO") & StringResources.GetCachedString(1276644207) & StringResources.GetCachedString(1276644135)) & _
				totalsLine, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276829825)), 120, String.Empty, False), _
				StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276338861)), StringResources.GetCachedString(1276338861))
			' Exactly nine lines are emitted. For example, four wrapped lines give four text lines
			' plus five padding fragments, and lines after the ninth are dropped.
			For lineIndex = 0 To 8
				If UBound(lines) >= lineIndex Then output &= lines(lineIndex) & StringResources.GetCachedString(1276644135) Else output &= StringResources.GetCachedString(1276644135)
			Next
			output &= vbCrLf & If(useEscCodes, _textPrinter.LinhaNormal, String.Empty) & StringResources.GetCachedString(1276644135) & If(useEscCodes, _textPrinter.LinhaMenor, String.Empty)
			items = Nothing
			orderData = Nothing
			' With printer codes on, the output is prefixed by a run of codes so every receipt
			' starts from the same printer mode.
			result = If(useEscCodes, _textPrinter.DesNegrito & _textPrinter.DesExpandido & _textPrinter.Normal & _textPrinter.Compactado & _textPrinter.LinhaMenor, String.Empty) & output
		Catch ex As Exception
			' A failure returns an empty string, the same result as a missing order, so callers
			' cannot tell the two apart from the return value.
			Geral.ExibeErros(ex, String.Empty)
			result = String.Empty
		End Try
		Return result
	End Function
End Class
