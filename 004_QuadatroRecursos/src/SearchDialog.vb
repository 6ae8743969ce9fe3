' Runs a customer search form that shows results either in a grid or in a print preview. On load
' it sets the icon, notifies the main form and runs Initialize once, which fills the filter combo
' and binds the grid. Changing the filter refills a checkable list and checks every item. Search
' and Preview both go through RunQuery, which stores the preview flag for LoadResults. LoadResults
' turns the checked items and the search text into a WHERE clause. Double-clicking a grid row
' opens the record edit form.
Imports NORRARA.Visual

Public NotInheritable Class SearchDialog

	Private printMode As ModosImpressao

	Private isPreview As Boolean

	Private gridBinder As GridBinder

	''' <summary>
	''' RunQuery switches the status style to Parar only while this holds Pesquisar.
	''' </summary>
	Public vConsultaOk As SituacaoConsultas

	''' <summary>
	''' Stops a second load from rebuilding the combo and grid; passing force re-runs the setup
	''' anyway.
	''' </summary>
	Private isInitialized As Boolean


	Public Sub Initialize(Optional ByVal force As Boolean = False)
		If force OrElse Not Me.isInitialized Then
			Me.FilterComboBox.Items.Clear()
			Me.FilterComboBox.Items.Add(StringResources.GetCachedString(1276825726))
			Me.FilterComboBox.SelectedIndex = 0

			Me.gridBinder = New GridBinder
			Me.gridBinder.Initialize(Me.DetailGrid, False)

			FormStateHelpers.HookFormClosingSave(Me)

			Me.isInitialized = True
		End If
	End Sub


	Private Sub SearchDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
		My.Forms.MainForm.RefreshAndSelectWindow(Me.Text, Me.Name, False)
		Me.Initialize(False)
	End Sub

	Private Sub SearchDialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		My.Forms.MainForm.RefreshAndSelectWindow(Me.Text, Me.Name, False)
		' Disposing on close means the form's resources are not kept after it is dismissed.
		MyBase.Dispose()
	End Sub

	Private Sub FilterComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterComboBox.SelectedIndexChanged
		Me.ResultsListView.Items.Clear()

		FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Pesquisar)

		' Val returns 0 for text that does not start with a number, so this branch runs for any
		' such combo entry.
		If (Val(Me.FilterComboBox.Text) = 0) Then
			Me.ResultsListView.Items.Add(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276778758), String.Empty)
			Me.ResultsListView.Items.Add(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276819533), String.Empty)
		End If
		' Checking every item means the WHERE clause includes them all until the user unchecks
		' some.
		Me.ResultsListView.CheckAll(True)
	End Sub

	Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click
		Me.RunQuery(False)
	End Sub

	Private Sub PreviewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
		Me.RunQuery(True)
	End Sub

	Private Sub RunQuery(ByVal Visualizar As Boolean)
		Me.isPreview = Visualizar

		' The form stays disabled while the query runs, and is re-enabled on the cancel path as
		' well as at the end.
		Me.Enabled = False
		If (Val(Me.FilterComboBox.Text) = 0) Then
			If Visualizar Then
				' In preview the print mode is chosen before any loading; choosing Cancelado
				' returns without loading or finishing output.
				Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
				If (Me.printMode = ModosImpressao.Cancelado) Then
					Me.Enabled = True
					Exit Sub
				End If
			End If
			Call LoadResults()
		End If
		Me.Enabled = True
		If ((Not Visualizar) And (Me.vConsultaOk = SituacaoConsultas.Pesquisar)) Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Parar)
		If (Visualizar) Then
			' Finishing print output only happens in preview, using the mode chosen above.
			ReportHelper.FinishPrintOutput(Me.printMode, True, False, False, String.Empty, False)
		End If
		Me.BringToFront()
		NORRARA.Visual.Forms.Foco(Me, True, True)
	End Sub

	Private Sub LoadResults()
		' Any error jumps to er, where it is shown to the user and not rethrown; RunQuery then
		' re-enables the form as normal.
		On Error GoTo er
		Dim operatorList As String
		Dim whereClause As String
		Dim prefix As String
		Dim checkedOperators As String
		Dim filter As String
		' Single quotes are doubled and the text is wrapped in the database's wildcard character.
		' With an empty box, filter stays Nothing and adds nothing to the clause.
		If (Me.SearchTextBox.Text <> vbNullString) Then filter = "AND (" & "NomeCliente" & " like '" & AppSession.GetDatabase().CarLike & Replace(Me.SearchTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "')"

		checkedOperators = FormStateHelpers.JoinCheckedItemNames(Me.ResultsListView, True, String.Empty)

		prefix = "WHERE ("
		operatorList = checkedOperators
		' With no search text this yields "WHERE (" followed by the joined operator names and ")".
		whereClause = (prefix & operatorList & ") ") & filter

		If isPreview Then
			' Preview and grid get the same source, clause and column specification, so both show
			' the same rows.
			My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276835271), whereClause, New String() {"Cliente", StrDup(40, "@") & "."}, "", -1, False, False, True, 0, -1, Nothing, "", "")
		Else
			Me.gridBinder.Fill(StringResources.GetCachedString(1276835271), whereClause, New String() {"Cliente", StrDup(40, "@") & "."}, True, True, Nothing)
		End If
		Exit Sub
er:
		Dim ex As Exception
		ex = Err.GetException
		NORRARA.Geral.ExibeErros(ex, "")

	End Sub


	Private Sub DetailGrid_DblClick(ByVal Chave As Integer, ByVal Coluna As Integer) Handles DetailGrid.DblClick
		' Errors here are ignored, so a failed lookup or form call does not interrupt the user.
		On Error Resume Next
		If (Chave < 0) Then
			' A negative key opens the edit form without passing a code.
			FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm16, False, False, True, True, StringResources.GetCachedString(1276646098), 0, DialogResult.None)
		Else
			Select Case Val(Me.FilterComboBox.Text)
				Case 0
					If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm16, False, False, True, True, StringResources.GetCachedString(1276646098), 0, DialogResult.None) Then
						' Column 0 of the current row is copied into the edit form only when
						' ShowOrActivateForm returned True.
						My.Forms.RecordEditForm16.CodeBox.Text = Me.DetailGrid.TextMatrix(Me.DetailGrid.Row, 0)
					End If
				Case Else
					FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm16, False, False, True, True, StringResources.GetCachedString(1276646098), 0, DialogResult.None)
			End Select
		End If
		On Error GoTo 0
	End Sub

End Class
