' A query form: choosing a combo entry rebuilds a checklist of options, and the two buttons run
' the query either into the embedded grid or into a print preview. Double-clicking a grid row
' opens a record form. Initialize, called from Load, creates mGridBinder, which LoadResults needs
' for the grid path. RunQuery disables the form while LoadResults runs; LoadResults sets
' mConsultaFalhou on error, and RunQuery then skips both the status restyle and the print output.
Option Explicit On
Option Infer Off

Imports System.Drawing.Color
Imports NORRARA

Imports StringResources
Imports FormStateHelpers
Imports ReportHelper

Public NotInheritable Class QueryForm4
	Private mModoImpressao As Visual.ModosImpressao
	Private mExibirGrid As Boolean
	Private mGridBinder As GridBinder
	Private mInicializado As Boolean
	''' <summary>
	''' Reset at the start of each RunQuery and set only by the error handler in LoadResults.
	''' </summary>
	Private mConsultaFalhou As Boolean

	Public vConsultaOk As Visual.SituacaoConsultas

	' Esta sub inicializa as escolhas com o valor padrão
	Private Sub QueryCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryCombo.SelectedIndexChanged
		ResultList.Items.Clear()

		ApplyQueryStatusStyle(Me, Visual.SituacaoConsultas.ÚltimaDescarreg)

		' Val gives 0 for a leading "0" and also for non-numeric text. Any other value leaves the
		' list empty.
		If Val(QueryCombo.Text) = 0.0 Then
			ResultList.Items.Add(GetCachedString(1276644844), GetCachedString(1276778758), String.Empty)
			ResultList.Items.Add(GetCachedString(1276650351), GetCachedString(1276819533), String.Empty)
		End If

		' Marca todos os itens da seleção
		ResultList.CheckAll(True)
	End Sub

	' Lista as consultas
	Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
		RunQuery(False)
	End Sub

	' Exibe as consultas
	Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewButton.Click
		RunQuery(True)
	End Sub

	''' <summary>
	''' When pExibirGrid is True, the results go to the print preview and a print mode is asked for
	''' first.
	''' </summary>
	Private Sub RunQuery(ByVal pExibirGrid As Boolean)
		mExibirGrid = pExibirGrid
		mConsultaFalhou = False

		Me.Enabled = False

		If Val(QueryCombo.Text) = 0.0 Then
			If pExibirGrid Then
				Me.mModoImpressao = SelectPrintMode(True, True, Nothing, String.Empty, False, False)

				' A return of -1 from the print-mode prompt cancels the run, so the form must be
				' re-enabled here before leaving.
				If Me.mModoImpressao = -1 Then
					Me.Enabled = True
					Exit Sub
				End If
			End If


			LoadResults()
		End If

		Me.Enabled = True

		' The status is restyled only after a successful grid fill, and only while vConsultaOk
		' still reads ÚltimaDescarreg.
		If Not mConsultaFalhou And Not pExibirGrid And Me.vConsultaOk = Visual.SituacaoConsultas.ÚltimaDescarreg Then
			ApplyQueryStatusStyle(Me, Visual.SituacaoConsultas.AoSair)
		End If

		If pExibirGrid And Not mConsultaFalhou Then
			FinishPrintOutput(mModoImpressao, True, False, False, String.Empty, False)
		End If

		Me.BringToFront()
		Visual.Forms.Foco(Me, True, True)
	End Sub

	Private Sub QueryForm4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Icon = ResourceLoader.LoadIcon(GetCachedString(1276825701), 0)

		My.Forms.MainForm.UpdateWindowList(Text, Name, False)

		Call Initialize()
	End Sub

	Private Sub QueryForm4_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
		My.Forms.MainForm.UpdateWindowList(Text, Name, False)

		Dispose()
	End Sub


	Public Sub Initialize(Optional Forçado As Boolean = False)
		' Without Forçado this runs once. A forced call also replaces mGridBinder with a new
		' instance.
		If Forçado OrElse Me.mInicializado = False Then
			QueryCombo.Items.Clear()
			QueryCombo.Items.Add(GetCachedString(1276825726))
			QueryCombo.SelectedIndex = 0

			Me.mGridBinder = New GridBinder()
			Me.mGridBinder.Initialize(DetailGrid, False)

			HookFormClosingSave(Me)

			mInicializado = True
		End If


	End Sub

	Private Sub LoadResults()

		On Error GoTo Erro

		' Single quotes are doubled so the text stays inside the quoted literal, and CarLike wraps
		' it on both sides. Empty search text adds no filter at all.
		Dim Parametros As String = If(SearchText.Text = String.Empty, String.Empty, GetCachedString(1276832622) & AppSession.GetDatabase().CarLike & SearchText.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & GetCachedString(1276645316))
		' Names of the checked list items are joined and appended after the search filter.
		Dim Selecionadas As String = JoinCheckedItemNames(ResultList, True, String.Empty)

		Dim Criterio As String = GetCachedString(1275644024) & Parametros & GetCachedString(1276644595) & Selecionadas

		' Both branches use the same source, criterion and column array; only the destination
		' differs.
		If mExibirGrid Then
			My.Forms.PrintPreviewForm.ConfigureSource(GetCachedString(1275644351), Criterio, New String() {GetCachedString(1276829225), New String("@"c, 40) & GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
		Else
			Me.mGridBinder.Fill(GetCachedString(1275644351), Criterio, New String() {GetCachedString(1276829225), New String("@"c, 40) & GetCachedString(1276641638)}, True, True, Nothing)
		End If

		Exit Sub


Erro:
		mConsultaFalhou = True
		Geral.ExibeErros(Err.GetException(), String.Empty)
	End Sub

	' Exibe um voucher
	Private Sub DetailGrid_DblClick(ByVal pLinha As Integer, ByVal pColuna As Integer) Handles DetailGrid.DblClick
		' Any failure while opening or filling the record form is silently ignored.
		On Error Resume Next


		' A negative row opens the form without filling its code field.
		If pLinha < 0 Then
			ShowOrActivateForm(My.Forms.RecordForm5, False, False, True, True, GetCachedString(1276644289), 0, DialogResult.None)
		Else
			Select Case Val(QueryCombo.Text)
				Case 0
					If ShowOrActivateForm(My.Forms.RecordForm5, False, False, True, True, GetCachedString(1276644289), 0, DialogResult.None) Then
						' The code is read from column 0 of the grid's current Row, not from
						' pLinha.
						My.Forms.RecordForm5.CodeText.Text = Me.DetailGrid.TextMatrix(Me.DetailGrid.Row, 0)
					End If
				Case Else
					ShowOrActivateForm(My.Forms.RecordForm5, False, False, True, True, GetCachedString(1276644289), 0, DialogResult.None)
			End Select
		End If
		On Error GoTo 0
	End Sub
End Class
