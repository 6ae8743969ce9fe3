''' <summary>
''' Supplies one slip type's behaviour to DataAccessBase through overrides: fixed identification
''' values, file-name text, parsing of return-file lines and the check-digit rules used to build a
''' slip. ReadTextState drives the main path. It reads the current context through ResolveContext
''' and runs its sequence through FormatNumber to get the slip number. It then assembles a barcode,
''' accepted only at 44 characters, whose check digit comes from CalculateBarcodeDigit, and cuts the
''' typeable line from the barcode parts with CalculateModulo10 digits. CalculateModulo11 serves
''' ProcessEntry through CalculateCheckDigit. Literal texts come from
''' StringResources.GetCachedString, so the same id yields the same text in different methods.
''' </summary>
Public NotInheritable Class PaymentSlip
	Inherits DataAccessBase

	Public Sub New()
		SwitchWriters(True)
	End Sub

	Public Overrides Function GetFieldText(ByVal prefix As String, ByVal sequence As Integer) As String
		' Joins the first six characters of prefix, a cached text, today's day and month (ImpZeros
		' width 2 each) and the sequence (ImpZeros width 4). A prefix shorter than six characters
		' is used whole.
		Return Left(prefix, 6) & StringResources.GetCachedString(1275701165) & NORRARA.Formatacao.ImpZeros(CStr(Microsoft.VisualBasic.Day(Today)), 2, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(Month(Today)), 2, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(sequence), 4, False, True, False)
	End Function

	Public Overrides Function GetSourceName() As String
		Return StringResources.GetCachedString(1275701178)
	End Function

	Public Overrides Function SourceKind() As DocumentKind
		Return DocumentKind.Safra
	End Function

	Public Overrides Function IsSecondaryOption() As Boolean
		Return False
	End Function

	Public Overrides Function UseFastFilter() As Boolean
		Return True
	End Function

	Public Overrides Function BuildSearchName(Optional ByVal abbreviated As Boolean = False) As String
		Return StringResources.GetCachedString(1275701126)
	End Function

	Public Overrides Function DataSourceType() As String
		Return StringResources.GetCachedString(1276649934)
	End Function

	Public Overrides Function GroupLevel() As String
		Return StringResources.GetCachedString(1276648305)
	End Function

	Public Overrides Sub SaveEntry(ByVal path As String, ByVal header As String, ByVal detail As String, ByVal trailer As String, ByVal count As Integer, ByVal append As Boolean, ByVal bankCode As String, ByVal agency As String, ByVal account As String)
		MyBase.SaveEntry(path, header, detail, trailer, count, append, bankCode, agency, account)
	End Sub

	Protected Overrides Sub ProcessQuery(ByVal line As String, ByVal segment As String, ByRef slipNumber As String, ByRef paidValue As String)
		' Reads fixed columns of a return line: characters 63-71 hold the slip number and 127-135
		' the paid value. Each is passed through So_Numeros and turned into a number and back to
		' text.
		slipNumber = CStr(NORRARA.Numeros.ValBigInt(NORRARA.Formatacao.So_Numeros(Mid(line, 63, 9), False)))
		paidValue = CStr(Val(NORRARA.Formatacao.So_Numeros(Mid(line, 127, 9), False)))
	End Sub

	Protected Overrides Sub ProcessEntry(ByVal value As String, ByVal flag As Boolean, ByRef result As String)
		result = CalculateCheckDigit(value)
	End Sub

	Protected Overrides Sub ProcessRecord(ByVal record As String, ByVal slipNumber As String, ByVal flag As Boolean, ByVal position As Short, ByRef formatted As String, ByVal agreement As String, ByVal wallet As String, ByVal account As String, ByVal amount As Double)
		' Val drops the text form of slipNumber, so "00123" becomes "123" before FormatNumber
		' sizes it again. FormatNumber uses only its first argument.
		formatted = FormatNumber(CStr(Val(slipNumber)), wallet, account, agreement, amount, flag)
	End Sub

#Region " Responsável do Banco "
	''' <summary>
	''' Weights alternate 1 and 2 and start so that the rightmost digit always gets weight 2.
	''' Products above 9 are reduced by summing their digits until one digit remains. The result is
	''' (10 - total Mod 10) Mod 10. Example "47": even length, so 4*1=4 and 7*2=14→5, total 9,
	''' result 1.
	''' </summary>
	Private Function CalculateModulo10(ByVal value As String) As Short

		Dim length As Short = Len(value)
		Dim index As Short
		Dim weight As Short

		If (length Mod 2) = 0 Then
			weight = 1
		Else
			weight = 2
		End If

		Dim product As String
		Dim digits As String = String.Empty
		Dim digitIndex As Short
		Dim digitSum As String
		Dim total As Integer
		Dim result As Short

		For index = 1 To length

			product = CStr(CDbl(weight * Val(Mid(value, index, 1))))

			Do While Val(product) > 9
				digitSum = String.Empty
				For digitIndex = 1 To Len(product)
					digitSum = CStr(CDbl(Val(digitSum) + Val(Mid(product, digitIndex, 1))))
				Next
				product = digitSum
			Loop

			digits = digits & product

			If weight = 1 Then
				weight = 2
			Else
				weight = 1
			End If

		Next index

		total = 0
		For index = 1 To Len(digits)
			total = total + Val(Mid(digits, index, 1))
		Next

		weight = total Mod 10

		If weight = 0 Then
			result = 0
		Else
			result = 10 - weight
		End If

		Return result

	End Function

	Private Function CalculateBarcodeDigit(ByVal barcode As String) As Short

		' Only a 43-character body gets a digit. Otherwise -1 comes back, and as text that is two
		' characters, so the barcode built by ReadTextState then fails its 44-character check.
		If Len(barcode) <> 43 Then
			Return -1
		End If

		Dim getValor, par2digitos As Short
		Dim sum As Double

		Dim fator As Integer = 1
		sum = 0

		' Factors run 2 to 9 from the rightmost character and wrap back to 2. Example: forty-two
		' zeros followed by "1" sums to 2, and 11-2 gives 9.
		For getValor = Len(barcode) To 1 Step -1
			fator = fator + 1
			If fator > 9 Then
				fator = 2
			End If
			sum = sum + (fator * Val(Mid(barcode, getValor, 1)))
		Next getValor

		par2digitos = 11 - (sum Mod 11)

		' A result of 10 or 11 (remainder 1 or 0) cannot be a single digit, so 1 is used instead.
		If par2digitos = 0 OrElse par2digitos = 10 OrElse par2digitos = 11 Then
			Return 1
		End If

		Return par2digitos

	End Function

	''' <summary>
	''' Retorna DAC, Módulo 11
	''' </summary>
	Private Function CalculateCheckDigit(ByVal value As String) As String
		Dim a1 As String
		a1 = CalculateModulo11(value)
		Return a1
	End Function

#End Region

#Region " Funções Internas "

	''' <summary>
	''' Every argument except number is ignored. Only the ImpZeros call with width 9 shapes the
	''' result.
	''' </summary>
	Public Function FormatNumber(ByVal number As String, ByVal wallet As String, ByVal account As String, ByVal agreement As String, ByVal amount As Double, ByVal flag As Boolean) As String
		Return NORRARA.Formatacao.ImpZeros(number, 9, False, True, False)
	End Function

	Private Function CalculateModulo11(ByVal value As String) As String

		Dim getValor As Short
		Dim ss As Short

		Dim sArrayFator As Object
		Dim arrTipo2 As Object
		Dim resto As Double

		Dim dv As String

		Dim soma As Integer
		Dim indice As Short

		' Input that is empty after So_Numeros returns "-1" instead of a digit.
		value = NORRARA.Formatacao.So_Numeros(value, False)

		If Trim(value) = String.Empty Then
			dv = CStr(-1)
		Else

			sArrayFator = New Integer() {9, 8, 7, 6, 5, 4, 3, 2}

			ReDim arrTipo2(Len(value))

			ss = 0

			' Factors 9 down to 2 are applied from the rightmost digit and repeat every eight
			' digits. Slot 0 of arrTipo2 stays unused, which is why the sum starts at index 1.
			For getValor = Len(value) To 1 Step -1
				arrTipo2(getValor) = Val(sArrayFator(ss)) * Val(Mid(value, getValor, 1))
				ss = ss + 1
				If ss > UBound(sArrayFator) Then
					ss = 0
				End If

			Next

			soma = 0

			For indice = 1 To UBound(arrTipo2)
				soma = soma + Val(arrTipo2(indice))
			Next
			resto = soma Mod 11
			' Remainders 10 and 0 share one cached text, and remainder 1 uses the same text
			' GroupLevel returns. Any other remainder gives 11 minus it. Example "3": 9*3=27, 27
			' Mod 11=5, digit "6".
			If resto = 10 Then
				dv = StringResources.GetCachedString(1276651315)
			ElseIf resto = 1 Then
				dv = StringResources.GetCachedString(1276648305)
			ElseIf resto = 0 Then
				dv = StringResources.GetCachedString(1276651315)
			Else
				dv = CStr(11 - resto)
			End If
		End If
		Return dv
	End Function

#End Region

	Protected Overrides Sub ReadRecordState(ByRef bankNumber As Short, ByRef bankCode As String, ByRef bankName As String, ByRef layoutVersion As Short, ByRef acceptance As String, ByRef slipKind As DocumentKind)
		' Fixed identification values. They do not depend on the context.
		slipKind = DocumentKind.Safra
		bankNumber = 422
		bankCode = StringResources.GetCachedString(1276963670)
		bankName = StringResources.GetCachedString(1275701245)
		layoutVersion = 1
		acceptance = StringResources.GetCachedString(1275701206)
	End Sub

	Protected Overrides Sub ReadTextState(ByRef slipNumber As String, ByRef typeableLine As String, ByRef barcode As String, ByRef agencyCode As String)

		' An empty result here skips all output, so barcode, typeableLine and agencyCode keep
		' whatever values the caller passed in.
		slipNumber = NORRARA.Formatacao.So_Numeros(FormatNumber(ResolveContext().Sequencial, ResolveContext().GetCityName(), ResolveContext().GetNeighborhood(), ResolveContext().GetFullName(), NORRARA.Numeros.ValEx(ResolveContext().GetReference(), CType(0, NORRARA.Numeros.TiposNumerosValEx)), True), False)

		If slipNumber <> String.Empty Then

			Dim evd As String
			' The balance times 100 is the amount in hundredths. It goes to ImpZeros with width
			' 10.
			Dim vztot As String = NORRARA.Numeros.ValEx(ResolveContext().GetBalance()) * 100
			vztot = NORRARA.Formatacao.ImpZeros(vztot, 10, False, True, False)

			Dim vzBanco As String
			Dim vzCodigoBanco As String = CustomerRecord.FormatDaysSinceEpoch(ResolveContext().GetBirthDate())
			' City name and neighborhood supply only their digits. Val strips leading zeros before
			' the branch is sized to five and the account to nine.
			Dim vzFilial As String = CStr(Val(NORRARA.Formatacao.So_Numeros(ResolveContext().GetCityName(), False)))
			If Len(vzFilial) < 5 Then vzFilial = NORRARA.Formatacao.ImpZeros(vzFilial, 5, False, True, False)
			Dim vzAgencia As String = CStr(Val(NORRARA.Formatacao.So_Numeros(ResolveContext().GetNeighborhood(), False)))

			Dim sequencia, pCod, vZLinhaDigitavel As String
			vzBanco = NORRARA.Formatacao.ImpZeros(ResolveContext().GetNumber(), 3, False, True, False) & StringResources.GetCachedString(1276963011)
			sequencia = vzCodigoBanco & vztot
			pCod = StringResources.GetCachedString(1276963670) & NORRARA.Formatacao.ImpZeros(vzFilial, 5, False, True, False) & NORRARA.Formatacao.ImpZeros(vzAgencia, 9, False, True, False) & slipNumber & StringResources.GetCachedString(1276649934)
			' The digit is computed over the barcode without it and then inserted right after
			' vzBanco. The order of parts must match in both lines, or the digit no longer fits
			' its position.
			evd = CalculateBarcodeDigit(vzBanco & sequencia & pCod)
			barcode = vzBanco & evd & sequencia & pCod

			If Len(barcode) = 44 Then

				typeableLine = String.Empty

				' The three fields take pCod characters 1-5 (after the bank prefix), 6-15 and the
				' last 10. They cover pCod fully only when it is 25 characters long.
				vZLinhaDigitavel = NORRARA.Formatacao.ImpZeros(ResolveContext().GetNumber(), 3, False, True, False) & StringResources.GetCachedString(1276963011) & Left(pCod, 5)
				vZLinhaDigitavel = Left(vZLinhaDigitavel, 5) & StringResources.GetCachedString(1276641373) & Right(vZLinhaDigitavel, 4)
				' Each field is passed through So_Numeros before its CalculateModulo10 digit is
				' appended, so the inserted separator text does not take part.
				typeableLine = typeableLine & vZLinhaDigitavel & CalculateModulo10(NORRARA.Formatacao.So_Numeros(vZLinhaDigitavel, False)) & StringResources.GetCachedString(1276679867)

				vZLinhaDigitavel = Mid(pCod, 6, 10)
				vZLinhaDigitavel = Left(vZLinhaDigitavel, 5) & StringResources.GetCachedString(1276641373) & Right(vZLinhaDigitavel, 5)
				typeableLine = typeableLine & vZLinhaDigitavel & CalculateModulo10(NORRARA.Formatacao.So_Numeros(vZLinhaDigitavel, False)) & StringResources.GetCachedString(1276679867)

				vZLinhaDigitavel = Right(pCod, 10)
				vZLinhaDigitavel = Left(vZLinhaDigitavel, 5) & StringResources.GetCachedString(1276641373) & Right(vZLinhaDigitavel, 5)
				typeableLine = typeableLine & vZLinhaDigitavel & CalculateModulo10(NORRARA.Formatacao.So_Numeros(vZLinhaDigitavel, False)) & StringResources.GetCachedString(1276679867)

				' The barcode check digit, then the date factor and amount, close the line in that
				' order.
				typeableLine = typeableLine & evd & StringResources.GetCachedString(1276679867)

				typeableLine = typeableLine & vzCodigoBanco & vztot

			Else
				' A barcode of the wrong length is reported and both outputs are cleared, while
				' agencyCode below is still set.
				NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275685691) & Len(barcode) & StringResources.GetCachedString(1276644135) & barcode, MsgBoxStyle.Exclamation, StringResources.GetCachedString(1275701026))
				typeableLine = String.Empty
				barcode = String.Empty

			End If

			Dim vzContaCedente As String = ResolveContext().GetNeighborhood()
			' The branch goes through ImpZeros with width 5, but the account is taken raw from the
			' neighborhood, not the digits-only value used in the barcode.
			agencyCode = NORRARA.Formatacao.ImpZeros(vzFilial, 5, False, True, False) & StringResources.GetCachedString(1276651139) & vzContaCedente

		End If

	End Sub

	Protected Overrides Sub ValidateEntry(ByVal value As String, ByVal flag As Boolean, ByRef result As String)
	End Sub

	Protected Overrides Sub SubmitRecord(ByVal record As String, ByVal slipNumber As String, ByVal flag As Boolean, ByVal position As Short, ByRef formatted As String, ByVal agreement As String, ByVal wallet As String, ByVal account As String, ByVal amount As Double)
	End Sub

	Protected Overrides Sub RunQuery(ByVal line As String, ByVal segment As String, ByRef slipNumber As String, ByRef paidValue As String)
	End Sub

End Class
