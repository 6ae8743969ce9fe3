''' <summary>
''' Writes report text to a file through the Visual Basic numbered-file functions, and also offers
''' shared helpers that format values into fixed-width fields. The caller sets the path, calls
''' TryOpenFile, writes with WriteLine and finishes with CloseFile. The file number is the only
''' open/closed state, and zero means closed. The formatting helpers keep no state. ZipReportFiles
''' packs the file at the current path into an archive on the desktop, named from a base name and
''' two dates.
''' </summary>
Public NotInheritable Class ReportFileWriter

	''' <summary>
	''' Must be set before TryOpenFile, and is the only entry ZipReportFiles puts in the archive.
	''' </summary>
	Private filePath As String

	''' <summary>
	''' Zero means no open file, because FreeFile only hands out positive numbers.
	''' </summary>
	Private fileNumber As Integer

	Public Function GetFilePath() As String
		Return filePath
	End Function

	Public Sub SetFilePath(ByVal value As String)
		filePath = value
	End Sub

	Public Function IsFileOpen() As Boolean
		Return fileNumber > 0
	End Function

	Public Function TryOpenFile(ByRef errorMessage As String) As Boolean
		Try
			' If FileOpen fails, the number taken here is reset to zero below, so IsFileOpen
			' reports false.
			fileNumber = FreeFile()
			FileOpen(fileNumber, filePath, OpenMode.Output)
			Return True
		Catch ex As Exception
			' Gives the caller the full exception text, including the stack trace, not just the
			' message.
			errorMessage = ex.ToString()
			fileNumber = 0
			Return False
		End Try
	End Function

	Public Sub CloseFile()
		FileClose(fileNumber)
		' Resetting to zero is what makes IsFileOpen report the file as closed.
		fileNumber = 0
	End Sub

	Public Sub WriteLine(ByVal text As String)
		PrintLine(fileNumber, text)
	End Sub

	Public Shared Function ToDigitsJapaneseDate(ByVal value As String) As String
		Return NORRARA.Formatacao.So_Numeros(NORRARA.Formatacao.CDataJapones(value, False, StringResources.GetCachedString(1276649005)), False)
	End Function

	Public Shared Function FormatPaddedText(ByVal value As String, ByVal length As Short, ByVal zeroFill As Boolean, ByVal blankWhenEmpty As Boolean) As String
		' The value is upper-cased first, then passed through symbol removal and then accent
		' removal, before any padding.
		value = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(UCase(value), False, False, True, String.Empty, False, False, True, False))
		If zeroFill Then
			' A blank value with blankWhenEmpty is padded with spaces instead of zeros, so an
			' empty numeric field is not written as zeros.
			If blankWhenEmpty And Trim(value) = String.Empty Then
				value = NORRARA.Formatacao.ImpEsp(value, length, NORRARA.Formatacao.IEsp.Esquerda, 2)
			Else
				value = NORRARA.Formatacao.ImpZeros(value, length, False, True, False)
			End If
		Else
			value = NORRARA.Formatacao.ImpEsp(value, length, NORRARA.Formatacao.IEsp.Esquerda, 2)
		End If
		Return value
	End Function

	Public Shared Function FormatPaddedNumber(ByVal value As Double, ByVal integerDigits As Integer, ByVal decimals As Integer) As String
		' The total width is integerDigits plus decimals, so 5 and 2 give a 7-character field
		' padded with zeros.
		Return NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(NORRARA.Formatacao.ImpEsp(CStr(value), integerDigits + decimals, NORRARA.Formatacao.IEsp.Direita, decimals), False), integerDigits + decimals, False, True, False)
	End Function

	Public Function ZipReportFiles(ByVal baseName As String, ByVal startDate As Date, ByVal endDate As Date, ByRef zipPath As String) As Boolean
		' zipPath is set even when zipping fails, and the ZipArquivos result is returned
		' unchanged.
		zipPath = NORRARA.Arquivos.RetornaPastaDesktop() & baseName & StringResources.GetCachedString(1275714722) & Replace(NORRARA.Formatacao.CDataBrasil(startDate, False, StringResources.GetCachedString(1276649005)), StringResources.GetCachedString(1276685616), StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1277059770) & Replace(NORRARA.Formatacao.CDataBrasil(endDate, False, StringResources.GetCachedString(1276649005)), StringResources.GetCachedString(1276685616), StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276393412)
		Return NORRARA.ArquivosZip.ZipArquivos(zipPath, New String() {Me.GetFilePath()}, String.Empty, False, True, String.Empty, 9, True, String.Empty, False)
	End Function

End Class
