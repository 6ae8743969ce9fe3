' Stores file attachments and images in one database table, keyed by a string that BuildKey makes
' from a category, a sequence and a code, and moves their bytes between that table, temporary
' files and images. Every query, save, delete and existence check goes through the BaseDadosX
' given to the constructor, and builds its key or key prefix with BuildKey or BuildKeyPrefix.
' Reading paths run a query, take the content column, and write it to the temporary folder with
' ExtractImageToFile or ExtractFileToTemp. Writing paths fill the same six columns from a picked
' file or an image. Failures come back as empty strings or False rather than exceptions.
Imports QUAVOTRA
Imports NORRARA
Imports NORRARA.Dados

<System.Security.SecuritySafeCritical()>
Partial Public NotInheritable Class AttachmentStore
	''' <summary>
	''' All members share this connection. Only the constructor sets it, so every method except
	''' CreateEmptyRecord needs an instance built with a live database.
	''' </summary>
	Private database As BaseDadosX = Nothing
	Public Sub New(ByRef db As BaseDadosX)
		database = db
	End Sub
	''' <summary>
	''' The key joins ImpZeros of the category's integer value (width 2), then ImpZeros of the
	''' sequence (width 2), then the code. Enum aliases share values, so ImagemLogo and Empresa
	''' produce the same key and reach the same rows.
	''' </summary>
	Public Function BuildKey(category As AttachmentCategory, code As String, sequence As Integer) As String
		Return ImpZeros(CInt(category), 2, False, True, False) + ImpZeros(sequence, 2, False, True, False) + code
	End Function
	''' <summary>
	''' Both outputs are reset to empty first, so a missing row leaves them empty. The query's own
	''' error text stays in a local and is not returned to the caller.
	''' </summary>
	Public Sub LoadFileFields(category As AttachmentCategory, code As String, sequence As Integer, ByRef firstValue As String, ByRef secondValue As String, ByRef errorMessage As String)
		firstValue = String.Empty
		secondValue = String.Empty
		Dim records As Recordset = Nothing
		With database
			Dim sql = StringResources.GetCachedString(1276648849) +
					   BuildKey(category, code, sequence) +
					   StringResources.GetCachedString(1276645316)
			Dim queryError As String = String.Empty
			If .TBExecutaSql(sql, records, queryError, True, String.Empty, False) > 0 Then
				firstValue = records.Value(StringResources.GetCachedString(1276645010))
				secondValue = records.Value(StringResources.GetCachedString(1276648922))
			End If
		End With
		records = Nothing
	End Sub
	''' <summary>
	''' Differs from BuildKey in one way: two CarLike1 values replace the sequence part.
	''' DeleteRecord and RecordExists use this prefix whenever the sequence is negative.
	''' </summary>
	Public Function BuildKeyPrefix(category As AttachmentCategory, code As String) As String
		Return ImpZeros(CInt(category), 2, False, True, False) +
			   database.CarLike1 +
			   database.CarLike1 + code
	End Function
	Public Function BuildPathKey(code As String, category As AttachmentCategory) As String
		Return StringResources.GetCachedString(1276648744) +
			   ImpZeros(CInt(category), 2, False, True, False) +
			   database.CarLike1 +
			   database.CarLike1 +
			   StringResources.GetCachedString(1276648757) + code +
			   StringResources.GetCachedString(1276644587)
	End Function
	Partial Public Structure AttachmentRecord
		''' <summary>
		''' Stored in its own column on save. Only the parameters passed to SaveRecord decide the
		''' key, not this field or Code or Sequencial.
		''' </summary>
		Public Category As AttachmentCategory
		Public Sequencial As Integer
		Public Code As String
		Public FileName As String
		Public Content() As Byte
		Public Image As System.Drawing.Image
		Public Extension As String
		Public [Date] As Date
		Public FilePath As String
	End Structure
	''' <summary>
	''' Returns CreateEmptyRecord's values when no row matches, so callers must check the fields
	''' rather than expect Nothing.
	''' </summary>
	Public Function LoadRecord(category As AttachmentCategory, code As String, sequence As Integer, ByRef errorMessage As String) As AttachmentRecord
		Dim record As AttachmentRecord = CreateEmptyRecord()
		Dim records As Recordset = Nothing
		Dim found As Integer =
		database.TBExecutaSql(
		StringResources.GetCachedString(1276648709) +
		BuildKey(category, code, sequence) +
		StringResources.GetCachedString(1276645316), records, errorMessage, False, String.Empty, False)
		If found > 0 Then
			record.Category = category
			record.Sequencial = sequence
			record.Code = code
			record.FileName = records.Value(StringResources.GetCachedString(1276645214))
			record.Content = records.Value(StringResources.GetCachedString(1276648821))
			record.Image = Nothing
			'Carrega uma cópia da imagem
			'do arquivo físico
			record.FilePath =
			ExtractImageToFile(category, code, sequence, record.Image, True, True, String.Empty)
			record.Extension = records.Value(StringResources.GetCachedString(1276648769))
			' The date is copied only when the stored value passes IsDate. Otherwise it keeps
			' CreateEmptyRecord's default.
			If IsDate(records.Value(StringResources.GetCachedString(1276648784))) Then
				record.Date = records.Value(StringResources.GetCachedString(1276648784))
			End If
		End If
		records = Nothing
		Return record
	End Function
	''' <summary>
	''' Gives every string field an empty value and Content an empty array, so callers can test
	''' Length without null checks.
	''' </summary>
	Public Function CreateEmptyRecord() As AttachmentRecord
		Return New AttachmentRecord With {
				.FilePath = String.Empty,
				.Code = String.Empty,
				.Content = New Byte() {},
				.[Date] = #1/1/1753#,
				.Extension = String.Empty,
				.Image = Nothing,
				.FileName = String.Empty,
				.Category = 0,
				.Sequencial = 0
				}
	End Function
	''' <summary>
	''' The key is rebuilt from category, code and sequence, and the same key goes into the
	''' where-condition. The record's own Category, Code and Sequencial fields are ignored.
	''' </summary>
	Public Function SaveRecord(category As AttachmentCategory, code As String, sequence As Integer, record As AttachmentRecord, ByRef errorMessage As String) As Boolean
		Return database.TBGravaRegistro(
		StringResources.GetCachedString(1276648100),
		New String() {
		StringResources.GetCachedString(1276644844),
		StringResources.GetCachedString(1276645214),
		StringResources.GetCachedString(1276648123),
		StringResources.GetCachedString(1276648821),
		StringResources.GetCachedString(1276648784),
		StringResources.GetCachedString(1276648769)},
		New Object() {
		BuildKey(category, code, sequence),
		record.FileName,
		category,
		record.Content,
		record.Date,
		record.Extension},
		StringResources.GetCachedString(1276648071) +
		BuildKey(category, code, sequence) +
		StringResources.GetCachedString(1276645316), False, False,
		StringResources.GetCachedString(1276648086),
		StringResources.GetCachedString(1276648177), True, False, False, String.Empty, errorMessage)
	End Function
	''' <summary>
	''' A sequence of zero or more deletes the one exact key. A negative sequence switches the
	''' condition to BuildKeyPrefix, which covers the code's rows in that category whatever their
	''' sequence.
	''' </summary>
	Public Function DeleteRecord(category As AttachmentCategory, code As String, sequence As Integer, ByRef errorMessage As String) As Boolean
		Return database.TBApagaRegistro(
		StringResources.GetCachedString(1276648100),
		If(sequence >= 0,
		StringResources.GetCachedString(1276648071) +
		BuildKey(category, code, sequence) +
		StringResources.GetCachedString(1276645316),
		StringResources.GetCachedString(1276648150) +
		BuildKeyPrefix(category, code) +
		StringResources.GetCachedString(1276645316)),
		False, False, False, StringResources.GetCachedString(1276647978),
		String.Empty, errorMessage)
	End Function
	''' <summary>
	''' Uses the same choice as DeleteRecord: exact key for a sequence of zero or more,
	''' BuildKeyPrefix for a negative one.
	''' </summary>
	Public Function RecordExists(category As AttachmentCategory, code As String, sequence As Integer) As Boolean
		Return database.TBRegistroExiste(
		StringResources.GetCachedString(1276648100),
		StringResources.GetCachedString(1276647956) +
		If(sequence >= 0,
		StringResources.GetCachedString(1276648011) +
		BuildKey(category, code, sequence) +
		StringResources.GetCachedString(1276645316),
		StringResources.GetCachedString(1276648051) +
		BuildKeyPrefix(category, code) +
		StringResources.GetCachedString(1276645316)), True,
		StringResources.GetCachedString(1276644844))
	End Function
	''' <summary>
	''' Returns the written file's path, or an empty string when there is no row, the content is
	''' empty, the file is in use, the write fails, or an exception occurs. Only the exception case
	''' sets errorMessage.
	''' </summary>
	Public Function ExtractImageToFile(category As AttachmentCategory, code As String, sequence As Integer, ByRef image As System.Drawing.Image, prefixWithKey As Boolean, loadImage As Boolean, ByRef errorMessage As String) As String
		Try
			image = Nothing
			Dim records As Recordset = Nothing
			With database
				Dim sql As String =
				StringResources.GetCachedString(1276648030) +
				BuildKey(category, code, sequence) +
				StringResources.GetCachedString(1276645316)
				Dim content() As Byte,
				filePath As String,
				queryError As String = String.Empty
				' Every early exit clears records before leaving, as the normal path also does.
				If .TBExecutaSql(sql, records, queryError, True, String.Empty, False) <= 0 Then
					records = Nothing
					ExtractImageToFile = String.Empty
					Exit Function
				End If
				content = records.Value(StringResources.GetCachedString(1276648821))
				If content.Count <= 0 Then
					records = Nothing
					ExtractImageToFile = String.Empty
					Exit Function
				End If
				' The path is the temporary folder, then optionally the key and a separator, then
				' the stored file name as RetornaNomeArquivo returns it with False, then a
				' separator and the stored extension.
				filePath = RetornaPastaTemp(StringResources.GetCachedString(1276642015)) +
						   If(prefixWithKey,
							  BuildKey(category, code, sequence) +
							  StringResources.GetCachedString(1276648436), String.Empty) +
						   RetornaNomeArquivo(records.Value(StringResources.GetCachedString(1276645214)), False) +
						   StringResources.GetCachedString(1276648444) & records.Value(StringResources.GetCachedString(1276648769))
				records = Nothing
				If Not ArquivoEmUso(filePath) Then
					If GravarArquivoBinario(filePath, content, False, True, String.Empty) Then
						If loadImage Then
							Dim imageError As String = String.Empty
							image = LerImagemDeArquivoSemTravar(filePath, imageError)
							' An image that loads as Nothing with error text is turned into an
							' exception. The catch below then returns an empty path, although the
							' file has already been written.
							If image Is Nothing AndAlso imageError.Length > 0 Then
								Throw New Exception(imageError)
							End If
						End If
						content = Nothing
						ExtractImageToFile = filePath
						Exit Function
					End If
				End If
				content = Nothing
				Return String.Empty
			End With
		Catch ex As Exception
			errorMessage = ex.Message
			Return String.Empty
		End Try
	End Function
	''' <summary>
	''' Works like ExtractImageToFile, but always prefixes the key and cleans the stored name with
	''' Tira_Simbolos and Tira_Acentos. It never loads an image, and it can reuse an existing file.
	''' </summary>
	Public Function ExtractFileToTemp(category As AttachmentCategory, code As String, sequence As Integer, forceRewrite As Boolean, ByRef errorMessage As String) As String
		Try
			Dim records As Recordset = Nothing
			With database
				Dim sql As String =
				StringResources.GetCachedString(1276648395) +
				BuildKey(category, code, sequence) +
				StringResources.GetCachedString(1276645316)
				Dim content() As Byte,
				filePath As String
				Dim queryError As String = String.Empty
				If .TBExecutaSql(sql, records, queryError, True, String.Empty, False) <= 0 Then
					records = Nothing
					Return String.Empty
				End If
				content = records.Value(StringResources.GetCachedString(1276648821))
				If content.Count <= 0 Then
					records = Nothing
					Return String.Empty
				End If
				filePath =
				RetornaPastaTemp(StringResources.GetCachedString(1276642015)) +
				BuildKey(category, code, sequence) +
				StringResources.GetCachedString(1276648436) +
				Tira_Acentos(Tira_Simbolos(records.Value(StringResources.GetCachedString(1276645214)),
				False, False, True, String.Empty, False, False, True, False))
				Dim extension As String =
					records.Value(StringResources.GetCachedString(1276648769)).ToString
				Dim storedName As String =
					records.Value(StringResources.GetCachedString(1276645214))
				' The extension is appended only when the stored name does not already end with
				' it, ignoring case, so a name that already carries the extension does not get it
				' twice.
				If extension.Equals(RetornaExtensaoArquivo(storedName,
				String.Empty), StringComparison.InvariantCultureIgnoreCase) = False Then
					filePath &= StringResources.GetCachedString(1276641373) & records.Value(StringResources.GetCachedString(1276648769))
				End If
				records = Nothing
				' An existing file is reused when the length difference is under 5 bytes. For 1000
				' stored bytes, a 1003-byte file is returned as is, while a 1005-byte file is
				' rewritten. forceRewrite skips this check.
				If Not forceRewrite AndAlso
			  ArquivoExiste(filePath, False) AndAlso
			  Math.Abs(FileLen(filePath) - content.Count) < 5 Then
					content = Nothing
					Return filePath
				End If

				If Not ArquivoEmUso(filePath) Then
					If GravarArquivoBinario(filePath, content, False, True,
				String.Empty) Then
						content = Nothing
						Return filePath
					End If
				End If
				content = Nothing
			End With
			Return String.Empty
		Catch ex As Exception
			errorMessage = ex.Message
			Return String.Empty
		End Try
	End Function
	''' <summary>
	''' Returns the key on success and an empty string on failure. The image is first saved through
	''' GravarImagemJpeg to a fixed temporary file name, then read back as the bytes to store.
	''' </summary>
	Public Function SaveImageRecord(category As AttachmentCategory, code As String, sequence As Integer, ByRef image As System.Drawing.Image, fileName As String, saveOption As Boolean, ByRef errorMessage As String) As String
		Try
			Dim tempFile As String =
				RetornaPastaTemp(StringResources.GetCachedString(1276642015)) + StringResources.GetCachedString(1276648201)
			Dim content() As Byte,
				imageError As String = String.Empty
			GravarImagemJpeg(tempFile, image, True, imageError)
			content = LerArquivoBinario(tempFile, True, String.Empty, False)
			' fileName gets an extension appended unless its current extension matches, ignoring
			' case. That final name also supplies the stored extension column.
			If RetornaExtensaoArquivo(fileName,
			String.Empty).Equals(StringResources.GetCachedString(1276648220),
			StringComparison.InvariantCultureIgnoreCase) = False Then
				fileName += StringResources.GetCachedString(1276648298)
			End If
			Dim key As String =
				BuildKey(category, code, sequence)
			With database
				If Not .TBGravaRegistro(
				StringResources.GetCachedString(1276648100),
				New String() {
				   StringResources.GetCachedString(1276644844),
				   StringResources.GetCachedString(1276645214),
				   StringResources.GetCachedString(1276648123),
				   StringResources.GetCachedString(1276648821),
				   StringResources.GetCachedString(1276648784),
				   StringResources.GetCachedString(1276648769)},
				New Object() {key,
				  fileName,
				  category, content,
				  Now().Date, RetornaExtensaoArquivo(fileName, String.Empty)},
				StringResources.GetCachedString(1276648071) +
				key +
				StringResources.GetCachedString(1276645316),
				False, saveOption,
				StringResources.GetCachedString(1276648086),
				StringResources.GetCachedString(1276648177),
				True, False, False, String.Empty, errorMessage) Then
					key = String.Empty
				End If
				Return key
			End With
		Catch ex As Exception
			errorMessage = ex.Message
			Return String.Empty
		End Try
	End Function
	''' <summary>
	''' Pads codes shorter than 4 characters, then converts characters 3 and 4 to an Integer by
	''' implicit conversion. "AB12XYZ" gives 12. Non-numeric characters there make the conversion
	''' throw.
	''' </summary>
	Public Function ParseCodeNumber(code As String) As Integer
		If Len(code) < 4 Then code = code + StrDup(4 - Len(code), StringResources.GetCachedString(1276648305))
		Return Mid(code, 3, 2)
	End Function
	''' <summary>
	''' Uses the same padding, then drops the first four characters. "AB12XYZ" gives "XYZ", and any
	''' code of four characters or fewer gives an empty string.
	''' </summary>
	Public Function RemoveCodePrefix(code As String) As String
		If Len(code) < 4 Then code = code + StrDup(4 - Len(code), StringResources.GetCachedString(1276648305))
		Return Right(code, Len(code) - 4)
	End Function
	''' <summary>
	''' Returns SaveImageRecord's key, or an empty string when the dialog is cancelled, the
	''' extension is not one of the four accepted ones, or an error is shown through ExibeErros.
	''' </summary>
	Public Function ImportImage(code As String, category As AttachmentCategory, sequence As Integer, fileName As String) As String
		Try
			Dim extension As String,
				selectedFile As String = String.Empty
			If Not DialogoAbrirArquivo(selectedFile,
		StringResources.GetCachedString(1276648313), String.Empty,
		StringResources.GetCachedString(1276647586)) Then
				Return String.Empty
			End If
			Dim picture As System.Drawing.Image = Nothing
			' The extension is lowered before the Select Case, so an upper-case file extension
			' still matches the listed cases.
			extension = RetornaExtensaoArquivo(selectedFile,
		String.Empty).ToLower
			Select Case extension
				Case StringResources.GetCachedString(1276648298), StringResources.GetCachedString(1276647612), StringResources.GetCachedString(1276648220), StringResources.GetCachedString(1276647560)
					picture = System.Drawing.Image.FromFile(selectedFile)
					Dim key As String = SaveImageRecord(category, code, sequence,
											 picture, RetornaNomeArquivo(fileName, True), True, String.Empty)
					' The picture is disposed only after SaveImageRecord has already turned it
					' into bytes.
					picture.Dispose()
					picture = Nothing
					Return key
				Case Else
					Geral.MsgBox(StringResources.GetCachedString(1276647575),
				MsgBoxStyle.Information, String.Empty)
			End Select
			Return String.Empty
		Catch ex As Exception
			ExibeErros(ex, StringResources.GetCachedString(1276647628))
			Return String.Empty
		End Try
	End Function
	''' <summary>
	''' filePath receives the chosen path. FileName falls back to that file's name when the given
	''' fileName is empty. SaveRecord's error text is discarded, so only its Boolean reaches the
	''' caller.
	''' </summary>
	Public Function ImportFileRecord(code As String, category As AttachmentCategory, sequence As Integer, fileName As String, filter As String, ByRef filePath As String) As Boolean
		Try
			If Not DialogoAbrirArquivo(filePath, filter,
		String.Empty,
		StringResources.GetCachedString(1276647431)) Then
				Return False
			End If
			Dim record As New AttachmentRecord
			With record
				.Category = category
				.Code = code
				.Sequencial = sequence
				.FilePath = filePath
				.FileName = If(fileName.Length = 0,
					RetornaNomeArquivo(filePath, True), fileName)
				.Extension = RetornaExtensaoArquivo(filePath, String.Empty)
				.Content = LerArquivoBinario(filePath, True, String.Empty, False)
				.Date = Now().Date
				Return SaveRecord(category, code, sequence, record, String.Empty)
			End With
		Catch ex As Exception
			ExibeErros(ex, String.Empty)
			Return False
		End Try
	End Function
	Public Function EncodeImageBase64(code As String, sequence As Integer, wrap As Boolean, size As Integer) As String
		Dim result As String = String.Empty
		' The incoming sequence is treated as one-based: 3 becomes 2, and both 1 and 0 become 0.
		' The clamp matters because a negative sequence would make RecordExists test the whole
		' prefix instead of one key.
		sequence = sequence - 1
		If sequence < 0 Then sequence = 0
		If RecordExists(AttachmentCategory.ImagensProdutos,
		code, sequence) Then
			' The image is not loaded here; the file is only written, read back as bytes,
			' converted to base64, and then deleted.
			Dim filePath As String =
				Trim(ExtractImageToFile(AttachmentCategory.ImagensProdutos, code, sequence,
						 Nothing, True, False,
												String.Empty))
			If Not filePath.Equals(String.Empty) Then
				result = StringResources.GetCachedString(1276647454) + RetornaExtensaoArquivo(filePath, String.Empty) +
			 StringResources.GetCachedString(1276647532) +
			 Conversoes.ConverteParaBase64(LerArquivoBinario(filePath, True, String.Empty, False), Nothing) +
			 StringResources.GetCachedString(1276647506)
				ApagarArquivo(filePath, False, False, String.Empty)
				' With wrap set, the encoded string is placed between two more cached strings,
				' with size inserted after the first.
				If wrap Then
					result = StringResources.GetCachedString(1276647551) & size &
						StringResources.GetCachedString(1276647506) & result &
						StringResources.GetCachedString(1276647516)
				End If
			End If
		End If
		Return result
	End Function
	Public Enum AttachmentCategory As Integer
		Empresa
		ModelosContratos
		Contratos
		ModelosEtiquetas
		AnexosFichas
		ListaEmails
		AnexosPlanoTarefas
		ImagensProdutos
		ImagensTerceiros
		ImagensMaquinas
		FundosCertificados
		' The company's logo is kept among the company's attachments.
		ImagemLogo = Empresa
		' ProductForm's image panel names the product images so; the same panel's other calls
		' pass ImagensProdutos.
		VerificacaoVencimentoPlanoTratamentoUnidadeMedida = ImagensProdutos
		' The document templates ReportExporter2 fills in are the contract templates.
		ReportTemplate = ModelosContratos
		' Images ReportBuilder2 reads by a code (guesses from the reports: a registration's sheet,
		' a production receipt, a record's page).
		Foto = AnexosFichas
		Relatorio = AnexosFichas
		Production = ImagensProdutos
	End Enum
End Class
