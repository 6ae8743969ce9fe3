' The form runs one of two queries picked in CmbTipo, filtered by the TxtPesquisa text and the
' CmbColecao entry, and shows the result in the GrdDados grid or in a print preview. Changing the
' query type refills LstResultados with that type's optional columns, and the checked ones become
' the column part of the SQL. Both buttons go through Consultar, which stores the preview flag in
' pbModoVisualizacao; ConsultarNormal and ConsultarServicoPerpetuo read that flag to choose
' between PrintPreviewForm.ConfigureSource and pvForm.Fill. Initialize creates pvForm and fills
' both combo boxes, so it has to run before any query.
Imports NORRARA
Imports NORRARA.Visual

Partial Public NotInheritable Class ConsultaColecaoForm
    ''' <summary>
    ''' Runs on every query-type change, including the SelectedIndex assignment in Initialize, so
    ''' the column list is already filled before the first query. Clearing first keeps columns of
    ''' the previous type out of the list.
    ''' </summary>
    Private Sub Consulta(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbTipo.SelectedIndexChanged
        LstResultados.Items.Clear()
        ' The status style goes back to scInicial, so the form stops showing the last result as
        ' current once the type changes.
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.scInicial)
        Select Case CmbTipo.SelectedIndex
            ' Index 0 offers four columns and index 1 offers two. Any other index leaves the list
            ' empty.
            Case 0 ' Padrão
                LstResultados.Items.Add(StringResources.GetCachedString(1276544380), StringResources.GetCachedString(1276544341), String.Empty)
                LstResultados.Items.Add(StringResources.GetCachedString(1276543669), StringResources.GetCachedString(1276543633), String.Empty)
                LstResultados.Items.Add(StringResources.GetCachedString(1276914534), StringResources.GetCachedString(1276543732), String.Empty)
                LstResultados.Items.Add(StringResources.GetCachedString(1276914553), StringResources.GetCachedString(1276543702), String.Empty)

            Case 1 ' Serviço Perpétuo
                LstResultados.Items.Add(StringResources.GetCachedString(1276504730), StringResources.GetCachedString(1276543732), String.Empty)
                LstResultados.Items.Add(StringResources.GetCachedString(1276271132), StringResources.GetCachedString(1276543702), String.Empty)

        End Select
        ' Every offered column starts checked, so by default all of them go into the query.
        LstResultados.CheckAll(True)
    End Sub


    Private Sub BtnConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnConsultar.Click
        Consultar(False)
    End Sub

    Private Sub BtnVisualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnVisualizar.Click
        Consultar(True)
    End Sub

    ''' <summary>
    ''' Holds the mode chosen in the print dialog and is later passed to FinishPrintOutput. A value
    ''' of -1 makes Consultar stop without querying.
    ''' </summary>
    Private pModoImpressao As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' Set on each Consultar call and read by both query methods.
    ''' </summary>
    Private pbModoVisualizacao As Boolean
    Private Sub Consultar(ByVal ModoVisualizacao As Boolean)
        pbModoVisualizacao = ModoVisualizacao
        ' The form stays disabled while the query runs. Both cancel exits and the normal path turn
        ' it back on.
        Me.Enabled = False
        Select Case CmbTipo.SelectedIndex
            Case 0
                If ModoVisualizacao Then
                    ' Emite a pergunta da forma de ordenação
                    pModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    ' A cancelled dialog leaves the grid as it was and skips FinishPrintOutput.
                    If pModoImpressao = -1 Then Me.Enabled = True : Exit Sub
                End If
                ConsultarNormal()
            Case 1
                If ModoVisualizacao Then
                    ' Emite a pergunta da forma de ordenação
                    pModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If pModoImpressao = -1 Then Me.Enabled = True : Exit Sub
                End If
                ConsultarServicoPerpetuo()
        End Select
        Me.Enabled = True
        ' Only a grid query switches the style to scOK, and only while vConsultaOk still holds
        ' scInicial. A preview keeps the style that Consulta set.
        If Not ModoVisualizacao And vConsultaOk = NORRARA.Visual.SituacaoConsultas.scInicial Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.scOK)
        End If
        If ModoVisualizacao Then
            ' The query method has already handed the SQL to PrintPreviewForm. This call completes
            ' the output in the chosen mode.
            ReportHelper.FinishPrintOutput(pModoImpressao, True, False, False, String.Empty, False)
        End If
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    Private pvForm As GridBinder
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

    ''' <summary>
    ''' Faz inicializações do form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.PoeTitulo(Me.Text, Me.Name, False)
        Me.Initialize(False)
    End Sub

    ''' <summary>
    ''' Makes the same PoeTitulo call as Form_Load before disposing the form.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.PoeTitulo(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Private pIniciado As Boolean

    ''' <summary>
    ''' Setup runs once, guarded by pIniciado. Passing SempreSim as True repeats it, which builds a
    ''' new GridBinder and hooks the closing save again.
    ''' </summary>
    Public Sub Initialize(Optional ByVal SempreSim As Boolean = False)
        If SempreSim OrElse Not pIniciado Then
            ' "Situação" is added as a placeholder entry. Both query methods compare
            ' CmbColecao.Text with this same literal to decide whether to filter, so the two must
            ' stay identical.
            NORRARA.Visual.Forms.MontaListaColecao(Me.CmbColecao, BillingCalculator.LoadSelectionList(False), True, "Situação")

            ' Monta a lista de consultas
            Me.CmbTipo.Items.Clear()
            Me.CmbTipo.Items.Add("Padrão")
            Me.CmbTipo.Items.Add("Serviço Perpétuo")
            ' This assignment raises SelectedIndexChanged, so Consulta fills LstResultados here.
            Me.CmbTipo.SelectedIndex = 0

            ' pvForm binds to GrdDados and must exist before any grid query calls Fill.
            pvForm = New GridBinder : pvForm.Initialize(Me.GrdDados, False)
            FormStateHelpers.HookFormClosingSave(Me)
            pIniciado = True
        End If
    End Sub

    ''' <summary>
    ''' The criteria join two optional fragments. The search text is wrapped on both sides in the
    ''' database's CarLike, and single quotes are doubled, so O'Neil becomes O''Neil inside the SQL
    ''' literal. The collection filter uses Val, so an entry "12 - Name" gives 12, and text without
    ''' leading digits gives 0. With neither filter set, an empty string goes to MontaCriteriosSql.
    ''' </summary>
    Private Sub ConsultarNormal()
        ' Any error jumps to L0 and is only displayed. No partial result is cleaned up.
        On Error GoTo L0
        Dim Criterios As String
        'Monta Softcriteria
        Criterios = If(Me.TxtPesquisa.Text <> String.Empty, StringResources.GetCachedString(1276543518) & AppSession.GetDatabase().CarLike & Replace(Me.TxtPesquisa.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
                    & If(Me.CmbColecao.Text <> "Situação", StringResources.GetCachedString(1276543552) & CStr(Val(Me.CmbColecao.Text)), String.Empty)
        Criterios = AppSession.GetDatabase().MontaCriteriosSql(Criterios, True)

        Dim SQLColunas, ComandoSQL As String
        ' Joins the checked column names. This query passes True, while ConsultarServicoPerpetuo
        ' passes False.
        SQLColunas = FormStateHelpers.JoinCheckedItemNames(Me.LstResultados, True, String.Empty)
        ComandoSQL = StringResources.GetCachedString(1276543910) & Criterios & StringResources.GetCachedString(1276644595) & SQLColunas

        ' Preview and grid receive the same SQL and an identical six-entry format array. That
        ' array repeats one three-entry group twice, built from runs of 40 and 15 '@' characters
        ' with a shared suffix. Keep both arrays in step when changing columns.
        If pbModoVisualizacao Then
            PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276543107), ComandoSQL _
                            , New String() _
                              {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                               StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638)} _
                            , String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            pvForm.Fill(StringResources.GetCachedString(1276543107), ComandoSQL _
                            , New String() _
                              {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                               StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638)} _
                            , True, True, Nothing)
        End If
        Exit Sub
L0:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub


    ''' <summary>
    ''' Builds the criteria exactly as ConsultarNormal does, but places them twice in a longer
    ''' command.
    ''' </summary>
    Private Sub ConsultarServicoPerpetuo()
        On Error GoTo L0
        Dim ComandoSQL, SQLColunas As String
        Dim Criterios As String
        'Monta Softcriteria
        Criterios = If(Me.TxtPesquisa.Text <> String.Empty, StringResources.GetCachedString(1276543518) & AppSession.GetDatabase().CarLike & Replace(Me.TxtPesquisa.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
                    & If(Me.CmbColecao.Text <> "Situação", StringResources.GetCachedString(1276543552) & CStr(Val(Me.CmbColecao.Text)), String.Empty)
        Criterios = AppSession.GetDatabase().MontaCriteriosSql(Criterios, True)

        SQLColunas = FormStateHelpers.JoinCheckedItemNames(Me.LstResultados, False, String.Empty)
        ' A fixed leading column is always present. The separator is added only when some column
        ' is checked, so with nothing checked SQLColunas is just that fixed part.
        SQLColunas = StringResources.GetCachedString(1276182296) & If(SQLColunas = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & SQLColunas
        ' The same Criterios string is inserted here and again two lines below, so both parts of
        ' the command filter identically.
        ComandoSQL = StringResources.GetCachedString(1276543206) & Criterios
        ComandoSQL &= StringResources.GetCachedString(1276776033)
        ComandoSQL &= StringResources.GetCachedString(1276543413) & Criterios & StringResources.GetCachedString(1276543299)
        ComandoSQL &= StringResources.GetCachedString(1276644595) & SQLColunas

        If pbModoVisualizacao Then
            ' This query uses a five-entry format array whose first two entries are the text "-1".
            ' The preview and grid arrays must match.
            PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276546745), ComandoSQL, New String() { _
                                CStr(-1), CStr(-1), StringResources.GetCachedString(1276475335), _
                                New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276475335)} _
                            , String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            pvForm.Fill(StringResources.GetCachedString(1276546745), ComandoSQL, New String() { _
                                CStr(-1), CStr(-1), StringResources.GetCachedString(1276475335), _
                                New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276475335)} _
                            , True, True, Nothing)
        End If
        Exit Sub
L0:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub


    ''' <summary>
    ''' A double-click on a negative row opens CategoryLookupForm without a code. Otherwise the code
    ''' is read from the current grid row: column 3 for the Padrão query and column 2 for Serviço
    ''' Perpétuo, matching each query's layout. The code is filled in only when ShowOrActivateForm
    ''' returns True.
    ''' </summary>
    Private Sub GrdDados_DblClick(ByVal pnLin As Integer, ByVal pnCol As Integer) Handles GrdDados.DblClick
        ' Visualiza o registro
        On Error Resume Next
        If pnLin < 0 Then
            FormStateHelpers.ShowOrActivateForm(CategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            Select Case CmbTipo.SelectedIndex
                Case 1
                    If FormStateHelpers.ShowOrActivateForm(CategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        CategoryLookupForm.CodeTextBox.Text = GrdDados.TextMatrix(GrdDados.Row, 2)
                    End If
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(CategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        CategoryLookupForm.CodeTextBox.Text = GrdDados.TextMatrix(GrdDados.Row, 3)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(CategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub
End Class
