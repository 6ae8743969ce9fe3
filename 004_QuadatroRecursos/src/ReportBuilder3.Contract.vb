' Builds three HTML report pages for one contract, identified by a company number and a contract
' year, and returns each page as the string produced by XHtml.GeraHtmlPaginadoDoc. Each public
' function gets its own BaseDadosX from AppSession.GetDatabase and first loads the joined
' Contratao/Cliente header row. If that query returns nothing, the function returns an empty
' string; otherwise it reads a second recordset of items, installments or cost-centre lines. The
' functions share no state, so they can be called in any order. Much of the markup and many column
' names come from StringResources.GetCachedString by numeric key.
Imports NORRARA.Formatacao
Imports NORRARA
Imports NORRARA.Dados


Partial Public NotInheritable Class ReportBuilder3

	''' <summary>
	''' Produces the kits intention report: a client header built from the first row of the header
	''' query, then an item table built from a second query. Returns "" when the header query yields
	''' no row.
	''' </summary>
	Public Function BuildRecordPage( _
	ByVal av_anocontrato As String, _
	ByVal av_nrabertura As Integer _
	) As String

		Dim rsx As Recordset = Nothing

		Dim TX As String
		Dim CG As BaseDadosX
		Dim TB As String
		Dim resp As String
		Dim iX As Short
		Dim U As String

		CG = AppSession.GetDatabase()

		' The year goes through Val and then CLng, so "2021" and " 2021" both give 2021, "2021x"
		' gives 2021, and an empty or non-numeric year gives 0. The company number is compared
		' with Contratao.idEmpresa.
		TB = "select * from Contratao, Cliente where" & _
		" Contratao.idEmpresa = " & av_nrabertura & _
		" and Contratao.AnoContrato =" & CLng(Val(av_anocontrato)) & _
		" and Contratao.IdCliente = Cliente.IdCliente"

		U = ""
		' A result of zero or less is treated as "nothing to report", so rsx is read only after at
		' least one row came back. Only the current (first) row is used for every header field
		' below.
		If CG.TBExecutaSql(TB, rsx, U, True, "", False) <= 0 Then
			Return ""
		End If

		TX = ReportHelper.BuildAddressBlock("RELATÓRIO DE LEVANTAMENTO DE INTENÇÃO DE KITS", True, False, True, True, False, True, False, "")
		TX = TX & "<hr align=""center"" width=""100%"" size=""1"">"

		' The process number is av_nrabertura, a slash, then the stored NrAbertura passed through
		' ImpEsp with arguments 10, 3, 2.
		TX = TX & "<p align=""center"">PROCESSO VALNOVAN Nº" & _
		av_nrabertura & _
		"/" & NORRARA.Formatacao.ImpEsp(rsx.Value("NrAbertura"), 10, 3, 2) & StringResources.GetCachedString(1276334233)

		TX = TX & StringResources.GetCachedString(1276334318)

		' Val turns a stored id such as "00042" into 42 before it is printed.
		TX = TX & "<p>CLIENTE:" & Val(rsx.Value("IdCliente")) & " " & _
		rsx.Value("Nome") & _
		"</p>"

		' The second field, with its separator fragment, is added only when it is non-empty, so an
		' empty value leaves no stray separator.
		TX = TX & StringResources.GetCachedString(1276334300) & rsx.Value(StringResources.GetCachedString(1276679521)) & _
		If(rsx.Value(StringResources.GetCachedString(1276679533)) = "", "", _
		StringResources.GetCachedString(1276651139) & rsx.Value(StringResources.GetCachedString(1276679533)))

		TX = TX & If(rsx.ValueStr(StringResources.GetCachedString(1276682164)) = "", "", _
		StringResources.GetCachedString(1276330106) & rsx.ValueStr(StringResources.GetCachedString(1276682164))) & _
		StringResources.GetCachedString(1276334127) & rsx.Value(StringResources.GetCachedString(1276681375)) & "</p>"

		' Reads the Obs of the client's principal address through EnderecoService, using the
		' numeric IdCliente. After Trim, a blank note leaves resp as "" and adds nothing to the
		' page.
		resp = Trim(AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(rsx.Value("IdCliente"))), EnderecoService.TipoRegistro.Principal).Obs)
		If resp <> "" Then
			resp = "<p>" & resp & StringResources.GetCachedString(1276334099)
		End If

		TX = TX & StringResources.GetCachedString(1276680402) & rsx.Value(StringResources.GetCachedString(1277120619)) & resp & "</p>" & _
		StringResources.GetCachedString(1276680224) & rsx.Value(StringResources.GetCachedString(1276647899)) & "</p>" & _
		StringResources.GetCachedString(1276680240) & rsx.Value(StringResources.GetCachedString(1276647716)) & _
		StringResources.GetCachedString(1276334176) & _
		NORRARA.Formatacao.Formata_CEP(rsx.Value(StringResources.GetCachedString(1276647729)), False) & _
		StringResources.GetCachedString(1276334192) & _
		rsx.Value(StringResources.GetCachedString(1276647743)) & _
		"</p>"

		' Codpj equal to 1 selects CPF formatting and its label. Any other value, including a
		' blank that Val turns into 0, selects CNPJ formatting. The technical contact is appended
		' in both branches.
		TX = TX & _
		If(Val(rsx.Value("Codpj")) = 1, StringResources.GetCachedString(1276680332) & NORRARA.Formatacao.Formata_CPF(rsx.Value("CPF_CNPJ")) & StringResources.GetCachedString(1276334497) & _
		rsx.Value("ContatoTecnico"), StringResources.GetCachedString(1276680426) & _
		NORRARA.Formatacao.Formata_CNPJ(rsx.Value("CPF_CNPJ")) & StringResources.GetCachedString(1276334151) & _
		rsx.Value("ContatoTecnico")) & _
		"</p>"

		Dim rs1 As Recordset = Nothing
		TX = TX & StringResources.GetCachedString(1276679588)

		Dim CG1 As BaseDadosX
		CG1 = AppSession.GetDatabase()
		TB = StringResources.GetCachedString(1276329218) & av_nrabertura & _
		StringResources.GetCachedString(1277131255) & CLng(Val(av_anocontrato)) & _
		StringResources.GetCachedString(1276334512)

		U = ""
		' The result count is not checked here; the loop below reads rs1 directly.
		CG1.TBExecutaSql(TB, rs1, U, True, "", False)

		TX = TX & StringResources.GetCachedString(1276329283)
		TX = TX & StringResources.GetCachedString(1276334489)
		TX = TX & StringResources.GetCachedString(1276324747)
		TX = TX & StringResources.GetCachedString(1276324844)
		TX = TX & StringResources.GetCachedString(1276324814)
		TX = TX & StringResources.GetCachedString(1276324723)
		TX = TX & StringResources.GetCachedString(1276324690)
		' Opens a spacer row ahead of the first item.
		TX = TX & "<tr><td colspan=""5"" class=""tabela_produtos"">&nbsp;"

		iX = 0
		Do While rs1.EOF = False
			iX = iX + 1
			' ITEM 2 gives one full-width row holding only the description. ITEM 1 writes nothing.
			' Any other value, including blank (Val gives 0), writes four detail rows followed by
			' a new spacer row.
			If Val(rs1.Value("ITEM")) = 2 Then
				TX = TX & "<tr><td colspan=""5"" align=""left"">" & NORRARA.Formatacao.ImpEsp(rs1.Value(StringResources.GetCachedString(1276857142)), 40, 0, 2) & "</td></tr>"
			Else
				If Val(rs1.Value("ITEM")) = 1 Then
				Else
					If Trim(rs1.Value("ObsItem")) <> "" Then
					End If
					TX = TX & StringResources.GetCachedString(1276324144) & rs1.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276679197)
					TX = TX & StringResources.GetCachedString(1276324121) & rs1.Value(StringResources.GetCachedString(1276857142)) & _
					StringResources.GetCachedString(1276644595) & rs1.Value(StringResources.GetCachedString(1276648922)) & _
					StringResources.GetCachedString(1276644595) & rs1.Value(StringResources.GetCachedString(1277124920)) & _
					StringResources.GetCachedString(1276679197)
					TX = TX & StringResources.GetCachedString(1276324188) & rs1.Value(StringResources.GetCachedString(1276843879)) & StringResources.GetCachedString(1276679197)
					' The fourth detail row prints a numeric field through ImpEsp with arguments
					' 10, 1, 2.
					TX = TX & StringResources.GetCachedString(1276327552) & NORRARA.Formatacao.ImpEsp(rs1.Value(StringResources.GetCachedString(1276847112)), 10, 1, 2) & StringResources.GetCachedString(1276679197)

					TX = TX & "<tr><td colspan=""5"" class=""tabela_produtos"">&nbsp;"

				End If
			End If
			' MoveNext must stay inside the loop; without it EOF never becomes True.
			rs1.MoveNext()
		Loop
		rs1 = Nothing
		TX = TX & StringResources.GetCachedString(1276681624)
		' The closing block still reads a field from rsx, so the header recordset is released only
		' after this line.
		TX = TX & StringResources.GetCachedString(1276334373) & rsx.Value(StringResources.GetCachedString(1276644303)) & StringResources.GetCachedString(1276679588)
		TX = TX & StringResources.GetCachedString(1276334341)
		TX = TX & StringResources.GetCachedString(1276337800)

		rsx = Nothing

		' Wraps the body with the "rel_proposta" layout id, the same one BuildDetailedPage uses.
		Return XHtml.GeraHtmlPaginadoDoc("rel_proposta", TX, 8, 0, "", "", "", StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, "")
	End Function

	''' <summary>
	''' Produces the contracting proposal report, accumulating the HTML in the function's own name.
	''' Exit Function returns the value held at that moment, which is "" when the header query
	''' fails.
	''' </summary>
	Public Function BuildDetailedPage( _
	ByVal av_anocontrato As String, _
	ByVal av_nrabertura As Integer
	) As String

		Dim rs As Recordset = Nothing
		Dim CG As BaseDadosX
		Dim TB As String
		Dim resp As String
		Dim i As Integer
		Dim U As String

		CG = AppSession.GetDatabase()
		' Uses the same header query and year conversion as BuildRecordPage.
		TB = "select * from Contratao, Cliente where" & _
		" Contratao.idEmpresa = " & av_nrabertura & _
		" and Contratao.AnoContrato =" & CLng(Val(av_anocontrato)) & _
		" and Contratao.IdCliente = Cliente.IdCliente"
		U = ""
		If CG.TBExecutaSql(TB, rs, U, True, "", False) <= 0 Then
			BuildDetailedPage = ""
			Exit Function
		End If

		BuildDetailedPage = ReportHelper.BuildAddressBlock("RELATÓRIO DE PROPOSTA DE CONTRATAÇÃO", True, False, True, True, False, True, False, "")
		BuildDetailedPage = BuildDetailedPage & "<hr align=""center"" width=""100%"" size=""1"">"

		BuildDetailedPage = BuildDetailedPage & StringResources.GetCachedString(1276338103) & _
		av_nrabertura & _
		"/" & NORRARA.Formatacao.ImpEsp(rs.Value("NrAbertura"), 10, 3, 2) & StringResources.GetCachedString(1276334233)

		BuildDetailedPage = BuildDetailedPage & StringResources.GetCachedString(1276334318)

		BuildDetailedPage = BuildDetailedPage & "<p>CLIENTE:" & Val(rs.Value("IdCliente")) & " " & _
		rs.Value("Nome") & _
		"</p>"

		BuildDetailedPage = BuildDetailedPage & StringResources.GetCachedString(1276334300) & rs.Value(StringResources.GetCachedString(1276679521)) & _
		If(rs.Value(StringResources.GetCachedString(1276679533)) = "", "", _
		StringResources.GetCachedString(1276651139) & rs.Value(StringResources.GetCachedString(1276679533)))

		BuildDetailedPage = BuildDetailedPage & If(rs.ValueStr(StringResources.GetCachedString(1276682164)) = "", "", _
		StringResources.GetCachedString(1276330106) & rs.ValueStr(StringResources.GetCachedString(1276682164))) & _
		StringResources.GetCachedString(1276334127) & rs.Value(StringResources.GetCachedString(1276681375)) & "</p>"

		resp = Trim(AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(rs.Value("IdCliente"))), EnderecoService.TipoRegistro.Principal).Obs)
		If resp <> "" Then
			resp = "<p>" & resp & StringResources.GetCachedString(1276334099)
		End If

		BuildDetailedPage = BuildDetailedPage & StringResources.GetCachedString(1276680402) & rs.Value(StringResources.GetCachedString(1277120619)) & resp & "</p>" & _
		StringResources.GetCachedString(1276680224) & rs.Value(StringResources.GetCachedString(1276647899)) & "</p>" & _
		StringResources.GetCachedString(1276680240) & rs.Value(StringResources.GetCachedString(1276647716)) & _
		StringResources.GetCachedString(1276334176) & _
		NORRARA.Formatacao.Formata_CEP(rs.Value(StringResources.GetCachedString(1276647729)), False) & _
		StringResources.GetCachedString(1276334192) & _
		rs.Value(StringResources.GetCachedString(1276647743)) & _
		"</p>"

		BuildDetailedPage = BuildDetailedPage & _
		If(Val(rs.Value("Codpj")) = 1, StringResources.GetCachedString(1276680332) & NORRARA.Formatacao.Formata_CPF(rs.Value("CPF_CNPJ")) & StringResources.GetCachedString(1276334497) & _
		rs.Value("ContatoTecnico"), StringResources.GetCachedString(1276680426) & _
		NORRARA.Formatacao.Formata_CNPJ(rs.Value("CPF_CNPJ")) & StringResources.GetCachedString(1276334151) & _
		rs.Value("ContatoTecnico")) & _
		"</p>"

		BuildDetailedPage = BuildDetailedPage & StringResources.GetCachedString(1276679588)

		' At most 36 installments are considered. The real count comes from a header field tested
		' inside the loop.
		Dim mMaximo As Integer = 36
		BuildDetailedPage = BuildDetailedPage & StringResources.GetCachedString(1276330347)
		BuildDetailedPage = BuildDetailedPage & StringResources.GetCachedString(1276333818)
		BuildDetailedPage = BuildDetailedPage & StringResources.GetCachedString(1276680178)

		Dim rsMens As Recordset = Nothing
		Dim CGMens As BaseDadosX
		CGMens = AppSession.GetDatabase()
		Dim TBMens As String
		' The second query supplies the columns for installments after the twelfth; it filters on
		' the numeric year and the company number.
		TBMens = StringResources.GetCachedString(1277134500) & CLng(Val(av_anocontrato)) & StringResources.GetCachedString(1277079195) & av_nrabertura
		U = ""
		CGMens.TBExecutaSql(TBMens, rsMens, U, True, "", False)

		' For a count of 15, installments 1–12 read D1..D12 and VRD1..VRD12 from the header row
		' rs, 13–15 read D13..D15 and VRD13..VRD15 from rsMens, and 16–36 write nothing.
		For i = 1 To mMaximo
			If i <= Val(rs.Value(StringResources.GetCachedString(1277124328))) Then
				If i > 12 Then
					' The label is i formatted as "999", then "º  MENSALIDADE ", then i formatted
					' as "000". When that installment's D column is zero, 0 replaces i, so i = 14
					' gives "014", or "000" if D14 is 0. The label is passed through ImpEsp with
					' arguments 10, 0, 2 and then trimmed.
					BuildDetailedPage = BuildDetailedPage & StringResources.GetCachedString(1276337981) & _
					Trim(NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.FormatEx(i, "999", False, True, False, False) & "º  MENSALIDADE " & _
					NORRARA.Formatacao.FormatEx(If(Val(rsMens.Value("D" & i)) = 0, 0, i), "000", False, True, False, False), 10, 0, 2)) & _
					StringResources.GetCachedString(1276337939) & NORRARA.Formatacao.ImpEsp(rsMens.Value("VRD" & i), 10, 3, 2) & _
					StringResources.GetCachedString(1276338018) & _
					NORRARA.Formatacao.FormatEx(rsMens.Value("D" & i), StringResources.GetCachedString(1276324517), False, True, False, False) & _
					StringResources.GetCachedString(1276679197)
				Else
					' This branch matches the one above, but reads the first twelve installments
					' from the header row instead of rsMens.
					BuildDetailedPage = BuildDetailedPage & StringResources.GetCachedString(1276337981) & _
					Trim(NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.FormatEx(i, "999", False, True, False, False) & "º  MENSALIDADE " & _
					NORRARA.Formatacao.FormatEx(If(Val(rs.Value("D" & i)) = 0, 0, i), "000", False, True, False, False), 10, 0, 2)) & _
					StringResources.GetCachedString(1276337939) & NORRARA.Formatacao.ImpEsp(rs.Value("VRD" & i), 10, 3, 2) & _
					StringResources.GetCachedString(1276338018) & _
					NORRARA.Formatacao.FormatEx(rs.Value("D" & i), StringResources.GetCachedString(1276324517), False, True, False, False) & _
					StringResources.GetCachedString(1276679197)
				End If
				' The extra fragment follows each even-numbered installment (2, 4, 6…). With an
				' odd count, the last installment is followed directly by the closing fragment
				' after the loop.
				If (i Mod 2) = 0 Then
					BuildDetailedPage = BuildDetailedPage & StringResources.GetCachedString(1276845538)
				End If
			End If
		Next

		rsMens = Nothing

		BuildDetailedPage = BuildDetailedPage & StringResources.GetCachedString(1276845554)
		BuildDetailedPage = BuildDetailedPage & StringResources.GetCachedString(1276334341)

		rs = Nothing

		Return XHtml.GeraHtmlPaginadoDoc("rel_proposta", BuildDetailedPage, 8, 0, "", "", "", StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, "")
	End Function

	''' <summary>
	''' Produces the rental statement: a sentence naming the contract and client, one table row per
	''' cost-centre line, and summary rows for totals, the index value and the monthly fee.
	''' </summary>
	Public Function BuildStatementPage( _
	ByVal av_anocontrato As String, _
	ByVal av_nrabertura As Integer
	) As String

		Dim rs1 As Recordset = Nothing
		Dim rs As Recordset = Nothing
		BuildStatementPage = ""

		Dim CG As BaseDadosX
		Dim TB, resp As String

		CG = AppSession.GetDatabase()
		' The start of the header query comes from a resource string; the filter on year and
		' client join matches the other two pages.
		TB = StringResources.GetCachedString(1276338033) & av_nrabertura & _
		" and Contratao.AnoContrato =" & CLng(Val(av_anocontrato)) & _
		" and Contratao.IdCliente = Cliente.IdCliente"
		resp = ""
		If CG.TBExecutaSql(TB, rs, resp, True, "", False) <= 0 Then
			BuildStatementPage = ""
			Exit Function
		End If

		Dim CG1 As BaseDadosX
		Dim TB1 As String
		CG1 = AppSession.GetDatabase()
		' Here the year is compared as a quoted text value, with each ' doubled to '', and not as
		' the number used in the header query. Rows come back sorted by orderBy.
		TB1 = "select * from cte_ccusto where IdEmpresa = " & av_nrabertura & _
		" and AnoContrato = '" & Replace(av_anocontrato, "'", "''") & "'" & _
		" order by orderBy"

		resp = ""
		CG1.TBExecutaSql(TB1, rs1, resp, True, "", False)

		' The year is printed exactly as passed, while the client id is printed after Val.
		BuildStatementPage = BuildStatementPage & StringResources.GetCachedString(1276337507) & av_nrabertura & _
		StringResources.GetCachedString(1276685616) & av_anocontrato & StringResources.GetCachedString(1276337525) & _
		rs.Value("Nome") & " (" & Val(rs.Value("IdCliente")) & _
		"). OS VALORES ABAIXO INDICADOS REFEREM-SE A ITEM DE EQUIPAMENTOS E/OU SERVIÇOS RELATIVOS A "

		BuildStatementPage = BuildStatementPage & StringResources.GetCachedString(1276337484)
		BuildStatementPage = BuildStatementPage & StringResources.GetCachedString(1276336876)

		Dim vVTotal As Double = 0

		' Each row shows the code, the description, the quantity, the unit value and a line total
		' equal to unit value × QTD. For example, QTD 4 and unit value 2.5 give 10.
		Do While rs1.EOF = False

			BuildStatementPage = BuildStatementPage & StringResources.GetCachedString(1277060230) & _
			NORRARA.Formatacao.ImpEsp(rs1.Value(StringResources.GetCachedString(1276684478)), 13, 0, 2) & _
			StringResources.GetCachedString(1276884544) & _
			NORRARA.Formatacao.ImpEsp(rs1.Value(StringResources.GetCachedString(1276857142)), 40, 0, 2) & _
			StringResources.GetCachedString(1276336663) & _
			ReportHelper.FormatQuantityCell(CStr(rs1.ValueDouble("QTD", 9)), "", True) & _
			StringResources.GetCachedString(1276336758) & _
			ReportHelper.FormatUnitCell(CStr(rs1.ValueDouble(StringResources.GetCachedString(1276847112), 9)), "", True) & _
			StringResources.GetCachedString(1276336758) & _
			ReportHelper.FormatTwoDecimals(CStr(rs1.ValueDouble(StringResources.GetCachedString(1276847112), 9) * rs1.ValueDouble("QTD", 9)), "") & _
			"</td></tr>"

			' Each line adds Math.Round(|other field − QTD| × unit value, 2). For example, 10 and
			' 7 with unit value 3.5 add 10.5. Each term is rounded before it is summed, and
			' Math.Round rounds halves to even, so 0.125 becomes 0.12.
			vVTotal = vVTotal + Math.Round(Math.Abs(rs1.ValueDouble(StringResources.GetCachedString(1276854141), 9) - rs1.ValueDouble("QTD", 9)) * rs1.ValueDouble(StringResources.GetCachedString(1276847112), 9), 2)

			rs1.MoveNext()

		Loop

		' The first summary row shows a header field plus vVTotal; the next row shows vVTotal
		' alone.
		BuildStatementPage = BuildStatementPage & StringResources.GetCachedString(1276336720) & _
		ReportHelper.FormatTwoDecimals(CStr(rs.ValueDouble(StringResources.GetCachedString(1277124150), 9) + vVTotal), "") & "</td></tr>"
		BuildStatementPage = BuildStatementPage & StringResources.GetCachedString(1276337130) & _
		ReportHelper.FormatTwoDecimals(CStr(vVTotal), "") & "</td></tr>"

		' VIgpm wins when it is positive, and Vinpc is shown only when VIgpm is not. When neither
		' is positive, no index row is written.
		If rs.ValueDouble("VIgpm", 9) > 0 Then
			BuildStatementPage = BuildStatementPage & StringResources.GetCachedString(1276336899) & _
			ReportHelper.FormatTwoDecimals(CStr(rs.ValueDouble("VIgpm", 9)), "") & "</td></tr>"
		ElseIf rs.ValueDouble("Vinpc", 9) > 0 Then
			BuildStatementPage = BuildStatementPage & StringResources.GetCachedString(1276336991) & _
			ReportHelper.FormatTwoDecimals(CStr(rs.ValueDouble("Vinpc", 9)), "") & "</td></tr>"
		End If

		' The monthly fee row is written in every case, even when the value is zero.
		BuildStatementPage = BuildStatementPage & StringResources.GetCachedString(1276336383) & _
		ReportHelper.FormatTwoDecimals(CStr(rs.ValueDouble("VrMensalidade", 9)), "") & "</td></tr>"

		BuildStatementPage = BuildStatementPage & StringResources.GetCachedString(1276681624)

		rs1 = Nothing
		rs = Nothing

		' Uses the "rel_demoLocacao" layout id and passes a resource string as the seventh
		' argument, where the other two pages pass "".
		Return XHtml.GeraHtmlPaginadoDoc( _
		"rel_demoLocacao", _
		BuildStatementPage, _
		8, _
		0, _
		"", _
		"", _
		StringResources.GetCachedString(1276336217), _
		StringResources.GetCachedString(1276679601), _
		StringResources.GetCachedString(1276679558), _
		False, _
		False, _
		False, _
		False, _
		"" _
		)
	End Function

End Class
