' A Windows Forms lookup screen that filters records by a checked list of status codes plus
' optional criteria, then fills an on-form grid or sends the same SQL to a print preview.
' Initialize sets up the status combo, the criterion text boxes with their quick-search buttons
' and link labels, and the grid binder; it must run before a grid query, which depends on that
' binder. Both query buttons go through Consultar(Boolean), which stores the output mode in
' GridVisualizacaoAlterado so that the parameterless Consultar knows where to send its SQL. Typing
' in a criterion box reads a description into a label, and the links and quick-search buttons open
' record editors or lookup dialogs.
Imports System.Windows.Forms
Imports System.Windows.Forms.Form

Imports NORRARA.Visual.TextBox
Imports System.Windows.Forms.Keys
Imports System.Windows.Forms.Control

Partial Public NotInheritable Class LookupForm2

#Region "Declarações"

    'Variáveis
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

    ''' <summary>
    ''' Print mode picked for a preview; a value of -1 from SelectPrintMode means the user
    ''' cancelled, and the query is not run.
    ''' </summary>
    Private TipoVisualizacao As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' True when the current query is for preview rather than the grid; Consultar(Boolean) sets it
    ''' and Consultar() reads it to choose the output.
    ''' </summary>
    Private GridVisualizacaoAlterado As Boolean
    ''' <summary>
    ''' Stays Nothing until Initialize runs, so a grid query before Initialize would have no binder
    ''' to fill.
    ''' </summary>
    Private objControleGridVisualizacao As GridBinder
#End Region

#Region "Métodos"

    ''' <summary>
    ''' The list is cleared first so that choosing again does not add duplicate codes; only a combo
    ''' text whose Val is 0, such as the placeholder "Selecione", fills the six status codes.
    ''' </summary>
    Private Sub cmbSituacao_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSituacao.SelectedIndexChanged
        lstSituacao.Items.Clear()
        ' Resets the form's query style to state 1, the state that Consultar(Boolean) checks
        ' before it advances the style to state 2.
        FormStateHelpers.ApplyQueryStatusStyle(Me, CType(1, NORRARA.Visual.SituacaoConsultas))
        If Val(cmbSituacao.Text) = 0 Then
            lstSituacao.Items.Add("00", "SOLICITAÇÃO AGUARDANDO ANÁLISE", String.Empty)
            lstSituacao.Items.Add("01", "SOLICITAÇÃO EM ANÁLISE", String.Empty)
            lstSituacao.Items.Add("02", StringResources.GetCachedString(1276953661), String.Empty)
            lstSituacao.Items.Add("98", "SOLICITAÇÃO NÃO ENVIADA AO MANDANTE", String.Empty)
            lstSituacao.Items.Add("99", "SOLICITAÇÃO FINALIZADA", String.Empty)
            lstSituacao.Items.Add("97", "SOLICITAÇÃO CANCELADA", String.Empty)
        End If
        ' Every listed code starts checked, so by default the query covers all statuses; for any
        ' other combo value the list stays empty.
        lstSituacao.CheckAll(True)
    End Sub

    Private Sub Consultar(ByVal sender As Object, ByVal e As EventArgs) Handles btnConsultar.Click
        Consultar(False)
    End Sub

    Private Sub Visualizar(ByVal sender As Object, ByVal e As EventArgs) Handles btnVisualizar.Click
        Consultar(True)
    End Sub

    ''' <summary>
    ''' The form is disabled while the query runs so repeated clicks cannot start a second run; both
    ''' exits, including the cancelled print mode, enable it again.
    ''' </summary>
    Private Sub Consultar(ByVal visualizar As Boolean)
        GridVisualizacaoAlterado = visualizar

        Me.Enabled = False
        ' The query runs only when the combo text has Val 0, for example "Selecione"; otherwise
        ' the query is skipped, but the steps that follow still run.
        If Val(cmbSituacao.Text) = 0 Then
            If visualizar Then
                TipoVisualizacao = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                If TipoVisualizacao = -1 Then Me.Enabled = True : Exit Sub
            End If
            Consultar()
        End If
        Me.Enabled = True
        ' The style advances to state 2 only after a grid query while vConsultaOk is at state 1;
        ' vConsultaOk is never assigned in this class.
        If Not visualizar And vConsultaOk = CType(1, NORRARA.Visual.SituacaoConsultas) Then FormStateHelpers.ApplyQueryStatusStyle(Me, CType(2, NORRARA.Visual.SituacaoConsultas))
        ' For a preview, the print mode chosen earlier goes to FinishPrintOutput after the query
        ' has configured the preview source.
        If visualizar Then ReportHelper.FinishPrintOutput(TipoVisualizacao, True, False, False, String.Empty, False)
        BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

#End Region

#Region "Formulário"

#Region "Carregamento"

    Private Sub Formulario_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        ' Registers the form with the main form's service info; FormClosed makes the same call.
        My.Forms.MainForm.AddInfoServico(Text, Me.Name, False)
        Initialize(False)
    End Sub

    Private Sub Formulario_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.AddInfoServico(Text, Me.Name, False)
        ' The base Dispose is called directly once the form has closed.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' formLoaded is a Static local in an instance method, so it persists for this form instance;
    ''' later calls do nothing unless recarregar is True.
    ''' </summary>
    Public Sub Initialize(Optional ByVal recarregar As Boolean = False)
        Static formLoaded As Boolean
        If recarregar = True OrElse formLoaded = False Then
            Me.cmbSituacao.Items.Clear()
            Me.cmbSituacao.Items.Add("Selecione")
            Me.cmbSituacao.SelectedIndex = 0


            ' Each Configura binds a text box to a data type and to its quick-search button and
            ' link label; TextBox11 and TextBox9 further down get no button or label.
            TextBox7.Configura(NORRARA.Visual.TiposDados.Inteiro, ButtonPesqRapida2, llbDiskCriterio2, 0, False)
            TextBox13.Configura(NORRARA.Visual.TiposDados.Inteiro, ButtonPesqRapida3, llbDiskCriterio1, 0, False)
            TextBox8.Configura(CType(3, NORRARA.Visual.TiposDados), ButtonPesqRapida1, llbDiskMontagemCriterios, 0, False)

            TextBox11.Configura(NORRARA.Visual.TiposDados.StringNumeros, Nothing, Nothing, 0, False)
            TextBox9.Configura(NORRARA.Visual.TiposDados.StringNumeros, Nothing, Nothing, 0, False)

            ' Reloading replaces the binder with a new one bound to the same grid.
            Me.objControleGridVisualizacao = New GridBinder
            objControleGridVisualizacao.Initialize(Me.FlexGridDeVisualizacao, False)

            ' Hooks FormStateHelpers' save behavior to this form's closing, once per load or
            ' reload.
            FormStateHelpers.HookFormClosingSave(Me)
            formLoaded = True
        End If

    End Sub
#End Region

#Region "Métodos Consulta Principal"

    ''' <summary>
    ''' Builds WHERE fragments that each start with "   AND" only for filled criteria, lets
    ''' MontaCriteriosSql rework them, adds the checked status codes and sends the SQL to the grid
    ''' or the preview; any error jumps to TrataErro.
    ''' </summary>
    Private Sub Consultar()
        On Error GoTo TrataErro

        Dim txtCriterios As String
        ' Example: TextBox7 "15" with the other boxes empty gives "   AND SEQENT = 15". TextBox8
        ' text is wrapped in CarLike on both sides with quotes doubled, so O'B becomes O''B.
        ' TextBox11 and TextBox9 pass through ValEx, the two-decimal mask and ValEx again, and a
        ' result of 0 omits the filter.
        txtCriterios = If(Trim(TextBox8.Text) <> String.Empty, "   AND CNPJB2 LIKE " & Chr(39) & AppSession.GetDatabase().CarLike & Replace(TextBox8.Text, "'", "''") & AppSession.GetDatabase().CarLike & Chr(39) & vbNullString, String.Empty) & _
                        If(Val(TextBox7.Text) <> 0, "   AND SEQENT = " & CStr(Val(TextBox7.Text)), String.Empty) & _
                        If(Val(TextBox13.Text) <> 0, "   AND CNAE = " & CStr(Val(TextBox13.Text)), String.Empty) & _
                        If(NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(TextBox11.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx))), String.Empty), CType(0, NORRARA.Numeros.TiposNumerosValEx)) <> 0, "   AND NRSOLC = " & NORRARA.Numeros.ValExStr(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(TextBox11.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx))), String.Empty), True), String.Empty) & _
                        If(NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(TextBox9.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx))), String.Empty), CType(0, NORRARA.Numeros.TiposNumerosValEx)) <> 0, StringResources.GetCachedString(1276555454) & NORRARA.Numeros.ValExStr(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(TextBox9.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx))), String.Empty), True), String.Empty)

        txtCriterios = AppSession.GetDatabase().MontaCriteriosSql(txtCriterios, True)

        Dim txtCampos As String
        ' Joins the names of the checked status items; with none checked this adds nothing to the
        ' SQL.
        txtCampos = FormStateHelpers.JoinCheckedItemNames(lstSituacao, True, String.Empty)

        ' Only the first three columns are literal; the rest of the SELECT comes from a resource
        ' string followed by the status and criteria fragments.
        Dim sSQL As String = "SELECT CAST(SEQENT as CHAR) as Cód, " & _
                "DESCLI as Estab, " & _
                "CNPJB2 as CNPJB2, " & StringResources.GetCachedString(1276644595) & txtCampos & txtCriterios

        ' Both branches use the same SQL and the same column array; only the destination differs.
        If GridVisualizacaoAlterado Then

            ' This string array is repeated in the Fill call below, so a change to the layout must
            ' be made in both places.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276555596),
                                 sSQL,
                                      New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                      StringResources.GetCachedString(1276679783), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True),
                                      StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                      StringResources.GetCachedString(1276558998), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                      StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                      StringResources.GetCachedString(1276233520), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True),
                                      StringResources.GetCachedString(1276233520)
                                      },
                                 String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            objControleGridVisualizacao.Fill(StringResources.GetCachedString(1276555596),
                                 sSQL,
                                      New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                      StringResources.GetCachedString(1276679783), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True),
                                      StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                      StringResources.GetCachedString(1276558998), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                      StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                      StringResources.GetCachedString(1276233520), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True),
                                      StringResources.GetCachedString(1276233520)
                                      }, True, True, Nothing)
        End If
        ' Exit Sub keeps the success path out of the error handler.
        Exit Sub
TrataErro:
        ' After the error is shown, control returns to Consultar(Boolean), which still enables the
        ' form again.
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub


#End Region


#Region "Botões"

    ''' <summary>
    ''' A negative Criterio opens RecordForm15 with no code. Otherwise, for combo values 0 to 2, the
    ''' current row's column 0 is copied into CodeBox, but only if ShowOrActivateForm returned True.
    ''' On Error Resume Next lets any failure here pass without notice.
    ''' </summary>
    Private Sub FlexGridDeVisualizacao_DblClick(ByVal Criterio As Integer, ByVal Parametro As Integer) Handles FlexGridDeVisualizacao.DblClick
        On Error Resume Next
        If Criterio < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm15, False, False, True, True, StringResources.GetCachedString(1276643633), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(Me.cmbSituacao.Text)
                Case 0, 1, 2
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm15, False, False, True, True, StringResources.GetCachedString(1276643633), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then My.Forms.RecordForm15.CodeBox.Text = Me.FlexGridDeVisualizacao.TextMatrix(Me.FlexGridDeVisualizacao.Row, 0)
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm15, False, False, True, True, StringResources.GetCachedString(1276643633), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

#End Region

#Region "Códigos dos LinkLabel's (Visualização LinkLabel's)"

#Region "Formulário de Retorno do Criterio 1"

    Private Sub Formulario_Criterios1(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox13.TextChanged
        EditNowNowNow.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(TextBox13.Text)), False)
    End Sub

    Public Sub llbDiskCriterio1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbDiskCriterio1.LinkClicked
        ' The code is copied into the editor only when ShowOrActivateForm reports True for table
        ' key "TB59000".
        Dim lockOk As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, "TB59000", DialogMode.Normal, System.Windows.Forms.DialogResult.None)

        If lockOk Then My.Forms.RecordEditorForm5.CodeTextBox.Text = TextBox13.Text
    End Sub

    Private Sub ButtonPesqRapida3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonPesqRapida3.Click
        ' The lookup dialog writes the chosen code back into TextBox13, which in turn fires its
        ' TextChanged lookup.
        FormStateHelpers.ShowLookupDialog("TB59000", TextBox13, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

#End Region

#Region "Formulários de Retorno do Criterio 2"

    Private Sub Formulario_Criterios2(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox7.TextChanged
        If Val(TextBox7.Text) = 0 Then
            EditNowNow.Text = "Todos"
            Exit Sub
        End If
        EditNowNow.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & CStr(Val(TextBox7.Text)), False)
    End Sub


    ''' <summary>
    ''' Overloads the TextChanged handler's name with a different event-args type; the Handles
    ''' clause ties it only to the link label.
    ''' </summary>
    Public Sub Formulario_Criterios2(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbDiskCriterio2.LinkClicked
        Dim fLock As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, "TB59300", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        If fLock Then My.Forms.RecordEditForm19.CodeTextBox.Text = TextBox7.Text
    End Sub

    Private Sub ButtonPesqRapida2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonPesqRapida2.Click
        FormStateHelpers.ShowLookupDialog("TB59300", TextBox7, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

#End Region


#Region "CNPJ do empregador Montagem de Criteios"

    Private Sub sdsAdicionar_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged
        If Val(TextBox8.Text) = 0 Then
            EditNow.Text = "Todos"
            Exit Sub
        End If
        ' Single quotes are doubled and a closing quote is appended, because the resource prefix
        ' opens the quoted value.
        EditNow.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(TextBox8.Text, "'", "''") & "'", False)
    End Sub

    Public Sub Formulario_CriteriosCnpjMontagem(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbDiskMontagemCriterios.LinkClicked
        Dim fLock As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, "TB59200", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        ' Passes the current TextBox8 value to ProductForm's PhoneBox only when the form could be
        ' shown.
        If fLock Then My.Forms.ProductForm.PhoneBox.Text = TextBox8.Text
    End Sub

    Private Sub ButtonPesqRapida1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonPesqRapida1.Click
        ' The chosen "TB59200" entry is written into TextBox8, which then refreshes EditNow
        ' through its TextChanged handler.
        FormStateHelpers.ShowLookupDialog("TB59200", TextBox8, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

#End Region


#End Region


#End Region

End Class
