' Builds a fixed-width text printout of one sales order and returns it as a single string. The
' order's header row is read first, and if that query yields no rows nothing else runs. Sections
' are then appended in a fixed order: header with seller and customer, footer rows, delivery
' schedule, optional variations, optional planning, and finally the internal note. The single `rs`
' recordset is reused for each section and reset to Nothing between them. `headers` and `formats`
' are passed to ReportHelper.BuildRowsText for both the heading row and every data row, so the
' columns line up.
Imports BADADOS = NORRARA.Dados
Imports BFORMATACAO = NORRARA.Formatacao
Imports BGERAL = NORRARA.Geral
Imports BNUMEROS = NORRARA.Numeros
Imports PRINTER = NORRARA.Impressao

Partial Public NotInheritable Class ReportBuilder2

	''' <summary>
	''' withPrinterCodes prepends printer control codes, includeExtraLines adds indented lines under
	''' each footer row, and includeVariations and includePlanning switch on their sections. An
	''' empty string comes back both when the order is not found and when any exception occurs.
	''' </summary>
	Public Function BuildReport2(ByVal orderId As Integer, ByVal withPrinterCodes As Boolean, ByVal includePlanning As Boolean, ByVal includeExtraLines As Boolean, ByVal includeVariations As Boolean) As String

		Try

			Dim rs As BADADOS.Recordset
			Dim headers() As String
			Dim formats() As String

			rs = Nothing
			Dim orderRs As BADADOS.Recordset = Nothing

			Dim orderDb As BADADOS.BaseDadosX = AppSession.GetDatabase()
			' Selects every order column plus an address key column from EnderecoService for the
			' client's principal address, then appends a cached fragment and the numeric order id.
			Dim orderSql As String = "SELECT *" &
			 ", " & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) &
			 StringResources.GetCachedString(1276858048) &
			 orderId
			Dim errorText As String = String.Empty
			' The return value is treated as a row count, so zero or a negative result ends the
			' build before any text exists. orderRs stays in use until the final note line.
			If orderDb.TBExecutaSql(orderSql, orderRs, errorText, True, String.Empty, False) <= 0 Then
				Return String.Empty
			End If

			Dim report As String = String.Empty

			report &= ReportHelper.BuildAddressBlock("PEDIDO DE VENDA", False, True, True, False, False, True, False, String.Empty)
			' Each header field ends with a cached separator and padding, so the fields share a
			' line until the vbCrLf after the validity date.
			report &= "NÚMERO DO PEDIDO: " & BFORMATACAO.FormatEx(CStr(orderId), StringResources.GetCachedString(1276847916), False, True, False, False) & StringResources.GetCachedString(1276644207) & Space(10)
			report &= "DATA DE EMISSÃO: " & BFORMATACAO.FormatEx(orderRs.Value("DT_HR_PEDIDO"), BFORMATACAO.FormatoDatas.DataNormal) & StringResources.GetCachedString(1276644207) & Space(10)
			report &= "VALIDADE DO PEDIDO: " & BFORMATACAO.FormatEx(orderRs.Value("VALIDADE_PEDIDO"), BFORMATACAO.FormatoDatas.DataNormal) & StringResources.GetCachedString(1276644207) & vbCrLf
			' Val turns an empty or non-numeric seller id into 0. The seller's complement is cut
			' to the 40-character mask.
			report &= "VENDEDOR: " & Val(orderRs.Value("ID_VENDEDOR")) & " - " & BFORMATACAO.FormatEx(CStr(orderRs.Value("COMPL_VEND")), New String("@"c, 40) & " ?", False, True, False, False) & StringResources.GetCachedString(1276644207) & Space(20)
			Dim rootKey As Integer = orderId
			Dim itemCount As Integer
			Dim found As Boolean = False
			' rootKey is a separate variable holding the order id for FindRootId. The
			' distinct-items count is printed only when it is above zero; otherwise the line
			' carries only the seller.
			itemCount = AccountingRules.FindRootId(rootKey, found)
			If itemCount > 0 Then
				report &= "ITENS: " & itemCount & " (DISTINTOS)"
			End If
			report = report & vbCrLf
			' CLIENTE_ID goes through Val before CInt, so an empty value becomes customer 0
			' instead of failing the conversion.
			report &= ReportHelper.BuildCustomerBlock(CInt(Val(orderRs.Value("CLIENTE_ID"))), StringResources.GetCachedString(1276829666), False, True, False, False, False, False)

			Dim footerDb As BADADOS.BaseDadosX = AppSession.GetDatabase()
			Dim footerSql As String = "SELECT * FROM PEDIDO_RODAPE " &
				"WHERE " &
				 "ID_PEDIDO=" & orderId & StringResources.GetCachedString(1276857618)

			errorText = String.Empty
			' The footer query's count is not checked. This section is printed whenever rs is set,
			' not according to how many rows came back.
			footerDb.TBExecutaSql(footerSql, rs, errorText, True, String.Empty, False)
			If Not rs Is Nothing Then
				' Titles are centred in 72 columns, while the dividers are 134 characters wide.
				report &= BFORMATACAO.CentralizaTexto(String.Empty, "RODAPÉ DO PEDIDO", 72)
				report = report & vbCrLf
				report &= New String("-"c, 134) & vbCrLf
				headers = {StringResources.GetCachedString(1276849909), StringResources.GetCachedString(1276819533), "DESCRIÇÃO/ESPECIFICAÇÃO", StringResources.GetCachedString(1276847112), "OBSERVAÇÃO INTERNA"}
				formats = {New String("@"c, 13) & " ?", New String("@"c, 25) & " ?", "0.00", StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True)}
				' Passing Nothing for the values with the heading flag set prints the column
				' titles. Data rows below pass the same headers and formats with that flag off.
				report &= ReportHelper.BuildRowsText(headers, formats, Nothing, True, True, False, 8, Nothing, False, True)
				report = report & New String("-"c, 134) & vbCrLf

				Do While Not rs.EOF

					' Each footer row runs one extra TBLerCampoTabela lookup, keyed on the order
					' and the row's NUM_ETAPA_PED. Its result is printed as text, without a
					' numeric conversion.
					report &= ReportHelper.BuildRowsText(headers, formats,
					  New String() {CStr(rs.Value(StringResources.GetCachedString(1276684478))),
						CStr(rs.Value(StringResources.GetCachedString(1276650351))),
						CStr(rs.Value(StringResources.GetCachedString(1276843879))),
						CStr(rs.Value(StringResources.GetCachedString(1276847112))),
						CStr(AppSession.GetDatabase().TBLerCampoTabela("OBS_INTERNA",
						 "PEDIDO_RODAPE",
						 CStr("ID_PEDIDO=" & orderId & " AND NUM_ETAPA_PED=" & rs.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645316)),
						 False))},
						 False, True, False, 8, Nothing, False, True)

					' Extra lines are indented 15 spaces and are written only when the trimmed
					' value is not blank. An order whose footer rows have empty NOME gets no extra
					' line for that field.
					If includeExtraLines Then

						If Trim(CStr(rs.Value("NOME"))) <> String.Empty Then
							report = report & Space(15) & Trim(CStr(rs.Value("NOME"))) & vbCrLf
						End If

						If Trim(CStr(rs.Value(StringResources.GetCachedString(1276644303)))) <> String.Empty Then
							report = report & Space(15) & Trim(CStr(rs.Value(StringResources.GetCachedString(1276644303)))) & vbCrLf
						End If
					End If


					rs.MoveNext()
				Loop

			End If


			rs = Nothing
			Dim deliveryDb As BADADOS.BaseDadosX = AppSession.GetDatabase()
			Dim deliverySql As String = "SELECT * FROM PEDIDO_ENTREGA " &
				"WHERE " &
					"ID_PEDIDO=" & orderId &
					" ORDER BY DT_ENTREGA DESC"

			errorText = String.Empty
			deliveryDb.TBExecutaSql(deliverySql, rs, errorText, True, String.Empty, False)
			' An empty delivery result sets rs to Nothing, so the whole section, heading included,
			' is left out. Rows arrive newest delivery date first because of the DESC ordering.
			If rs.RecordCount <= 0 Then rs = Nothing

			If Not rs Is Nothing Then

				report &= New String("="c, 134) & vbCrLf

				report &= BFORMATACAO.CentralizaTexto(String.Empty, "PROGRAMAÇÃO DAS ENTREGAS", 72)
				report = report & vbCrLf

				report &= New String("-"c, 134) & vbCrLf

				headers = {StringResources.GetCachedString(1276849909), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276857294), "OBSERVAÇÃO/CONDIÇÕES DE ENTREGA"}
				formats = {New String("@"c, 13) & " ?",
				 New String("@"c, 40) & " ?",
				 StringResources.GetCachedString(1276829189),
				 New String("@"c, 40) & " ?"}

				report &= ReportHelper.BuildRowsText(headers, formats, Nothing, True, True, False, 8, Nothing, False, True)

				report = report & New String("-"c, 134) & vbCrLf

				Do While Not rs.EOF

					' DT_PREVISAO_ENTREGA is printed through CStr as it comes from the recordset,
					' with no date formatting as used in the header.
					report &= ReportHelper.BuildRowsText(headers, formats,
					 New String() {CStr(rs.Value(StringResources.GetCachedString(1276684478))),
						CStr(rs.Value("DT_PREVISAO_ENTREGA")),
						CStr(rs.Value(StringResources.GetCachedString(1276857092))),
						CStr(rs.Value(StringResources.GetCachedString(1276650351)))},
					 False, True, False, 8, Nothing, False, True)

					rs.MoveNext()
				Loop

			End If


			' The reset before the optional block means a skipped variation section leaves rs as
			' Nothing for the planning query.
			rs = Nothing

			If includeVariations Then

				Dim variationDb As BADADOS.BaseDadosX = AppSession.GetDatabase()
				Dim variationSql As String = "SELECT * FROM PEDIDO_VARIACAO " &
					"WHERE " &
						 "ID_PEDIDO=" & orderId & StringResources.GetCachedString(1276856345)
				errorText = String.Empty
				' Unlike the footer section, the variation section is printed only when the query
				' reports more than zero rows.
				If variationDb.TBExecutaSql(variationSql, rs, errorText, True, String.Empty, False) > 0 Then

					report &= New String("="c, 134) & vbCrLf
					report &= BFORMATACAO.CentralizaTexto(String.Empty, "ESPECIFICAÇÕES VARIÁVEIS", 72)
					report = report & vbCrLf
					report = report & New String("-"c, 134) & vbCrLf
					Dim variationHeaders() As String = {"NÚMERO VARIAÇÃO", "SEQ.", "DESCRIÇÃO", StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276847112)}
					Dim variationFormats As String() = {New String("@"c, 13) & " ?",
					 New String("@"c, 13) & " ?",
					 New String("@"c, 40) & " ?",
					 "0.00",
					 StringResources.GetCachedString(1276856608) & ReportHelper.BuildPaddedUnitText(False, True)}

					report &= ReportHelper.BuildRowsText(variationHeaders, variationFormats, Nothing, True, True, False, 8, Nothing, False, True)

					report &= New String("-"c, 134) & vbCrLf

					Do While Not rs.EOF

						' VL_ESPECIFICACAO is converted to a number with ValEx, back to text, and
						' then passed to FormatUnitCell. A blank value therefore shows as a
						' formatted zero rather than an empty cell.
						report &= ReportHelper.BuildRowsText(variationHeaders, variationFormats,
						 New String() {CStr(rs.Value(StringResources.GetCachedString(1276684478))),
							CStr(rs.Value("ID_ETAPA_VARIAVEL")),
							CStr(rs.Value("NUM_VARIACAO")),
							CStr(rs.Value(StringResources.GetCachedString(1276843879))),
							ReportHelper.FormatUnitCell(CStr(BNUMEROS.ValEx(rs.Value("VL_ESPECIFICACAO"))), String.Empty, True)},
						 False, True, False, 8, Nothing, False, True)

						rs.MoveNext()
					Loop

				End If

				' Cleared here so the planning query starts from an empty recordset variable.
				rs = Nothing

			End If

			Dim planningDb As BADADOS.BaseDadosX = AppSession.GetDatabase()
			Dim planningSql As String = "SELECT * FROM VW_PEDIDO_ENTREGA_PLANEJ " &
				"WHERE " &
					 "ID_PEDIDO=" & orderId & StringResources.GetCachedString(1276859951)
			errorText = String.Empty
			' The planning query runs even when includePlanning is False. Its rows are printed
			' only when the recordset is set and the flag is on.
			planningDb.TBExecutaSql(planningSql, rs, errorText, True, String.Empty, False)
			If (Not rs Is Nothing) And includePlanning Then

				report &= New String("="c, 134) & vbCrLf


				report &= BFORMATACAO.CentralizaTexto(String.Empty, "INFORMAÇÕES DO PLANEJAMENTO E CRONOGRAMA DE ENTREGA", 72)

				report &= vbCrLf


				report &= New String("-"c, 134) & vbCrLf


				headers = {StringResources.GetCachedString(1276849909),
					StringResources.GetCachedString(1276857294),
					StringResources.GetCachedString(1276847112),
					StringResources.GetCachedString(1276846250),
					StringResources.GetCachedString(1276859970),
					StringResources.GetCachedString(1276859991),
					StringResources.GetCachedString(1276860320),
					StringResources.GetCachedString(1276860340),
					StringResources.GetCachedString(1276860295)}
				' Nine formats match the nine headers one-to-one. A changed column count must be
				' applied to the headers, the formats and the value array in the loop below.
				formats = {New String("@"c, 13) & " ?",
				StringResources.GetCachedString(1276829189),
				StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True),
				StringResources.GetCachedString(1276827944),
				New String("@"c, 27) & " ?",
				StringResources.GetCachedString(1276829225),
				New String("@"c, 26) & " ?",
				StringResources.GetCachedString(1276829242),
				StringResources.GetCachedString(1276829242)}
				report &= ReportHelper.BuildRowsText(headers, formats, Nothing, True, True, False, 8, Nothing, False, True)

				report &= New String("-"c, 134) & vbCrLf

				Do While Not rs.EOF

					report &= ReportHelper.BuildRowsText(headers, formats,
					  New String() {CStr(rs.Value(StringResources.GetCachedString(1276684478))),
						CStr(rs.Value(StringResources.GetCachedString(1276857092))),
						CStr(rs.Value(StringResources.GetCachedString(1276847112))),
						CStr(rs.Value(StringResources.GetCachedString(1276685353))),
						CStr(rs.Value(StringResources.GetCachedString(1276847263))),
						CStr(rs.Value(StringResources.GetCachedString(1276645170))),
						CStr(rs.Value(StringResources.GetCachedString(1276860310))),
						CStr(rs.Value(StringResources.GetCachedString(1276824581))),
						CStr(rs.Value(StringResources.GetCachedString(1276824596)))},
					  False, True, False, 8, Nothing, False, True)

					rs.MoveNext()
				Loop

			End If

			' This closing divider is written in every case, even when every optional section was
			' skipped.
			report = report & New String("-"c, 134) & vbCrLf

			' The internal note comes from the order header row read at the start, not from the
			' footer table.
			report &= "OBSERVAÇÃO INTERNA: " & orderRs.Value(StringResources.GetCachedString(1276644303)) & vbCrLf


			If withPrinterCodes Then
				' Printer codes go before the whole text, so they come ahead of the header block.
				' _printer is a field of the class.
				report = _printer.LinhaNormal & _printer.Compactado & report
			End If

			orderRs = Nothing
			rs = Nothing

			Return report

		Catch ex As Exception

			' Errors are shown through ExibeErros and not rethrown, so callers only see the empty
			' result.
			BGERAL.ExibeErros(ex, String.Empty)
			Return String.Empty

		End Try

	End Function

End Class
