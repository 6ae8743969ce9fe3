' Drives a filter form for a receipt report: filter controls and a checklist of items feed one
' query, whose result goes either to an on-screen grid or to the print preview form. Initialize
' must run before any query, since it creates the grid binder and fills the combos; Load calls it
' once, and the vInicializado flag stops repeat setups unless forced. Consultar stores the
' save-or-show choice in vEhSalvamento, and ConsultarRecibosLancPart reads it to pick the output.
' Double-clicking a grid row opens a record form, prefilled from that row and from the rows above
' it.
Imports NORRARA
Imports NORRARA.Visual

Public Class ReportFilterForm5
#Region "Variáveis"
    ''' <summary>
    ''' Print mode chosen by SelectPrintMode in Consultar, then passed back to FinishPrintOutput
    ''' after the query.
    ''' </summary>
    Private vTipoSaida As ModosImpressao
    ''' <summary>
    ''' Copied from Consultar's argument so ConsultarRecibosLancPart can choose between print
    ''' preview and grid without taking a parameter.
    ''' </summary>
    Private vEhSalvamento As Boolean
    ''' <summary>
    ''' Created and bound to ResultGrid in Initialize; a query before Initialize has no binder to
    ''' fill.
    ''' </summary>
    Private vRelatorios As GridBinder
    Public vConsultaOk As SituacaoConsultas
    ''' <summary>
    ''' Set at the end of Initialize; lets later calls skip the setup unless they are forced.
    ''' </summary>
    Private vInicializado As Boolean
#End Region

#Region "Funções"
    Private Sub CodeSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), CodeBox, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    Private Sub BranchCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles BranchCombo.SelectedIndexChanged
        ' The checklist is rebuilt from scratch on every branch change, and the form is styled as
        ' modified so old grid results are not taken as current.
        Me.ItemsList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ModeloModificado)

        ' Val reads only leading digits, so "RECIBOS L/P", the only entry Initialize adds, gives 0
        ' and always takes this branch.
        If Val(BranchCombo.Text) = 0 Then
            Me.ItemsList.Items.Add(StringResources.GetCachedString(1276178923), StringResources.GetCachedString(1276178942), String.Empty)
            Me.ItemsList.Items.Add(StringResources.GetCachedString(1276178900), StringResources.GetCachedString(1276178731), String.Empty)
            Me.ItemsList.Items.Add(StringResources.GetCachedString(1276178694), StringResources.GetCachedString(1276178797), String.Empty)
            Me.ItemsList.Items.Add(StringResources.GetCachedString(1276178778), StringResources.GetCachedString(1277033181), String.Empty)
            Me.ItemsList.Items.Add(StringResources.GetCachedString(1277100940), StringResources.GetCachedString(1276182199), String.Empty)
            Me.ItemsList.Items.Add(StringResources.GetCachedString(1276182156), StringResources.GetCachedString(1276182173), String.Empty)
        End If

        ' Every item starts checked, so by default the query covers all listed item names.
        ItemsList.CheckAll(True)
    End Sub

    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QueryButton.Click
        Consultar(False)
    End Sub

    Private Sub PreviewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewButton.Click
        Consultar(True)
    End Sub

    Private Sub Consultar(ByVal pSalvarDados As Boolean)
        ' Must be set before ConsultarRecibosLancPart runs, which reads it to choose the output.
        vEhSalvamento = pSalvarDados

        ' The form is disabled while the query runs, and each exit path below turns it back on.
        Enabled = False
        If Val(BranchCombo.Text) = 0 Then
            If pSalvarDados Then
                vTipoSaida = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' A result of -1 from SelectPrintMode ends the run before any query and skips
                ' FinishPrintOutput.
                If vTipoSaida = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            ConsultarRecibosLancPart()
        End If

        Enabled = True

        ' A grid query that leaves vConsultaOk at ModeloModificado, the state set on branch
        ' change, is restyled as ConsultadoSemDados.
        If pSalvarDados = False And vConsultaOk = SituacaoConsultas.ModeloModificado Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ConsultadoSemDados)
        If pSalvarDados Then ReportHelper.FinishPrintOutput(vTipoSaida, True, False, False, String.Empty, False)

        BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    Private Sub DocumentSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocumentSearchButton.Click
        FormStateHelpers.ShowLookupDialog("Pessoas", DocumentBox, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    Private Sub ReportFilterForm5_Load(ByVal pSender As Object, ByVal pE As EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        Initialize(False)
    End Sub

    Private Sub ReportFilterForm5_FormClosed(ByVal pSender As Object, ByVal pE As FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        ' Disposes the form on close, so the next My.Forms access builds a new instance.
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal pForcado As Boolean = False)
        ' Without pForcado, a second call returns at once, which keeps the existing grid binder
        ' and combo choices.
        If Not pForcado AndAlso vInicializado = True Then Exit Sub
        'Sessão 1
        BranchCombo.Items.Clear()
        BranchCombo.Items.Add("RECIBOS L/P")
        ' Clear leaves SelectedIndex at -1, so setting 0 raises SelectedIndexChanged and fills
        ' ItemsList as well.
        BranchCombo.SelectedIndex = 0
        'Sessão 2 - Interator(es)
        TypeCombo.Items.Clear()
        TypeCombo.Items.Add("2ª RP BH/RJ/SP/DF")
        TypeCombo.Items.Add("3ª RP PR/RS/SC")
        TypeCombo.Items.Add("Correzon GO/MG")
        TypeCombo.SelectedIndex = 0

        DocumentBox.Configura(TiposDados.Numeros, DocumentSearchButton, DocumentLookupLink, 0, False)
        CodeBox.Configura(TiposDados.Texto, CodeSearchButton, CodeLookupLink, 0, False)
        NameBox.Configura(TiposDados.Numeros, Nothing, Nothing, 0, False)
        ' A new binder replaces any earlier one each time Initialize runs in full.
        vRelatorios = New GridBinder
        vRelatorios.Initialize(Me.ResultGrid, False)
        FormStateHelpers.HookFormClosingSave(Me)
        vInicializado = True
    End Sub

    Private Sub ConsultarRecibosLancPart()
        Dim vLinhas As String
        Dim vCamposRelatorio As String
        Dim vCondConsulta As String
        Dim vTitulos() As String
        Dim vCamposAdicionais As String
        Dim vCamposAdicionaisSub As String

        '******************************************************************
        vCondConsulta = If(DocumentBox.Text <> String.Empty, StringResources.GetCachedString(1276182219) & DocumentBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & _
                        If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1276182020) & Val(CodeBox.Text), String.Empty) & _
                        If(NameBox.Text <> String.Empty, StringResources.GetCachedString(1276182081) & AppSession.GetDatabase().CarLike & NameBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                        StringResources.GetCachedString(1276182400) & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & _
                        StringResources.GetCachedString(1276182514) & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True) & _
                        If(TypeCombo.Text <> "2ª RP BH/RJ/SP/DF", StringResources.GetCachedString(1276182492) & Val(TypeCombo.Text), String.Empty)
        vCondConsulta = AppSession.GetDatabase().MontaCriteriosSql(vCondConsulta, True)

        '******************************************************************
        vLinhas = FormStateHelpers.JoinCheckedItemNames(ItemsList, False, String.Empty)
        vLinhas = StringResources.GetCachedString(1276182296) & If(vLinhas = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & vLinhas

        ' Eleven base titles; the first two are the same text, and two entries are padded with
        ' runs of 21 and 50 "@" characters.
        vTitulos = {StringResources.GetCachedString(1276644140), _
                    StringResources.GetCachedString(1276644140), _
                    StringResources.GetCachedString(1276834912), _
                    New String("@"c, 21) & StringResources.GetCachedString(1276641638), _
                    StringResources.GetCachedString(1276844944), _
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), _
                    New String("@"c, 50) & StringResources.GetCachedString(1276641638), _
                    StringResources.GetCachedString(1276833962), _
                    StringResources.GetCachedString(1276680204), _
                    StringResources.GetCachedString(1276858993), _
                    StringResources.GetCachedString(1276643175)}

        vCamposAdicionais = String.Empty
        vCamposAdicionaisSub = String.Empty
        ' When the feature flag is on, extra fields go into both the main and the sub part of the
        ' query, with four matching titles.
        If AppSession.Session.FeatureFlags.IsEnabled() Then
            vCamposAdicionais = StringResources.GetCachedString(1276182393)
            vCamposAdicionaisSub = StringResources.GetCachedString(1276181559)
            Dim vListaTitulos As List(Of String) = vTitulos.ToList()
            vListaTitulos.Add(New String("@"c, 10) & StringResources.GetCachedString(1276641638))
            vListaTitulos.Add(New String("@"c, 10) & StringResources.GetCachedString(1276641638))
            vListaTitulos.Add(New String("@"c, 10) & StringResources.GetCachedString(1276641638))
            vListaTitulos.Add(StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True))
            vTitulos = vListaTitulos.ToArray()
        End If

        ' One more title is always added last, so the list has 12 titles, or 16 with the flag on.
        Dim vCamposRelatorio1 As List(Of String) = vTitulos.ToList()
        vCamposRelatorio1.Add(StringResources.GetCachedString(1276181513))
        vTitulos = vCamposRelatorio1.ToArray()

        '******************************************************************
        vCamposRelatorio = StringResources.GetCachedString(1276181526) & vCamposAdicionais & StringResources.GetCachedString(1276181849) & vCondConsulta
        vCamposRelatorio &= StringResources.GetCachedString(1276776033)
        vCamposRelatorio = vCamposRelatorio & StringResources.GetCachedString(1276181376) & vCamposAdicionaisSub & StringResources.GetCachedString(1276181328) & vCondConsulta & StringResources.GetCachedString(1276180560)
        vCamposRelatorio = vCamposRelatorio & StringResources.GetCachedString(1276644595) & vLinhas

        ' Save mode hands the query and titles to the print preview form; otherwise the grid
        ' binder fills ResultGrid directly.
        If vEhSalvamento Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276180784), vCamposRelatorio, vTitulos, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            vRelatorios.Fill(StringResources.GetCachedString(1276180784), vCamposRelatorio, vTitulos, True, True, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Abrir Cadastro Pessoas
    ''' </summary>
    Public Sub OnCodeLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles DocumentLookupLink.LinkClicked
        Dim vResultado As Boolean
        ' Opens the form with "Pessoas"; DocumentBox's value is copied into PhoneBox only when
        ' this returns True.
        vResultado = FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, "Pessoas", 0, DialogResult.None)
        'Termina o procedimento se não foi feita busca
        If Not vResultado Then
            Exit Sub
        End If
        'Faz atribuição na linha de comando
        My.Forms.ProductForm.PhoneBox.Text = DocumentBox.Text
    End Sub

    Private Sub DocumentBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DocumentBox.TextChanged
        ' Runs on every text change, so the description lookup repeats each keystroke; quotes are
        ' doubled as in the query filter.
        DocumentDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Me.DocumentBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    Private Sub FazerBusca(ByVal pLinha As Integer, ByVal pColuna As Integer) Handles ResultGrid.DblClick
        ' Any error while reading the grid or opening the form is passed over, and the handler
        ' goes on with the next line.
        On Error Resume Next
        Dim I As Integer
        Dim vParc As Integer
        Dim vSerie As Integer
        Dim vNumProcesso As String

        ' A negative row opens the record form with no prefilled fields.
        If pLinha < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm10, False, False, True, True, StringResources.GetCachedString(1276646371), 0, DialogResult.None)
        Else
            Select Case Val(BranchCombo.Text)
                Case 0
                    Dim vCodProcesso As String

                    ' Values come from ResultGrid.Row: column 0 as the partner number, column 6 as
                    ' the process code, column 7 as the series.
                    vParc = CInt(Val(ResultGrid.TextMatrix(ResultGrid.Row, 0)))
                    vCodProcesso = ResultGrid.TextMatrix(ResultGrid.Row, 6)
                    vSerie = CInt(Val(ResultGrid.TextMatrix(ResultGrid.Row, 7)))
                    vNumProcesso = String.Empty

                    ' A row with a series gets its process number from the nearest row above whose
                    ' column 7 is 0. For example, from row 5 (series 2), the loop checks row 4
                    ' (series 1), then row 3 (series 0), and takes row 3's column 0. If no such
                    ' row exists, the number stays empty.
                    If vSerie > 0 Then
                        For I = pLinha - 1 To 0 Step -1
                            If Val(ResultGrid.TextMatrix(I, 7)) = 0 Then
                                vNumProcesso = ResultGrid.TextMatrix(I, 0)
                                Exit For
                            End If
                        Next
                    Else
                        ' A row with no series is its own parent row, so its column 0 is the
                        ' process number and no partner number is sent.
                        vNumProcesso = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                        vParc = 0
                    End If

                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm10, False, False, True, True, StringResources.GetCachedString(1276646371), 0, DialogResult.None) Then
                        My.Forms.RecordForm10.ProcessCodeBox.Text = vCodProcesso
                        ' Zero values are shown as empty text, not "0".
                        My.Forms.RecordForm10.InitialPartnerBox.Text = If(vParc = 0, String.Empty, vParc)
                        My.Forms.RecordForm10.SeriesBox.Text = If(vSerie = 0, String.Empty, vSerie)
                        My.Forms.RecordForm10.SeriesNameBox.Text = vNumProcesso
                    End If
                Case Else
                    ' Branches other than 0 open the record form without prefilling it.
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm10, False, False, True, True, StringResources.GetCachedString(1276646371), 0, DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

    Public Sub OnDocumentLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeLookupLink.LinkClicked
        Dim vResultado As Boolean
        ' Opens the editor; CodeBox's value is copied into PartnerCodeBox only when this returns
        ' True.
        vResultado = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), 0, DialogResult.None)
        'Termina o procedimento se não foi feita busca
        If Not vResultado Then
            Exit Sub
        End If
        'Faz atribuição na linha de comando
        My.Forms.RecordEditorForm5.PartnerCodeBox.Text = CodeBox.Text
    End Sub

    Private Sub CodeBox_TextChanged(sender As Object, e As EventArgs) Handles CodeBox.TextChanged
        ' The code goes through Val, so non-numeric text looks up code 0.
        CodeDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), False)
    End Sub

#End Region
End Class
