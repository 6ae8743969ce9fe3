' Criteria form for a report. It collects a date range, status, order, a numeric code and a list
' of checked item names, then either fills the result grid or sends the same filter to the print
' preview form. Both buttons go through btConsultar_Click, which stores the preview flag in
' vDesenha, disables the form and calls btConsultar to build the criteria and route them.
' Initialize creates the grid binder, so it has to run before any query; Load calls it.
' Double-clicking a grid row opens the import form for the key in column 0.
Imports NORRARA.Visual

Partial Public NotInheritable Class ReportSearchForm2
    ''' <summary>
    ''' Print mode chosen before a preview, and passed later to FinishPrintOutput.
    ''' </summary>
    Private vModoRelatorio As ModosImpressao
    ''' <summary>
    ''' True for a preview and False for a grid consult; set on every click and read by btConsultar
    ''' to choose its output.
    ''' </summary>
    Private vDesenha As Boolean
    ''' <summary>
    ''' Created in Initialize; btConsultar calls Fill on it, so a grid consult before Initialize
    ''' would find Nothing here.
    ''' </summary>
    Private vSgRegInsert As GridBinder
    ''' <summary>
    ''' Read after a grid consult: if it still holds NaoExecutou, the form gets the
    ''' LimparEParametrizar style.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

#Region "  EVENTOS DOS BOTÕES DO FORMULÁRIO"
    Private Sub ButtonConsultar_Click(sender As System.Object, ByVal e As System.EventArgs) Handles ConsultButton.Click
        btConsultar_Click(False)
    End Sub

    Private Sub ButtonVisualizar_Click(sender As System.Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
        btConsultar_Click(True)
    End Sub
    Private Sub btConsultar_Click(ByVal VisualizaRelatórioLaudos As Boolean)
        Me.vDesenha = VisualizaRelatórioLaudos
        ' The form stays disabled while the query runs, and every exit path turns it back on.
        Me.Enabled = False
        ' Val of an empty or non-numeric company text is 0, so the blank entry that Initialize
        ' adds takes this branch.
        If Val(Me.CompanyCombo.Text) = 0 Then


            If VisualizaRelatórioLaudos Then
                vModoRelatorio = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' A cancelled mode choice stops here, before any query runs, and turns the form
                ' back on first.
                If vModoRelatorio = ModosImpressao.Cancelar Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If

            Me.btConsultar()
        End If
        Me.Enabled = True

        If Not VisualizaRelatórioLaudos And Me.vConsultaOk = SituacaoConsultas.NaoExecutou Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.LimparEParametrizar)
        End If

        If VisualizaRelatórioLaudos Then
            ReportHelper.FinishPrintOutput(vModoRelatorio, True, False, False, String.Empty, False)
        End If

        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    Private Sub ButtonPesqPac_Click(sender As System.Object, ByVal e As System.EventArgs) Handles LookupButton.Click
        FormStateHelpers.ShowLookupDialog("", Me.CodeTextBox, String.Empty, String.Empty, 0, String.Empty)
    End Sub

#End Region

#Region "  EVENTOS DO FORMULARIO"
    ''' <summary>
    ''' Rebuilds the checked item names that btConsultar joins onto the filter, and marks the query
    ''' as not run. With a non-zero company the list stays empty.
    ''' </summary>
    Private Sub CompanyCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompanyCombo.SelectedIndexChanged
        Me.ItemsList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.NaoExecutou)
        If Val(Me.CompanyCombo.Text) = 0 Then
            Me.ItemsList.Items.Add("ch_lem", "", String.Empty)
            Me.ItemsList.Items.Add("ch_pac", "", String.Empty)
            Me.ItemsList.Items.Add("ch_med", "", String.Empty)
            Me.ItemsList.Items.Add("formato", "", String.Empty)
            Me.ItemsList.Items.Add("prequiz", "", String.Empty)
            Me.ItemsList.Items.Add("params", "", String.Empty)
        End If
        Me.ItemsList.CheckAll(True)
    End Sub

    Private Sub FormFormula_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("", 0)

        My.Forms.MainForm.SetLocalRegValue(Me.Text, Me.Name, False)

        Me.Initialize()
    End Sub

    ''' <summary>
    ''' Saves the same local registry value as Load does, then disposes the form once it has closed.
    ''' </summary>
    Private Sub FormCriterioRelatorio_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.SetLocalRegValue(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

#End Region

#Region "  PROCEDIMENTOS PÚBLICOS"

    Private vCarregou As Boolean
    ''' <summary>
    ''' Runs once per form instance unless Reload is True. Setting CompanyCombo.SelectedIndex from
    ''' -1 to 0 raises SelectedIndexChanged, which fills ItemsList.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Reload As Boolean = False)
        If Not Reload And vCarregou Then Exit Sub
        ' The default range runs from 365 days before today up to today.
        Me.StartDatePicker.Value = DateAdd(DateInterval.Day, -365, Today)
        Me.EndDatePicker.Value = Today

        Me.CompanyCombo.Items.Clear()
        Me.CompanyCombo.Items.Add("")

        Me.CompanyCombo.SelectedIndex = 0
        Me.StatusCombo.Items.Clear()
        Me.StatusCombo.Items.Add("")
        Me.StatusCombo.Items.Add("")
        Me.StatusCombo.Items.Add("")
        Me.StatusCombo.Items.Add("")

        Me.StatusCombo.SelectedIndex = 0

        Me.OrderCombo.Items.Clear()
        Me.OrderCombo.Items.Add("")
        Me.OrderCombo.Items.Add("")
        Me.OrderCombo.Items.Add("")

        Me.OrderCombo.SelectedIndex = 0

        Me.CodeTextBox.Configura(TiposDados.Numericos, Me.LookupButton, Me.CodeLink, Nothing, False)

        Me.vSgRegInsert = New GridBinder
        Me.vSgRegInsert.Initialize(Me.ResultGrid, False)
        Call FormStateHelpers.HookFormClosingSave(Me)
        Me.vCarregou = True
    End Sub

    Private Sub btConsultar()
        ' Any runtime error jumps to Err_, where it is shown to the user and the rest of the
        ' method is skipped.
        On Error GoTo Err_

        Dim vPeriodos As String = String.Empty
        Dim Xprocedimento As String

        ' Empty status text leaves vPeriodos empty. Any other text picks a fragment by its numeric
        ' value: 1, 2, or anything else.
        Select Case Me.StatusCombo.Text
            Case ""

            Case Else
                Select Case Val(Me.StatusCombo.Text)
                    Case 1
                        vPeriodos = ""
                    Case 2
                        vPeriodos = ""
                    Case Else
                        vPeriodos = ""
                End Select
        End Select


        ' The code part is added only for a non-zero Val, and the order part only when the order
        ' text is not empty. Val reads leading digits, so a code of "12abc" gives 12 and "abc"
        ' gives 0, which drops that part. Both dates always go in, formatted by CDataDB.
        Xprocedimento = If(Val(Me.CodeTextBox.Text) = 0, String.Empty, "" & Val(Me.CodeTextBox.Text)) & If(Me.OrderCombo.Text = "", String.Empty, "" & Val(Me.OrderCombo.Text)) & "" & AppSession.GetDatabase().CDataDB(Me.StartDatePicker.Value, True) & "" & AppSession.GetDatabase().CDataDB(Me.EndDatePicker.Value, True) & vPeriodos

        Xprocedimento = AppSession.GetDatabase().MontaCriteriosSql(Xprocedimento, True)

        Dim vOrderm As String
        Dim vFiltros As String

        vOrderm = FormStateHelpers.JoinCheckedItemNames(Me.ItemsList, True, String.Empty)

        vFiltros = "" & Xprocedimento & "" & vOrderm
        ' A preview hands the finished filter to PrintPreviewForm and never touches the grid.
        If Me.vDesenha Then
            My.Forms.PrintPreviewForm.ConfigureSource("", vFiltros, New String() {"", "", "", "" & ReportHelper.BuildDelimiterText(True), "", New String("@"c, 40) & "", "", "", ""}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        Me.vSgRegInsert.Fill("", vFiltros, _
                                                    New String() {"", _
                                                                     "", _
                                                                     "", _
                                                                     "" & ReportHelper.BuildDelimiterText(True), _
                                                                     "", _
                                                                     New String("@"c, 40) & "", _
                                                                     "", _
                                                                     "", _
                                                                     ""}, True, True, Nothing)

        Exit Sub
Err_:
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''eventos de link de pesquisa'''''''''''''''''
    Public Sub OnCodeLinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, "", 0, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeTextBox.Text = Me.CodeTextBox.Text
        End If
    End Sub

    Private Sub txtcodpac_TextChanged(sender As System.Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged
        ' Runs on every change of the text. Empty or non-numeric text looks up the value 0.
        Me.DescriptionTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela("pac", "nome", "codpac" & CStr(Val(Me.CodeTextBox.Text)), False)
    End Sub

    Private Sub btDblClickGrid(ByVal Nr_Row As Integer, ByVal Nr_Col As Integer) Handles ResultGrid.DblClick
        ' Errors are ignored for the rest of the handler, and On Error GoTo 0 at the end restores
        ' normal error handling.
        On Error Resume Next

        ' A negative row only opens the import form, with no record loaded.
        If Nr_Row < 0 Then
            Call FormStateHelpers.ShowOrActivateForm(My.Forms.ImportForm, False, False, True, True, "", 0, System.Windows.Forms.DialogResult.None)
        Else

            Select Case Val(Me.CompanyCombo.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.ImportForm, False, False, True, True, "", 0, System.Windows.Forms.DialogResult.None) Then
                        ' The key comes from column 0 of the grid's current Row, not from the
                        ' Nr_Row argument.
                        My.Forms.ImportForm.FilterBox.Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 0)
                        ' The record is loaded only when ShowOrActivateForm returned True.
                        My.Forms.ImportForm.LoadRecord()
                    End If
                Case Else
                    Call FormStateHelpers.ShowOrActivateForm(My.Forms.ImportForm, False, False, True, True, "", 0, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

#End Region
End Class
