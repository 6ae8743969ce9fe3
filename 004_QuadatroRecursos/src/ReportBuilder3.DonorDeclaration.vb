' Builds an HTML declaration and receipt document for one donor from cached text fragments. It
' first loads the donor's record by code and name, then appends three HTML blocks to a single
' string, mixing record fields, the session entity's address fields and dates. Two resource images
' are embedded as base64 HTML: one goes into the page footer and one replaces a placeholder
' fragment in the body. The result is paginated by GeraHtmlPaginadoDoc, and any exception is
' reported and yields an empty string.
Partial Public NotInheritable Class ReportBuilder3
	''' <summary>
	''' Returns an empty string both when no record is found and when an error occurs, so callers
	''' cannot tell the two cases apart.
	''' </summary>
	Public Function BuildReceiptHtml(donorName As String, donorCode As Integer) As String
		Try
			Dim recordset As NORRARA.Dados.Recordset = Nothing
			' TBExecutaSql fills recordset by reference, and a count of zero or less ends the
			' method early. Single quotes in the name are doubled so it fits inside a quoted SQL
			' literal.
			If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276330627) & donorCode & StringResources.GetCachedString(1276329645) & Replace(donorName, "'", "''") & StringResources.GetCachedString(1276645316), recordset, String.Empty, True, String.Empty, False) <= 0 Then Return String.Empty
			' When this flag matches, day, month, year and amount print placeholder fragments
			' instead of real values, leaving the form to be filled in by hand.
			Dim blankFields As Boolean = (AppSession.Session.FeatureFlags.vvu() = StringResources.GetCachedString(1276652714))
			Dim html As String = String.Empty
			' The amount is read once and reused for both the formatted number and the amount in
			' words.
			Dim monthlyAmount As Double = recordset.ValueDouble(StringResources.GetCachedString(1277124178), 9)
			html &= StringResources.GetCachedString(1276338826)
			html &= StringResources.GetCachedString(1276338733)
			' The declaration date is the latest of today and two record dates. For example, if
			' one record date falls five days after today, that later date is used.
			Dim declarationDate As Date = Now.Date
			If declarationDate < recordset.ValueDate(StringResources.GetCachedString(1277124569)) Then declarationDate = recordset.ValueDate(StringResources.GetCachedString(1277124569))
			If declarationDate < recordset.ValueDate(StringResources.GetCachedString(1276822729)) Then declarationDate = recordset.ValueDate(StringResources.GetCachedString(1276822729))
			' The month name comes from MonthName, so it follows the current culture, and LCase
			' lowers its case.
			html &= StringResources.GetCachedString(1276338771) & donorCode & StringResources.GetCachedString(1276338944) & donorName & StringResources.GetCachedString(1276338958) &
				If(blankFields, StringResources.GetCachedString(1276338416), declarationDate.Day) & StringResources.GetCachedString(1277069867) &
				If(blankFields, StringResources.GetCachedString(1276338431), LCase(MonthName(declarationDate.Month))) & StringResources.GetCachedString(1277069867) &
				If(blankFields, StringResources.GetCachedString(1276338386), declarationDate.Year) & StringResources.GetCachedString(1276338397) &
				If(blankFields, StringResources.GetCachedString(1276338233), NORRARA.Formatacao.Format(CStr(monthlyAmount), StringResources.GetCachedString(1276676894), False)) &
				StringResources.GetCachedString(1276320389) & StringResources.GetCachedString(1276678343)
			' Val means a stored "1" selects the Formata_CPF prefix and formatter; any other
			' value, including empty, selects Formata_CNPJ. Both read the same address field.
			Dim entityDocument As String = If(Val(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276893463))) = 1, StringResources.GetCachedString(1276338276) & NORRARA.Formatacao.Formata_CPF(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276893536))), StringResources.GetCachedString(1276338195) & NORRARA.Formatacao.Formata_CNPJ(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276893536))))
			Dim entityName As String = UCase(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276649654)))
			' In blank mode, 50 underscores stand in for the written-out amount.
			Dim amountInWords As String = If(blankFields, New String("_"c, 50), NORRARA.Numeros.Numero_Extenso(CStr(monthlyAmount), 0, 0, True, String.Empty))
			' This upper-cased line is built once and reused in the second and third blocks.
			Dim addressLine As String = UCase(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276651351)) & StringResources.GetCachedString(1276641789) & AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276650656)))
			html &= StringResources.GetCachedString(1276338296) &
				If(blankFields, StringResources.GetCachedString(1276338416), declarationDate.Day) & StringResources.GetCachedString(1276338256) &
				If(blankFields, StringResources.GetCachedString(1276338431), LCase(MonthName(declarationDate.Month))) & StringResources.GetCachedString(1276338601) &
				If(blankFields, StringResources.GetCachedString(1276338386), declarationDate.Year) & StringResources.GetCachedString(1276338623) &
				entityName & StringResources.GetCachedString(1276338685) & entityDocument & StringResources.GetCachedString(1276338643) &
				StringResources.GetCachedString(1276338467) & amountInWords & StringResources.GetCachedString(1276338502) &
				StringResources.GetCachedString(1276341925) & addressLine & StringResources.GetCachedString(1276879413)
			' The recipient address is assembled from record fields, plus one value looked up
			' through the session's address loader.
			Dim formattedAddress As String = NORRARA.Enderecos.MontaEnderecoMemo(CStr(recordset.Value(StringResources.GetCachedString(1277120619))), String.Empty, String.Empty, CStr(recordset.Value(StringResources.GetCachedString(1276647899))), CStr(recordset.Value(StringResources.GetCachedString(1276651351))), CStr(recordset.Value(StringResources.GetCachedString(1276650656))), CStr(recordset.Value(StringResources.GetCachedString(1276650665))), AppSession.Session.FieldValues.GetAddressLoader().sjt(recordset.ValueStr(StringResources.GetCachedString(1276651330))), StringResources.GetCachedString(1276647805), True, StringResources.GetCachedString(1276679749))
			' Unlike declarationDate, this date is never adjusted, so the third block always shows
			' the current day.
			Dim today As Date = Now.Date
			html &= StringResources.GetCachedString(1276882520)
			' LateGet resolves a Strings member by its cached name at run time, applied twice to
			' the same record value. If no public member matches, the call throws and the Catch
			' handles it. The document type follows the same 1-versus-other rule as
			' entityDocument, but uses record fields.
			html &= StringResources.GetCachedString(1276341986) &
				Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {recordset.Value(StringResources.GetCachedString(1276853852))}, Nothing, Nothing, Nothing) &
				StringResources.GetCachedString(1276679749) &
				If(Val(recordset.Value(StringResources.GetCachedString(1276682126))) = 1, StringResources.GetCachedString(1276681681) & NORRARA.Formatacao.Formata_CPF(CStr(recordset.Value(StringResources.GetCachedString(1276679439)))), StringResources.GetCachedString(1276681517) & NORRARA.Formatacao.Formata_CNPJ(CStr(recordset.Value(StringResources.GetCachedString(1276679439))))) &
				StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276341830) & formattedAddress &
				StringResources.GetCachedString(1276342203) & StringResources.GetCachedString(1276679197) & StringResources.GetCachedString(1276342161) &
				StringResources.GetCachedString(1276342053) & addressLine & StringResources.GetCachedString(1276647805) &
				today.Day & StringResources.GetCachedString(1277069867) & LCase(MonthName(today.Month)) & StringResources.GetCachedString(1276342075) &
				today.Year & StringResources.GetCachedString(1276342023) & StringResources.GetCachedString(1276342043) &
				StringResources.GetCachedString(1276895145) & StringResources.GetCachedString(1276342128) &
				Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {recordset.Value(StringResources.GetCachedString(1276853852))}, Nothing, Nothing, Nothing) &
				StringResources.GetCachedString(1276879413) & StringResources.GetCachedString(1276679197) & StringResources.GetCachedString(1276678343)
			html &= StringResources.GetCachedString(1276679588)
			html &= StringResources.GetCachedString(1276342142)
			' Every record value has been read by this point, and nothing below uses the
			' recordset.
			recordset = Nothing
			' Both images are converted with width argument 120 and differ only in the second
			' flag.
			Dim image As Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276342105), 0S)
			Dim barcodeHtml As String = NORRARA.Imagens.ConverteImagemParaBase64Html(image, False, String.Empty, 120, True)
			image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276341424), 0S)
			Dim signatureHtml As String = NORRARA.Imagens.ConverteImagemParaBase64Html(image, True, String.Empty, 120, True)
			Dim footerHtml As String = StringResources.GetCachedString(1276341386) & barcodeHtml & StringResources.GetCachedString(1276341480)
			' This must run after all blocks are appended, so that a placeholder in any block is
			' replaced by the signature image.
			html = Replace(html, StringResources.GetCachedString(1276341367), signatureHtml)
			' The footer holding the first image is passed separately, so the paginator can place
			' it on each page.
			Return NORRARA.XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276341316), html, 10, 0, String.Empty, String.Empty, footerHtml, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)
		Catch ex As Exception
			' The error is displayed before returning empty, matching the no-record result.
			NORRARA.Geral.ExibeErros(ex, String.Empty)
			Return String.Empty
		End Try
	End Function
End Class
