''' <summary>
''' Fills a FlexGrid with the rows of a SQL query, adding one text column per recordset field except
''' a leading "chave" field and any field whose format code is "I". Initialize must run first,
''' because it stores the grid that every other member uses. LoadData clears the grid, runs the
''' query, builds and aligns the columns through SetaFormatCampo, and then writes each formatted
''' value row by row. The grid stays hidden with redraw off while loading, and it is shown again on
''' the early exit, on success and in the catch block.
''' </summary>
Public NotInheritable Class GridLoader

#Region "Variaveis"
	Private WithEvents Grade As NORRARA.Visual.WinForms.Grid.FlexGrid
	Private _ComandoAtual As String
	Private _LeftDet As String
#End Region

#Region "Inicializações"

	''' <summary>
	''' Turns on the context menu and blocks users from inserting, removing or moving rows, then
	''' empties the grid so no columns from earlier use remain.
	''' </summary>
	Public Sub Initialize(ByVal pFGrid As NORRARA.Visual.WinForms.Grid.FlexGrid)

		Grade = pFGrid

		Grade.ActivateContextMenu()
		Grade.AllowUserInsertRemoveRows(False)
		Grade.AllowMoveRows = False

		ClearGrid()

	End Sub

	''' <summary>
	''' LoadData calls this first, because columns are later addressed from index 0 and any leftover
	''' columns would misplace the new ones.
	''' </summary>
	Public Sub ClearGrid()

		CType(Grade, System.Windows.Forms.DataGridView).Rows.Clear()
		CType(Grade, System.Windows.Forms.DataGridView).Columns.Clear()

	End Sub
#End Region

#Region "Monta Grade"

	''' <summary>
	''' pColByCol holds one format code per recordset field, indexed by field position.
	''' pEventoPosConsulta receives the recordset as sender. Errors are not rethrown: the catch
	''' restores the grid and reports the exception.
	''' </summary>
	Public Sub LoadData(ByVal pComando As String, ByVal pSql As String, ByVal pColByCol() As String, ByVal pNovoTipoData As Boolean, ByVal pFormatarDecimal As Boolean, ByVal pEventoPosConsulta As EventHandler(Of EventArgs))

		Try
			'Variaveis

			Dim nregistros As Integer
			Dim meuStatus As String = String.Empty
			Dim total As String = String.Empty
			Dim coluna, ncolunas, ii, j, lenStr, intAppendChave As Short
			Dim i As Integer
			Dim strValor As String = String.Empty
			Dim strType As String = String.Empty
			Dim strAux As String = String.Empty
			Dim posicao As Integer
			Dim Recordset As NORRARA.Dados.Recordset = Nothing
			Dim headerHourGrid As String = String.Empty
			Dim tType As NORRARA.Dados.IRecordset.TiposDadosDB

			_ComandoAtual = pComando
			ClearGrid()

			' Every exit path below turns visibility and AutoRedraw back on.
			CType(Grade, System.Windows.Forms.Control).Visible = False
			CType(Grade, System.Windows.Forms.Control).SuspendLayout()

			AppRuntime.GetDatabase().TBExecutaSql(pSql, Recordset, meuStatus, False, String.Empty, True)
			' An empty or missing recordset is an error only when the status text is non-empty and
			' does not start with "st" in any case. The built message is thrown so the catch
			' displays it.
			If Recordset Is Nothing OrElse Not Recordset.RecordCount > 0 Then
				If Not meuStatus = String.Empty AndAlso LCase(Left(meuStatus, 2)) <> "st" Then
					meuStatus = String.Concat("A Consulta retornou o seguinte erro:|", StrDup(134, ResourceStrings.Lookup(735078579)), vbCrLf & "|", Replace(meuStatus, ResourceStrings.Lookup(735084264), ResourceStrings.Lookup(735074641), 1), ResourceStrings.Lookup(735084264))
					Throw New Exception(String.Concat(meuStatus, "."))
				End If
			End If

			'Controla o cursor do mouse
			If Recordset Is Nothing Then
				' With no recordset there is nothing to build, so the already cleared grid is
				' shown again and the method returns.
				NORRARA.Visual.WinForms.Base.AtualizaCursor(Nothing)
				Grade.AutoRedraw = True
				CType(Grade, System.Windows.Forms.Control).Visible = True
				Exit Sub
			End If

			'Evento pós consulta
			If Not pEventoPosConsulta Is Nothing Then
				' The handler runs before any column is built and before the cursor is moved.
				pEventoPosConsulta(Recordset, New EventArgs)
			End If

			FormHelpers.ApplyConsultaStatusStyle(CType(Grade, System.Windows.Forms.Control).FindForm, QUAVOTRA.Visual.SituacaoConsultas.cnRealizandoConsulta)

			Grade.AutoRedraw = False
			' When no codes are given, each field gets one from its type. Numeric types share one
			' code, date fields whose lowercased name contains "hora" get headerHourGrid and other
			' dates get total. Binary fields get "L" and anything else gets "C". The parameter is
			' ByVal, so the rebuilt array stays local to this call.
			If pColByCol Is Nothing Then

				headerHourGrid = ReportFormatting.FormatPaddedLabelAlt(pFormatarDecimal, True)
				total = ReportFormatting.FormatPaddedLabel(pFormatarDecimal, True)

				ReDim pColByCol(Recordset.FieldCount - 1)

				For coluna = 0 To (Recordset.FieldCount - 1)

					strAux = Recordset.FieldName(coluna)
					tType = Recordset.FieldType(coluna)

					pColByCol(coluna) = String.Empty

					Select Case tType

						Case NORRARA.Dados.IRecordset.TiposDadosDB.dbINTEGER, NORRARA.Dados.IRecordset.TiposDadosDB.dbDOUBLE, NORRARA.Dados.IRecordset.TiposDadosDB.dbNUMERIC
							pColByCol(coluna) = ResourceStrings.Lookup(735076490)

						Case NORRARA.Dados.IRecordset.TiposDadosDB.dbDATETIME

							pColByCol(coluna) = If(InStr(1, LCase(strAux), "hora") > 0, headerHourGrid, total)

						Case NORRARA.Dados.IRecordset.TiposDadosDB.dbBinary
							pColByCol(coluna) = "L"
						Case Else
							pColByCol(coluna) = "C"
					End Select
				Next
			End If

			' If the first field is named "chave", j makes all three loops start at field 1, so
			' grid column indexes lag field indexes.
			j = If(LCase(Recordset.FieldName(0)) = "chave", 1, 0)

			lenStr = Recordset.FieldCount()
			nregistros = Recordset.RecordCount

			'Adiciona a coluna para append nas sub linhas
			intAppendChave = 0

			' Fields coded "I" get no column. intAppendChave counts only the columns actually
			' added, so it is the grid index passed to SetaFormatCampo.
			For ii = j To (lenStr - 1)
				If Not pColByCol(ii) = "I" Then
					Grade.AddColumnText(String.Empty, NORRARA.Visual.WinForms.TiposDadosForms.Texto, 0, True, String.Empty, 2, True, System.Drawing.KnownColor.Transparent, System.Drawing.KnownColor.Transparent, True, System.Windows.Forms.DataGridViewContentAlignment.NotSet)
					SetaFormatCampo(intAppendChave, strValor, pColByCol(ii))
					intAppendChave = intAppendChave + 1
				End If
			Next

			intAppendChave = 0
			' This pass repeats the same skipping rule, so each header lands on the column created
			' for its field.
			For i = j To (lenStr - 1)
				If Not pColByCol(i) = "I" Then
					CType(Grade, System.Windows.Forms.DataGridView).Columns(intAppendChave).HeaderText = Recordset.FieldName(i)
					intAppendChave = intAppendChave + 1
				End If
			Next

			If nregistros <= 0 Then

				NORRARA.Visual.WinForms.Base.AtualizaCursor(Nothing)
				CType(Grade, System.Windows.Forms.Control).Visible = True
				Grade.AutoRedraw = True

			Else

				AppRuntime.ProgressScreen.BarraProgressoInicializa(nregistros, String.Empty, String.Empty, True, True)
				While (Not Recordset.EOF)
					AppRuntime.ProgressScreen.BarraProgressoAtualiza(-1, String.Empty, False)
					' Rows.Add returns the new row's index, and TextMatrix uses it below.
					posicao = CType(Grade, System.Windows.Forms.DataGridView).Rows.Add
					intAppendChave = 0
					For ncolunas = j To lenStr - 1
						If Not pColByCol(ncolunas) = "I" Then

							' A "DH" code in any case marks a decimal-hour value, and a non-empty
							' value is converted with ConvDecimalHora before the zero test.
							If UCase(pColByCol(ncolunas)) = "DH" Then
								'Se for data hora
								strValor = NORRARA.Validacoes.NaoNulo(Recordset.Value(ncolunas), String.Empty, False)
								If strValor <> String.Empty Then strValor = NORRARA.DataHora.ConvDecimalHora(CDbl(strValor), False, String.Empty, False)
							Else
								strValor = NORRARA.Validacoes.NaoNulo(Recordset.Value(ncolunas), String.Empty, False)
							End If
							' Zero-like values show as blank unless the column's code contains a
							' looked-up marker; in that case 0 is formatted with the code.
							If strValor = String.Empty OrElse strValor = "0:00" OrElse strValor = "0" OrElse strValor = "0,00" OrElse strValor = "0.00" Then
								If pColByCol(ncolunas).Contains(ResourceStrings.Lookup(735075045)) Then
									strValor = NORRARA.Formatacao.Format(0, pColByCol(ncolunas), False)
								Else
									strValor = String.Empty
								End If
							Else
								strType = pColByCol(ncolunas)
								'Volta para formato Padrao de Leitura
								If (Len(strType) = NORRARA.Texto.ContaCaracteres(strType, ResourceStrings.Lookup(735076490), StringComparison.CurrentCultureIgnoreCase, False)) Then pColByCol(ncolunas) = ResourceStrings.Lookup(735076490)
								' In both branches the literal "12/30/1899" is treated as empty
								' before conversion or formatting.
								If LCase(NORRARA.Texto.Trim(pColByCol(ncolunas))) = "dh" Then
									strValor = NORRARA.DataHora.ConvDecimalHora(NORRARA.Numeros.ValEx((If(strValor = "12/30/1899", String.Empty, strValor)), NORRARA.Numeros.TiposNumerosValEx.Padrao), False, String.Empty, False)
								Else
									' Every occurrence of the looked-up string is removed before
									' FormatEx applies the column's code, and the result is
									' trimmed.
									strValor = NORRARA.Texto.Trim(NORRARA.Formatacao.FormatEx(Replace(If(strValor = "12/30/1899", String.Empty, strValor), ResourceStrings.Lookup(735084264), String.Empty), pColByCol(ncolunas), False, False, False, False))
								End If
							End If
							' intAppendChave tracks the grid column here the same way it did in
							' the column-building loops.
							Grade.TextMatrix(posicao, intAppendChave) = strValor
							intAppendChave = intAppendChave + 1
						End If
					Next ncolunas
					' Without this call the While never reaches EOF.
					Recordset.MoveNext()
				End While
			End If

			Recordset = Nothing
			AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)
			' The status moves from in-progress to updated only on the success path.
			FormHelpers.ApplyConsultaStatusStyle(CType(Grade, System.Windows.Forms.Control).FindForm, QUAVOTRA.Visual.SituacaoConsultas.cnDadosAtualizados)
			NORRARA.Visual.WinForms.Base.AtualizaCursor(Nothing)
			CType(Grade, System.Windows.Forms.Control).Visible = True
			Grade.AutoRedraw = True
			Grade.Refresh()

			Dim dvGrade As System.Windows.Forms.Control = Grade
			NORRARA.Visual.WinForms.Base.SelecionaObjeto(dvGrade, True, True)
			Grade = CType(dvGrade, NORRARA.Visual.WinForms.Grid.FlexGrid)

			CType(Grade, System.Windows.Forms.Control).PerformLayout()

		Catch ex As Exception
			' This repeats the success path's cleanup of progress bar, cursor, visibility and
			' redraw, then shows the error instead of rethrowing it.
			AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)
			NORRARA.Visual.WinForms.Base.AtualizaCursor(Nothing)
			CType(Grade, System.Windows.Forms.Control).Visible = True
			Grade.AutoRedraw = True
			NORRARA.Geral.ExibeErros(ex, String.Empty)
		End Try

	End Sub
#End Region

#Region "Funções"
	''' <summary>
	''' Sets the alignment from the first test that matches. A "C" anywhere aligns left, either of
	''' two looked-up markers aligns right, and every other code, including "W", centers. Valor is
	''' not read.
	''' </summary>
	Private Sub SetaFormatCampo(ByVal Coluna As Short, ByVal Valor As String, ByVal ValorAux As String)
		'Formata Coluna
		If InStr(1, ValorAux, "C") > 0 Then
			CType(Grade, System.Windows.Forms.DataGridView).Columns(Coluna).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		ElseIf InStr(1, ValorAux, ResourceStrings.Lookup(735077573)) > 0 Or InStr(1, ValorAux, ResourceStrings.Lookup(735076490)) > 0 Then
			CType(Grade, System.Windows.Forms.DataGridView).Columns(Coluna).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		ElseIf InStr(1, ValorAux, "W") > 0 Or InStr(1, ValorAux, ResourceStrings.Lookup(735078579)) > 0 Then
			CType(Grade, System.Windows.Forms.DataGridView).Columns(Coluna).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		Else
			CType(Grade, System.Windows.Forms.DataGridView).Columns(Coluna).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		End If
	End Sub
#End Region

	Public Function GetCaption() As String
		' Returns Nothing until SetCaption has been called.
		Return _LeftDet
	End Function

	Public Sub SetCaption(ByVal value As String)
		_LeftDet = value
	End Sub

End Class
