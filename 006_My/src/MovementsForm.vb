' Shows one stored document, picked by the number in FilterBox, as header fields, an item grid and
' a schedule grid. Whenever FilterBox's text changes, LoadRecords reloads all three from a
' DocumentLoader. The navigation buttons go through Movimenta, which hands the current number, the
' box and a direction to the database helper. Initialize configures the box and grids once,
' guarded by pInicializou, restores the saved tab and moves to the last record. Closing saves the
' selected tab so the next Initialize can restore it.
#Region "Imports"

Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Visual.WinForms


#End Region

Public NotInheritable Class MovementsForm

#Region "Variables"

	''' <summary>
	''' Column indexes of MainGrid; they must follow the order of the seven ConfigCol calls in
	''' Initialize, since LoadRecords and the link handler address cells by these numbers.
	''' </summary>
	Dim pColProduto As Short = 0
	Dim pColAlmoxarifado As Short = 1
	Dim pColUnidade As Short = 2
	Dim pColQuantidade As Short = 3
	Dim pColPreco As Short = 4
	Dim pColDesconto As Short = 5
	Dim pColObservacao As Short = 6

	''' <summary>
	''' Column indexes of Grid_CidadesContas, matching its three ConfigCol calls in the same order.
	''' </summary>
	Dim pColParcSequencia As Short = 0
	Dim pColParcDescricao As Short = 1
	Dim pColParcData As Short = 2

	''' <summary>
	''' Set at the end of Initialize so later calls skip grid configuration unless forced; without
	''' it, columns would be configured again on each call.
	''' </summary>
	Dim pInicializou As Boolean

#End Region

#Region "Form/Controls Members"

	Private Sub MovementsForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		' Stores the current tab so that RestoreSelectedTab in Initialize can reopen it.
		Call FormHelpers.SaveSelectedTab(Me.TabHost)
	End Sub

	Private Sub MovementsForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
		Me.Icon = QUAVOTRA.ResLib.AppResLib.RecIcone("ConsPOM.ico")
		Call My.Forms.MainForm.SetFormShow(Me.Text, Me.Name, False)
		' False lets the one-time guard in Initialize decide whether setup runs.
		Me.Initialize(False)
		NORRARA.Visual.WinForms.Base.SelecionaObjeto(Me.FilterBox, True, True)
	End Sub

	Private Sub MovementsForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
		Call My.Forms.MainForm.SetFormShow(Me.Text, Me.Name, False)
		MyBase.Dispose()
	End Sub

	Private Sub FirstButton_Click(sender As Object, e As EventArgs) Handles FirstButton.Click
		Call Movimenta(BaseDadosX.MovimentosTabelas.Primeiro)
	End Sub

	Private Sub PreviousButton_Click(sender As Object, e As EventArgs) Handles PreviousButton.Click
		Call Movimenta(BaseDadosX.MovimentosTabelas.Anterior)
	End Sub

	Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
		Call Movimenta(BaseDadosX.MovimentosTabelas.Proximo)
	End Sub

	Private Sub LastButton_Click(sender As Object, e As EventArgs) Handles LastButton.Click
		Call Movimenta(BaseDadosX.MovimentosTabelas.Ultimo)
	End Sub

	Private Sub SearchButton_Click(sender As Object, e As EventArgs) Handles SearchButton.Click
		Call FormHelpers.ShowModalForm(ResourceStrings.Lookup(735082523), Me.FilterBox, String.Empty, String.Empty, 0, String.Empty)
	End Sub

	Private Sub FilterBox_TextChanged() Handles FilterBox.TextChanged
		Call LoadRecords()
	End Sub

	''' <summary>
	''' Reacts only to the link key registered by AddLinkMenu in Initialize. It opens DocumentView
	''' and copies the clicked row's product code into that form's filter. The Row and Col check
	''' keeps negative indexes away from TextMatrix.
	''' </summary>
	Private Sub MainGrid_Link(ByVal Row As Integer, ByVal Col As Short, ByVal LinkKey As String) Handles MainGrid.Link
		' Only the incoming key is trimmed and lowercased before it is compared with the looked-up
		' text.
		Select Case LCase(Trim(LinkKey))
			Case ResourceStrings.Lookup(735083195)
				If FormHelpers.ShowFormWindow(My.Forms.DocumentView, False, False, True, True, ResourceStrings.Lookup(735083195), DialogResult.None) AndAlso (Row >= 0 And Col >= 0) Then
					My.Forms.DocumentView.FilterBox.Text = Me.MainGrid.TextMatrix(Row, Me.pColProduto)
				End If
		End Select
	End Sub

#End Region

#Region "Public Members"

	''' <summary>
	''' Forcar set to True reruns the whole configuration even after a first successful run.
	''' </summary>
	Public Sub Initialize(Optional Forcar As Boolean = False)

		If Forcar OrElse Not Me.pInicializou Then

			Me.FilterBox.Configura(TiposDadosForms.TBNumero, Me.SearchButton, Nothing, 0, False)
			Me.FilterBox.PermiteImprimir(False)
			Me.FilterBox.PermiteImprimir(False)

			With Me.MainGrid
				' GridInitOk stays False while the columns are added and becomes True only after
				' the last column is in place.
				.GridInitOk = False
				.ActivateContextMenu()
				.AddLinkMenu(ResourceStrings.Lookup(735052088), ResourceStrings.Lookup(735083195), String.Empty)
				.ConfigCol(ResourceStrings.Lookup(735062240), ResourceStrings.Lookup(735112239), TiposDadosForms.TBCodigo, True, 0, False, Nothing, False)
				.ConfigCol(ResourceStrings.Lookup(735062229), New String("@"c, 60) & ResourceStrings.Lookup(735078529), TiposDadosForms.TBString, True, 0, False, Nothing, False)
				.ConfigCol(ResourceStrings.Lookup(735056298), ResourceStrings.Lookup(735112216), TiposDadosForms.TBString, True, 0, False, Nothing, False)
				.ConfigCol(ResourceStrings.Lookup(735059114), ResourceStrings.Lookup(735059126) & ReportFormatting.BuildNegativeSignPrefix(True), TiposDadosForms.TBValor, True, 0, False, Nothing, False)
				.ConfigCol(ResourceStrings.Lookup(735101115), ResourceStrings.Lookup(735059126) & ReportFormatting.FormatPaddedLabel(True, True), TiposDadosForms.TBValor, True, 0, False, Nothing, False)
				.ConfigCol(ResourceStrings.Lookup(735059099), ResourceStrings.Lookup(735059126) & ReportFormatting.BuildNegativeSignPrefix(True), TiposDadosForms.TBValor, True, 0, False, Nothing, False)
				.ConfigCol(ResourceStrings.Lookup(735111973), New String("@"c, 40) & ResourceStrings.Lookup(735078529), TiposDadosForms.TBString, True, 0, False, Nothing, False)
				.AllowUserInsertRemoveRows(False)
				.GridInitOk = True
			End With

			With Me.Grid_CidadesContas
				.GridInitOk = False
				.ActivateContextMenu()
				.ConfigCol(ResourceStrings.Lookup(735101092), ResourceStrings.Lookup(735110984), TiposDadosForms.TBNumero, True, 0, False, Nothing, False)
				.ConfigCol(ResourceStrings.Lookup(735101076), ResourceStrings.Lookup(735112216), TiposDadosForms.TBString, True, 0, False, Nothing, False)
				.ConfigCol(ResourceStrings.Lookup(735102482), ResourceStrings.Lookup(735101063), TiposDadosForms.TBData, True, 0, False, Nothing, False)
				.AllowUserInsertRemoveRows(False)
				.GridInitOk = True
			End With

			' Tab 0 is the default; RestoreSelectedTab may then replace it with the tab saved on
			' the last close.
			Me.TabHost.SelectedIndex = 0
			Call FormHelpers.RestoreSelectedTab(Me.TabHost)
			' Starts on the last record; the number this leaves in FilterBox drives LoadRecords
			' through TextChanged.
			Call Movimenta(BaseDadosX.MovimentosTabelas.Ultimo)
			Me.pInicializou = True
		End If
	End Sub

	Public Sub HandleLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles HelpLink.LinkClicked
		If FormHelpers.ShowFormWindow(My.Forms.ChildForm, False, False, True, True, ResourceStrings.Lookup(735082782), DialogResult.None) Then
			My.Forms.ChildForm.FilterBox.Text = Me.RemarksBox.Text
		End If
	End Sub

	''' <summary>
	''' Disables the form while loading so clicks cannot start a second load midway. Val reads the
	''' leading number of the text, so "12abc" loads 12, and an empty box loads 0.
	''' </summary>
	Public Sub LoadRecords()
		Me.Enabled = False
		Dim loader As New DocumentLoader()
		Dim documento As DocumentLoader.DocumentHeader = Nothing
		Dim item As DocumentLoader.ItemDetail
		Dim linha As Integer
		Dim parcela As DocumentLoader.ScheduleEntry
		Dim linhaParcela As Integer
		Dim erro As String = String.Empty

		'Selecionando informações catalogadas no Banco de Dados.
		If loader.LoadDocument(CInt(Val(Me.FilterBox.Text)), documento, erro) = TiposRetornos.ErroSql Then
			' Only an ErroSql result is reported, and filling the controls continues afterwards.
			ExibeErros(erro)
		End If

		'Retornando Dados
		Me.RemarksBox.Text = CStr(documento.Status) & ResourceStrings.Lookup(735080357) & RecordLoader.Load(documento.Status, TiposRetornos.Sucesso, String.Empty).Descricao
		Me.dtpDataAlt.Value = documento.IssueDate
		Me.DateFilter.Value = documento.DueDate
		Me.NameBox.Text = documento.Remark
		Me.TXTCodigoConsulta.Text = documento.Reference
		Me.lblCodigoCidade.Text = ReportFormatting.FormatTwoDecimals(CStr(documento.Total), String.Empty)

		' Redraw is suspended during the bulk fill and restored after the loop, so the grid is not
		' repainted row by row.
		Me.MainGrid.AutoRedraw = False
		Me.MainGrid.ClearRows()
		For Each item In documento.Items
			linha = Me.MainGrid.AddRow()
			Me.MainGrid.TextMatrix(linha, Me.pColProduto) = item.ProductCode
			Me.MainGrid.TextMatrix(linha, Me.pColAlmoxarifado) = item.Warehouse
			Me.MainGrid.TextMatrix(linha, Me.pColUnidade) = item.Unit
			Me.MainGrid.TextMatrix(linha, Me.pColQuantidade) = CStr(item.Quantity)
			Me.MainGrid.TextMatrix(linha, Me.pColPreco) = CStr(item.UnitPrice)
			Me.MainGrid.TextMatrix(linha, Me.pColDesconto) = CStr(item.Discount)
			Me.MainGrid.TextMatrix(linha, Me.pColObservacao) = item.Observation
		Next
		Me.MainGrid.AutoRedraw = True

		' Same clear-and-fill pattern for the schedule entries, one row per entry.
		Me.Grid_CidadesContas.AutoRedraw = False
		Me.Grid_CidadesContas.ClearRows()
		For Each parcela In documento.Schedules
			linhaParcela = Me.Grid_CidadesContas.AddRow()
			Me.Grid_CidadesContas.TextMatrix(linhaParcela, Me.pColParcSequencia) = CStr(parcela.Sequence)
			Me.Grid_CidadesContas.TextMatrix(linhaParcela, Me.pColParcDescricao) = parcela.Label
			Me.Grid_CidadesContas.TextMatrix(linhaParcela, Me.pColParcData) = CStr(parcela.ScheduledDate)
		Next
		Me.Grid_CidadesContas.AutoRedraw = True

		documento = Nothing
		' The first row is selected only when items exist, so an empty document sets no row.
		If Me.MainGrid.RowsCount > 0 Then
			Me.MainGrid.Row = 0
		End If
		Me.Enabled = True
	End Sub

#End Region

#Region "Private Members"

	Private Sub Movimenta(ByVal Direcao As BaseDadosX.MovimentosTabelas)
		' Passes the Val-parsed current number, the FilterBox and the direction to
		' TBMovimentaNumero, with two looked-up strings as its other arguments.
		AppRuntime.GetDatabase().TBMovimentaNumero(ResourceStrings.Lookup(735104682), CInt(Val(Me.FilterBox.Text)), ResourceStrings.Lookup(735069495), Me.FilterBox, Direcao, String.Empty)
	End Sub

#End Region

End Class
