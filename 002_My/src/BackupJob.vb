' Runs a configured backup for one registered instance and reports the result. BackupAndNotify
' loads the instance's ConfigManager, prepares an optional progress popup and calls RunBackup.
' RunBackup collects directories, single files and SQL Server dump files, compresses them into one
' archive whose path is returned in sArqLog, and then rotates older archives. On success
' BackupAndNotify stamps the archive, may pass it to CloudUploader, and sends a summary through
' Logger when the profile asks for notification. Both methods share sLogErro and bTeveErro by
' reference, so every step adds to one log and one error flag.
Imports System.Text

Public NotInheritable Class BackupJob

#Region "Rotinas : Backup das Bases : Geral"

	''' <summary>
	'''   Realizar o backup de uma instancia já registrada no sistema.
	''' </summary>
	''' <param name="codInst">Código da Instancia no registro do Enlace.</param>
	''' <param name="sArqLog">Recebe o nome do arquivo de log utilizado.</param>
	''' <param name="progresso">Objeto de uma tela de progresso podendo estar nulo.</param>
	''' <param name="sLogErro">Adiciona uma linha com a quebra de linha no final em caso de ocorrer, ou não, erros.</param>
	''' <param name="bTeveErro">Recebe *true* caso tenha ocorrido algum erro.</param>
	Public Function BackupAndNotify(ByVal codInst As Integer, ByRef sArqLog As String, ByVal progresso As NORRARA.Visual.PopUpProgress, ByRef sLogErro As Text.StringBuilder, ByRef bTeveErro As Boolean) As Boolean

		' A caller may pass Nothing here. The builder is created so that every later Logger call
		' has a target, and because the parameter is ByRef the caller gets the builder back.
		If (sLogErro Is Nothing) Then sLogErro = New Text.StringBuilder

		Dim oInstSENDO As ConfigManager
		Dim sMsgErro_tmp As String = String.Empty
		' ConfigManager reports a load failure through sMsgErro_tmp. Any non-blank text aborts
		' here, before the instance object is used.
		oInstSENDO = New ConfigManager(SyncEntry.ActiveDatabase, codInst, sMsgErro_tmp)

		If (Not String.IsNullOrWhiteSpace(sMsgErro_tmp)) Then
			Logger.WriteError(sMsgErro_tmp, sLogErro, String.Empty)
			oInstSENDO = Nothing
			Return False
		End If

		' sHead puts the profile Id in front of every log line, so lines from different instances
		' can be told apart. RunBackup builds the same prefix.
		Dim sHead As String = StringTable.GetString(926521297) & oInstSENDO.GetProfile().Id & StringTable.GetString(926522848)

		Logger.Write(sHead & StringTable.GetString(926520353) & oInstSENDO.GetProfile().Description, False, sLogErro, String.Empty)

		' Handles pending window messages so the UI stays responsive before the long backup
		' starts.
		NORRARA.Visual.Forms.DoEvents()

		Dim bMostrarProgressoDestino As Boolean = oInstSENDO.GetPreferences().ShowUploadProgress

		Dim recDesrot As SmtpSettings

		' The popup gets two steps, plus a third only when the other flag and ShowUploadProgress
		' are both set. For example, both set gives 3 steps, and anything else gives 2.
		If (progresso IsNot Nothing) Then progresso.Show(2 + If(oInstSENDO.IsOtherFlagSet() AndAlso bMostrarProgressoDestino, 1, 0), StringTable.GetString(926520374), StringTable.GetString(926520337), True, True)
		If (progresso IsNot Nothing) Then progresso.Update(-1, StringTable.GetString(926520434), False)
		Dim bRet As Boolean
		' RunBackup returns True as soon as the archive is written, even if some items failed.
		' Partial failures show only in bTeveErro, so later steps check both values.
		bRet = RunBackup(oInstSENDO, sArqLog, progresso, sLogErro, bTeveErro)

		If (bRet) Then

			sMsgErro_tmp = String.Empty
			' sArqLog now holds the archive path that RunBackup built. The stamp is recorded only
			' after a successful archive.
			oInstSENDO.SetFileStamp(sArqLog)

			If (progresso IsNot Nothing) Then progresso.Hide(True)

			If (oInstSENDO.IsOtherFlagSet()) Then

				If (bMostrarProgressoDestino) Then

					Logger.Write(sHead & StringTable.GetString(926520402) & FileLen(sArqLog) & StringTable.GetString(926520458), sLogErro, String.Empty)

					If (progresso IsNot Nothing) Then progresso.Update(-1, StringTable.GetString(926520455), False)

					' The upload is skipped when any earlier step set bTeveErro, so an incomplete
					' archive is not sent on. The skip itself is logged as an error.
					If (Not bTeveErro) Then

						sMsgErro_tmp = String.Empty
						' A failed upload sets bTeveErro, which changes the final summary suffix
						' and the notification subject below.
						If (CloudUploader.RunSync(oInstSENDO, sLogErro, sMsgErro_tmp)) Then

							Logger.Write(sHead & StringTable.GetString(926520609), Nothing, String.Empty)

						Else

							Logger.WriteError(sHead & StringTable.GetString(926520592) & sMsgErro_tmp, Nothing, String.Empty)
							bTeveErro = True

						End If

					Else

						Logger.WriteError(sHead & StringTable.GetString(926520550), sLogErro, String.Empty)

					End If

				End If

			End If

			If (progresso IsNot Nothing) Then progresso.Update(-1, String.Empty, False)

		End If

		If (progresso IsNot Nothing) Then progresso.Hide(True)

		' The second argument tells Logger whether this summary counts as an error. The extra
		' suffix is added only when bTeveErro is set.
		Logger.WriteError(sHead & StringTable.GetString(926520667) & If(bTeveErro, StringTable.GetString(926520751), String.Empty), bTeveErro, sLogErro, String.Empty)

		If (oInstSENDO.GetProfile().NotifyByEmail) Then

			recDesrot = oInstSENDO.GetStatus()

			' Sending requires the profile flag, enabled status settings and SmtpOk on the access
			' data. If any check fails, nothing is sent and nothing is logged.
			If (recDesrot.IsEnabled AndAlso recDesrot.Access.SmtpOk()) Then

				sMsgErro_tmp = String.Empty
				' The subject gets a prefix unless the run succeeded with no errors, followed by
				' the instance code. The body takes the sLogErro text as it stands now, so lines
				' logged after this call are not included.
				If (Logger.Write(recDesrot.Access,
						 If(bRet AndAlso Not bTeveErro, String.Empty, StringTable.GetString(926520752)) & StringTable.GetString(926520707) & codInst,
						 StringTable.GetString(926520802) & sHead & StringTable.GetString(926520828) & oInstSENDO.GetProfile().Description & StringTable.GetString(926520820) & If(bRet, StringTable.GetString(926520667) & If(bTeveErro, StringTable.GetString(926520751), String.Empty), StringTable.GetString(926520781)) & StringTable.GetString(926520794) & sLogErro.ToString,
						 sMsgErro_tmp, recDesrot.Host, String.Empty)) Then

					Logger.Write(StringTable.GetString(926519848) & Trim(Trim(recDesrot.Access.Email) & StringTable.GetString(926522848) & Trim(recDesrot.Host)), sLogErro, String.Empty)

				Else

					Logger.WriteError(StringTable.GetString(926519813) & sMsgErro_tmp, sLogErro, String.Empty)

				End If

			End If

			recDesrot = Nothing

		End If

		oInstSENDO = Nothing

		NORRARA.Visual.Forms.DoEvents()

		Return bRet

	End Function

	''' <summary>
	'''  Realizar o backup de uma instancia já registrada no sistema.
	''' </summary>
	''' <param name="oInst">Objeto da instancia no registro do Enlace.</param>
	''' <param name="sArqLog">Recebe o nome do arquivo de log utilizado.</param>
	''' <param name="progresso">Objeto de uma tela de progresso podendo estar nulo.</param>
	''' <param name="sLogErro">Adiciona uma linha com a quebra de linha no final em caso de ocorrer, ou não, erros.</param>
	''' <param name="bTeveErro">Recebe *true* caso tenha ocorrido algum erro.</param>
	Private Function RunBackup(ByRef oInst As ConfigManager, ByRef sArqLog As String, ByRef progresso As NORRARA.Visual.PopUpProgress,
						ByRef sLogErro As Text.StringBuilder, ByRef bTeveErro As Boolean) As Boolean

		Dim sHead As String = StringTable.GetString(926521297) & oInst.GetProfile().Id & StringTable.GetString(926522848)

		Logger.Write(sHead & StringTable.GetString(926519885), False, sLogErro, String.Empty)

		' This is the first of three guards: a disabled profile, no slots, and a missing backup
		' directory. Each guard logs, sets bTeveErro and returns False, so the caller skips
		' stamping and upload.
		If (Not oInst.GetProfile().IsEnabled) Then

			Logger.WriteError(sHead & StringTable.GetString(926519975), sLogErro, String.Empty)
			bTeveErro = True

			Return False

		End If

		' Slot indices are bytes, and each one is resolved with GetSlot inside the loop.
		Dim bsBackup As Byte() = oInst.GetUsedSlotIndices()

		If (bsBackup Is Nothing OrElse bsBackup.Length <= 0) Then

			Logger.WriteError(sHead & StringTable.GetString(926519949), sLogErro, String.Empty)
			bTeveErro = True

			Return False

		End If

		Dim sMsgDir As String = String.Empty

		If (oInst.GetDirectory().Length = 0 OrElse
			Not NORRARA.Arquivos.DirExiste(oInst.GetDirectory(), True, sMsgDir)) Then

			Logger.WriteError(sHead & StringTable.GetString(926520062), sLogErro, String.Empty)
			bTeveErro = True

			Return False

		End If

		' The step count is the number of slots plus two. This matches one Update2 per slot plus
		' the two calls after compression and after rotation.
		If (progresso IsNot Nothing) Then progresso.Show2(bsBackup.Length + 2, String.Empty)

		Dim eTpZ As ConfigManager.DisplayMode = oInst.GetMode()

		Dim slsArqs As New List(Of String)

		Dim sArqCopLoc As String = SyncEntry.ActiveDatabase.Info.BaseDados & StringTable.GetString(926520125)

		sMsgDir = String.Empty
		' A copy of the application's own active database file is included first. If the copy
		' fails, the file is simply left out and the message in sMsgDir is not logged.
		If (NORRARA.Arquivos.CopiarArquivo(SyncEntry.ActiveDatabase.Info.BaseDados, sArqCopLoc, False, False, sMsgDir)) Then slsArqs.Add(sArqCopLoc)

		Dim sDirTemp As String = String.Empty

		' When HasDirectorySlot is true, a temp folder is obtained and emptied. Dump file paths
		' for database slots are built under sDirTemp.
		If (oInst.HasDirectorySlot()) Then

			sDirTemp = NORRARA.Arquivos.RetornaPastaTemp(StringTable.GetString(926520117))

			Call NORRARA.Arquivos.ApagarArquivosPasta(sDirTemp, True)

		End If

		For Each bBack As Byte In bsBackup

			Dim rBac As ConfigManager.SlotEntry = oInst.GetSlot(bBack)

			' Inactive slots add nothing to the archive but still advance the progress bar below.
			If (rBac.IsActive()) Then

				Dim sDirArq As String
				Dim asArqs() As String
				Dim sMsgArqs As String

				Dim rInfoDb As NORRARA.Dados.InfoDB

				Select Case rBac.Kind

					Case ConfigManager.EntryKind.Diretorio

						sMsgDir = String.Empty
						If (NORRARA.Arquivos.DirExiste(rBac.GetPath(), True, sMsgDir)) Then

							' RAR and 7-Zip modes take the folder path as a single entry. Other
							' modes expand it into individual files through ListarArquivos.
							Select Case eTpZ

								Case ConfigManager.DisplayMode.RAR,
									ConfigManager.DisplayMode.ZIP7

									slsArqs.Add(rBac.GetPath())

								Case Else

									sMsgArqs = String.Empty
									asArqs = NORRARA.Arquivos.ListarArquivos(rBac.GetPath(), StringTable.GetString(926520068), False, True, sMsgArqs, False)

									' A listing error is logged and flagged, but any files that
									' were returned are still added.
									If (Not String.IsNullOrWhiteSpace(sMsgArqs)) Then

										Logger.WriteError(sHead & StringTable.GetString(926520094) & sMsgArqs & StringTable.GetString(926520191) & rBac.GetPath(), sLogErro, String.Empty)
										bTeveErro = True

									End If

									If (asArqs IsNot Nothing AndAlso asArqs.Length > 0) Then

										For Each sArq As String In asArqs

											slsArqs.Add(sArq)

										Next

									End If

							End Select

						Else

							Logger.WriteError(sHead & StringTable.GetString(926520138) & rBac.GetPath(), sLogErro, String.Empty)
							bTeveErro = True

						End If

					Case ConfigManager.EntryKind.Arquivo

						If (NORRARA.Arquivos.ArquivoExiste(rBac.GetPath(), False)) Then

							slsArqs.Add(rBac.GetPath())

						Else

							Logger.WriteError(sHead & StringTable.GetString(926520241) & rBac.GetPath(), sLogErro, String.Empty)
							bTeveErro = True

						End If

					Case ConfigManager.EntryKind.BaseDados

						rInfoDb = rBac.GetDatabaseInfo()

						' The dump name joins the server (with backslashes and slashes turned into
						' dashes), the database, the type, today's date with slashes replaced, and
						' the short time with one separator removed. For example, server SRV\SQL
						' becomes SRV-SQL, so the name stays a single path segment.
						sDirArq = sDirTemp & rInfoDb.Servidor.Replace("\"c, "-"c).Replace("/"c, "-"c) & StringTable.GetString(926520314) & rInfoDb.BaseDados & StringTable.GetString(926520314) & rInfoDb.Tipo.ToString & StringTable.GetString(926520314) & NORRARA.Formatacao.Formata_Data(Now.Date, CType(2, NORRARA.Formatacao.FormatoDatas)).Replace("/"c, "-"c) & StringTable.GetString(926522848) &
						   Date.Now.ToShortTimeString.Replace(StringTable.GetString(926520306), String.Empty)

						Dim sMsgOut, sMsgErr1 As String

						sMsgOut = String.Empty

						Dim oBd As New DatabaseConnectionManager

						With oBd
							Select Case rInfoDb.Tipo
								Case NORRARA.Dados.TiposDB.SqlServer
									Dim sNomeServ As String = Trim(rInfoDb.Servidor).ToLower
									Dim sNomeMaq As String = Trim(NORRARA.Geral.NomeMaquina()).ToLower
									' Folder access is granted only when the server name refers to
									' this machine: a fixed local name, the machine name, or the
									' machine name plus a suffix. The grant uses a name built from
									' the instance on the temp folder where the dump is written.
									If (sNomeServ = StringTable.GetString(926520266) OrElse sNomeServ = sNomeMaq OrElse sNomeServ = sNomeMaq & StringTable.GetString(926520282)) Then

										If (Not NORRARA.Arquivos.LiberarAcessoPasta(NORRARA.Arquivos.RetornaPastaTemp(StringTable.GetString(926520117)),
																				 StringTable.GetString(926519340) & rInfoDb.Instancia,
																				 sMsgOut)) Then

											Logger.WriteError(sHead & StringTable.GetString(926519348) & sMsgOut & StringTable.GetString(926519408) & NORRARA.Arquivos.RetornaPastaTemp(StringTable.GetString(926520117)) & StringTable.GetString(926519369) & rInfoDb.Instancia & StringTable.GetString(926519378), sLogErro, String.Empty)
											bTeveErro = True

										End If

									End If

									sMsgErr1 = String.Empty

									' The extension is appended after the access step, so the name
									' passed to ValidateConnection is the full dump path.
									sDirArq &= StringTable.GetString(926519466)

									If (.ValidateConnection(rInfoDb, sDirArq, True, sMsgOut, sMsgErr1, False)) Then

										Logger.Write(sHead & StringTable.GetString(926519461), sLogErro, sMsgErr1)

									Else

										Logger.WriteError(sHead & StringTable.GetString(926519446) & sMsgOut, sLogErro, sMsgErr1)
										bTeveErro = True

									End If
							End Select

							' For database types other than SQL Server nothing is created here, so
							' the file is added only if something already exists at that path.
							If (NORRARA.Arquivos.ArquivoExiste(sDirArq, False)) Then

								slsArqs.Add(sDirArq)

							End If

						End With

						oBd = Nothing

				End Select

			End If

			If (progresso IsNot Nothing) Then progresso.Update2(-1, False, String.Empty)

		Next

		' The archive name is set before the empty-list check, so the caller receives the intended
		' path even when this returns False.
		sArqLog = oInst.GetDirectory() & oInst.BuildReportHeader()

		If (slsArqs Is Nothing OrElse slsArqs.Count = 0) Then

			Logger.WriteError(sHead & StringTable.GetString(926519493), sLogErro, String.Empty)
			bTeveErro = True
			Return False

		End If

		' Logs the final input list between two delimiter lines.
		With New Text.StringBuilder(StringTable.GetString(926519583))

			.AppendLine()
			.AppendLine(StringTable.GetString(926519623))

			Dim sa As String

			For Each sa In slsArqs

				.AppendLine(sa)

			Next

			.Append(StringTable.GetString(926519583))

			Logger.Write(.ToString(), sLogErro, String.Empty)

		End With

		Dim bTudoOk As Boolean = True

		Dim bCom7Zip As Boolean = False

		' Both the RAR and 7-Zip routines receive this value. It is True when the mode is non-zero
		' and a progress popup exists.
		Dim bModoAntigo As Boolean = (eTpZ <> 0 AndAlso (progresso IsNot Nothing OrElse bCom7Zip))

		Dim sLogErr1, sLogErr2, sLogErr3, sLogErr4, sLogErr5 As String

		Select Case eTpZ

			Case ConfigManager.DisplayMode.RAR

				sLogErr5 = String.Empty

				Dim iNivelCompact As Integer = 0

				sLogErr1 = String.Empty

				' Distinct with a case-insensitive comparer drops paths listed twice, for example
				' a file slot that also appears in a directory listing.
				If (NORRARA.ArquivosZip.CompactarRar(sArqLog, slsArqs.Distinct(StringComparer.InvariantCultureIgnoreCase).ToArray,
											 False, bModoAntigo, False,
											 sLogErr1, sLogErr5, iNivelCompact,
											 False, bTudoOk)) Then

					Logger.Write(sHead & StringTable.GetString(926519695) & sArqLog, sLogErro, String.Empty)

				Else

					Logger.WriteError(sHead & StringTable.GetString(926519702) & sLogErr1, sLogErro, sLogErr5)
					bTeveErro = True

					Return False

				End If

			Case ConfigManager.DisplayMode.ZIP7

				sLogErr2 = String.Empty

				sLogErr3 = String.Empty

				If (NORRARA.ArquivosZip.Compactar7Zip(sArqLog, slsArqs.Distinct(StringComparer.InvariantCultureIgnoreCase).ToArray,
												  False, bModoAntigo,
												  False, sLogErr3, sLogErr2, 0,
												  False, bTudoOk)) Then

					Logger.Write(sHead & StringTable.GetString(926519695) & sArqLog, sLogErro, String.Empty)

				Else

					Logger.WriteError(sHead & StringTable.GetString(926519747) & sLogErr3, sLogErro, sLogErr2)
					bTeveErro = True

					Return False

				End If

			Case Else

				sLogErr4 = String.Empty

				' ZIP mode compresses at level 9 and reports failure through sLogErr4.
				If (NORRARA.ArquivosZip.ZipArquivos(sArqLog, slsArqs.Distinct(StringComparer.InvariantCultureIgnoreCase).ToArray, String.Empty, False, False, String.Empty, 9, True, sLogErr4, True)) Then

					Logger.Write(sHead & StringTable.GetString(926519695) & sArqLog, sLogErro, String.Empty)

				Else

					Logger.WriteError(sHead & StringTable.GetString(926518847) & sLogErr4, sLogErro, String.Empty)
					bTeveErro = True

					Return False

				End If

		End Select

		' Clears the dump files once they are inside the archive, so they do not pile up between
		' runs.
		Call NORRARA.Arquivos.ApagarArquivosPasta(sDirTemp, True)

		If (progresso IsNot Nothing) Then progresso.Update2(-1, False, String.Empty)

		' Rotation runs only after a successful archive. Existing archives matching the BuildTitle
		' mask are judged by creation time against GetTimeout, counted in months.
		If (oInst.IsFlagSet()) Then

			Logger.Write(sHead & StringTable.GetString(926518892) & oInst.GetTimeout().ToString() & StringTable.GetString(926518850), False, sLogErro, String.Empty)

			Dim asAntig() As String
			sLogErr1 = String.Empty
			Dim sMascArqAnt As String = oInst.BuildTitle()

			asAntig = NORRARA.Arquivos.ListarArquivos(oInst.GetDirectory(), sMascArqAnt, False, False, sLogErr1, True)

			If (Not String.IsNullOrWhiteSpace(sLogErr1)) Then Logger.WriteError(sHead & StringTable.GetString(926518878) & sLogErr1, sLogErro, String.Empty)

			If (asAntig IsNot Nothing AndAlso asAntig.Length > 0) Then

				For Each sArqAntig As String In asAntig

					Dim dDataArq As Date = IO.File.GetCreationTime(sArqAntig)

					Dim aVerArqAte_tmp() As String

					' The directory is listed again on each pass, so the count given to the
					' rotation check reflects the deletions made so far.
					aVerArqAte_tmp = NORRARA.Arquivos.ListarArquivos(oInst.GetDirectory(), sMascArqAnt, False, False, sLogErr1, False)

					If (NORRARA.Arquivos.VerificaRotacaoArquivoPodeExcluirSimples(dDataArq, aVerArqAte_tmp.Length, oInst.GetTimeout(),
																	   NORRARA.Arquivos.TiposPeriodos.Mes)) Then

						sLogErr1 = String.Empty

						If (NORRARA.Arquivos.ApagarArquivo(sArqAntig, False, False, sLogErr1)) Then

							Logger.Write(sHead & StringTable.GetString(926518948) & NORRARA.Arquivos.RetornaNomeArquivo(sArqAntig, True), sLogErro, String.Empty)

						Else

							Logger.WriteError(sHead & StringTable.GetString(926518878) & sLogErr1, sLogErro, String.Empty)

						End If

					End If

				Next

			End If

			Logger.WriteError(sHead & StringTable.GetString(926518923), False, sLogErro, String.Empty)

		End If

		If (progresso IsNot Nothing) Then progresso.Update2(-1, False, String.Empty)

		slsArqs = Nothing

		Logger.WriteError(sHead & StringTable.GetString(926519022) & If(bTeveErro, StringTable.GetString(926520751), String.Empty), bTeveErro, sLogErro, String.Empty)

		If (progresso IsNot Nothing) Then progresso.Hide2()

		' Returns True even when bTeveErro was set by individual slots. Only the guards and
		' compression failures return False.
		Return True

	End Function

#End Region

End Class
