' Runs a search form: a filter combo decides which result columns are offered, and the search text
' plus the checked columns form a query string that either fills a grid or goes to a print
' preview. Load calls Initialize, which selects the combo's single empty item and so fires the
' handler that rebuilds the column list. Both buttons go through Pesquisar, which stores the
' preview choice and resets the error flag in fields that MontarPesquisa reads and sets.
' Double-clicking the grid opens the record editor.
#Region "Imports"

Option Explicit On

Imports NORRARA
Imports NORRARA.Geral
Imports NORRARA.Visual

#End Region

Partial Public NotInheritable Class QueryForm9

    ''' <summary>
    ''' Print mode chosen before a preview run and used again after the query to finish the output.
    ''' </summary>
    Private mixModosImpressao As ModosImpressao

#Region " Visual Basic Form Events "

    Private Sub mpa00006_Load( _
      ByVal sender As Object, _
      ByVal e As System.EventArgs _
      ) Handles MyBase.Load

        Icon = ResourceLoader.LoadIcon(mccst_arqIconePadrao, 0)
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        Call Me.Initialize()

    End Sub

    Private Sub mpa00006_FormClosed( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.FormClosedEventArgs _
      ) Handles MyBase.FormClosed

        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        MyBase.Dispose()

    End Sub

#End Region

#Region " Windows Form Event Procedures "

    Private Sub ViewButton_Click( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs _
      ) Handles ViewButton.Click

        Call Me.Pesquisar(mblnExecucaoPesquisaComVisualizar:=True)

    End Sub

    Private Sub SearchButton_Click( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs _
      ) Handles SearchButton.Click

        Call Me.Pesquisar(mblnExecucaoPesquisaComVisualizar:=False)

    End Sub

    Private Sub FilterCombo_SelectedIndexChanged( _
      ByVal sender As Object, _
      ByVal e As System.EventArgs _
      ) Handles FilterCombo.SelectedIndexChanged

        ' Any filter change discards the column list and marks the query pending, so a later
        ' search without preview can mark it executed.
        ResultList.Items.Clear()

        Call FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Pendente)

        ' Val of the empty item is 0, so the only item Initialize adds offers both columns, which
        ' are then all checked.
        If Val(FilterCombo.Text) = 0 Then

            ResultList.Items.Add(mcteColPesquisa_Descricao, mcteColPesquisa_Descricao, String.Empty)
            ResultList.Items.Add(mcteColPesquisa_Codigo, "Texto:", String.Empty)

        End If

        ResultList.CheckAll(True)

    End Sub

#End Region

#Region " Events Procedures "

    Private Sub DetailGrid_DblClick( _
    ByVal Row As Integer, _
    ByVal Col As Integer _
    ) Handles DetailGrid.DblClick

        ' Errors while opening the editor or reading the grid are ignored.
        On Error Resume Next

        ' A double-click outside the data rows only opens the editor.
        If Row < 0 Then
            Call FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm2, False, False, True, True, "", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(FilterCombo.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm2, False, False, True, True, "", DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        ' Reads column 0 of the grid's current row, not the Row argument, and
                        ' copies it only when the call returned True.
                        My.Forms.RecordEditorForm2.CodeTextBox.Text = DetailGrid.TextMatrix(DetailGrid.Row, 0)
                    End If
                Case Else
                    Call FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm2, False, False, True, True, "", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If

        On Error GoTo 0

    End Sub

#End Region

#Region " Class Member Declarations "

    ''' <summary>
    ''' Compared with Pendente after a search without preview; only then is the executed style
    ''' applied.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

#End Region

#Region "Construtor"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " Public Procedures "

    Public Sub Initialize(Optional ByVal ablnReinicializar As Boolean = False)

        ' Static, so it survives between calls: setup runs once unless True is passed.
        Static mblnFormInicializado As Boolean

        If ablnReinicializar OrElse Not mblnFormInicializado Then

            FilterCombo.Items.Clear()
            FilterCombo.Items.Add("")
            ' Setting the index raises FilterCombo_SelectedIndexChanged, which fills ResultList.
            FilterCombo.SelectedIndex = 0

            mfrmListView = New GridBinder()
            mfrmListView.Initialize(DetailGrid, False)

            Call FormStateHelpers.HookFormClosingSave(Me)

            mblnFormInicializado = True

        End If

    End Sub

#End Region

#Region " Private Procedures "

    Private Sub Pesquisar(ByVal mblnExecucaoPesquisaComVisualizar As Boolean)

        ' Kept in a field because MontarPesquisa takes no parameters.
        mblnExecucaoPesquisaComVisualizacao = mblnExecucaoPesquisaComVisualizar
        mblnErroPesquisa = False
        ' Each exit path below re-enables the form, including the cancel path.
        Me.Enabled = False

        ' With a non-zero filter nothing is queried, yet the status and output steps below still
        ' run.
        If Val(FilterCombo.Text) = 0 Then

            If mblnExecucaoPesquisaComVisualizar Then
                mixModosImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' Cancelling the print-mode choice ends the search before any query is built.
                If mixModosImpressao = ModosImpressao.Cancelado Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If

            Call Me.MontarPesquisa()

        End If

        Me.Enabled = True

        If Not mblnErroPesquisa And Not mblnExecucaoPesquisaComVisualizar And vConsultaOk = SituacaoConsultas.Pendente Then
            Call FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Executada)
        End If

        ' Completes the output that MontarPesquisa configured, using the mode chosen earlier.
        If mblnExecucaoPesquisaComVisualizar And Not mblnErroPesquisa Then
            Call ReportHelper.FinishPrintOutput(mixModosImpressao, True, False, False, String.Empty, False)
        End If

        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub MontarPesquisa()

        On Error GoTo TrataErro

        Dim strColunas As String
        Dim strSQL As String
        ' Single quotes are doubled and the text gets CarLike on both sides, so O'Brien becomes
        ' O''Brien between the two markers; an empty box gives an empty filter.
        Dim strFiltro As String = If(SearchBox.Text <> String.Empty, "" & AppSession.GetDatabase().CarLike & Replace(SearchBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "", String.Empty)

        strColunas = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)
        strSQL = "" & strFiltro & "" & strColunas

        ' A preview run only configures the preview form; Pesquisar finishes printing afterwards.
        If mblnExecucaoPesquisaComVisualizacao Then
            Call My.Forms.PrintPreviewForm.ConfigureSource("", strSQL, New String() {"", New String("@"c, 40) & "", ""}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        Call mfrmListView.Fill("", strSQL, New String() {"", New String("@"c, 40) & "", ""}, True, True, Nothing)
        Exit Sub

TrataErro:
        ' The flag keeps Pesquisar from marking the query executed or finishing print output.
        mblnErroPesquisa = True
        Call ExibeErros(Err.GetException(), String.Empty)

    End Sub

#End Region

#Region " Private Class Member Declarations "

    Private mblnExecucaoPesquisaComVisualizacao As Boolean
    Private mblnErroPesquisa As Boolean
    Private mfrmListView As GridBinder

#End Region

End Class
