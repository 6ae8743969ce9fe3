Imports NORRARA.Visual

Partial Public NotInheritable Class QueryForm18
    Inherits Form

    ''' <summary>
    ''' Print mode chosen in ConsultaGrid; it is read again by FinishPrintOutput after ConsultaGrid1
    ''' has fed the print preview, so it must be set before a print run.
    ''' </summary>
    Private FormaImpresso As ModosImpressao
    ''' <summary>
    ''' Read by ConsultaGrid1 to choose between the print preview source and filling ResultGrid.
    ''' </summary>
    Private FEstaImpresso As Boolean
    ''' <summary>
    ''' Set only by the error handler in ConsultaGrid1; when it is True, ConsultaGrid skips both the
    ''' status style change and the print finishing.
    ''' </summary>
    Private FErroConsulta As Boolean
    Private OClasseAcoes As GridBinder
    Public vConsultaOk As SituacaoConsultas
    ''' <summary>
    ''' Guards Initialize so that the combo and grid binder are built once unless a reload is
    ''' forced.
    ''' </summary>
    Private ComponentesCarregados As Boolean

    '   Carrega LISTA de Feriados ------------------------------------------------------
    Private Sub CarregaCBOAnos(ByVal sender As Object, ByVal e As EventArgs) Handles SearchCombo.SelectedIndexChanged
        ResultList.Items.Clear()
        ' Any change of selection resets the query status to state 1, which ConsultaGrid later
        ' requires before moving it to state 2.
        FormStateHelpers.ApplyQueryStatusStyle(Me, CType(1, SituacaoConsultas))

        ' Val reads leading digits only, so the single combo entry "Feriados Nacionais, ..." gives
        ' 0 and loads these six categories.
        If Val(SearchCombo.Text) = 0 Then
            ResultList.Items.Add("Nacionais", "Folhas.16.ico", String.Empty)
            ResultList.Items.Add("Estaduais", "Templates.gif", String.Empty)
            ResultList.Items.Add("Municipais", "Chap.15.ico", String.Empty)
            ResultList.Items.Add("Regional Norte", "ButtonMarcarOpcao.ico", String.Empty)
            ResultList.Items.Add("Regional Sul", "Framework.3.ico", String.Empty)
            ResultList.Items.Add("Seccional NORRARA", "20_NORRARA.ico", String.Empty)
        End If

        ' Every category starts checked, so by default the filter built in ConsultaGrid1 includes
        ' all of them.
        ResultList.CheckAll(True)
    End Sub

    Private Sub btConsultar_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        ConsultaGrid(False)
    End Sub

    Private Sub btAbrir_Click(sender As Object, e As EventArgs) Handles ViewButton.Click
        ConsultaGrid(True)
    End Sub

    ''' <summary>
    ''' Shared by both buttons: Imprimir False fills the grid, and True sends the same query to the
    ''' print preview.
    ''' </summary>
    Private Sub ConsultaGrid(ByVal Imprimir As Boolean)

        FEstaImpresso = Imprimir
        FErroConsulta = False

        ' The form stays disabled while the query runs, and every exit path below re-enables it.
        Enabled = False
        If Val(SearchCombo.Text) = 0 Then
            If Imprimir Then
                FormaImpresso = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' A print mode of -1 means no mode was chosen, so the form is re-enabled before
                ' leaving and no query runs.
                If CInt(FormaImpresso) = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            ConsultaGrid1()
        End If

        Enabled = True
        ' The status moves to state 2 only after an on-screen query that raised no error while the
        ' status was still 1.
        If Not Imprimir And Not FErroConsulta And vConsultaOk = CType(1, SituacaoConsultas) Then FormStateHelpers.ApplyQueryStatusStyle(Me, CType(2, SituacaoConsultas))

        If Imprimir And Not FErroConsulta Then ReportHelper.FinishPrintOutput(FormaImpresso, True, False, False, String.Empty, False)

        BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    Private Sub QueryForm18_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon("Templates.gif", 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        Initialize(False)
    End Sub

    Private Sub QueryForm18_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional CarregarCbo As Boolean = False)
        If CarregarCbo OrElse (Not ComponentesCarregados) Then
            SearchCombo.Items.Clear()
            SearchCombo.Items.Add("Feriados Nacionais, Municipais e Estaduais")
            ' Setting the index raises SelectedIndexChanged, which runs CarregaCBOAnos and fills
            ' ResultList.
            SearchCombo.SelectedIndex = 0
            OClasseAcoes = New GridBinder
            OClasseAcoes.Initialize(ResultGrid, False)
            FormStateHelpers.HookFormClosingSave(Me)
            ComponentesCarregados = True
        End If
    End Sub

    Private Sub ConsultaGrid1()
        On Error GoTo Chave
        ' Non-empty text is wrapped in the database wildcard on both sides, so "Natal" becomes
        ' CarLike & "Natal" & CarLike; empty text gives an empty criterion.
        Dim Ordenacao As String = If(CriteriaBox.Text <> String.Empty, "" & AppSession.GetDatabase().CarLike & CriteriaBox.Text & AppSession.GetDatabase().CarLike & "", String.Empty)
        Ordenacao = AppSession.GetDatabase().MontaCriteriosSql(Ordenacao, True)
        Dim Fera, StrWhere As String
        Fera = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)
        ' The where text is the converted search criterion followed directly by the joined names
        ' of the checked categories.
        StrWhere = "" & Ordenacao & "" & Fera

        If FEstaImpresso Then
            Dim TabelaRel As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            ' Uses the same table, filter and column array as the grid fill below, so print and
            ' screen show the same data.
            TabelaRel.ConfigureSource("Feriados", StrWhere, New String() {"Feriados", New String("@"c, 40) & "", "", "", "", "Dados1", "Dados1", "", "Dados1"}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            OClasseAcoes.Fill("Feriados", StrWhere, New String() {"Feriados", New String("@"c, 40) & "", "", "", "", "Dados1", "Dados1", "", "Dados1"}, True, True, Nothing)
        End If
        Exit Sub
' Any error in building or running the query lands here and sets FErroConsulta for ConsultaGrid.
Chave:
        Dim Excecao As Exception = Err.GetException()
        FErroConsulta = True
        NORRARA.Geral.ExibeErros(Excecao, String.Empty)
    End Sub

    Private Sub FGDados_DblClick(ByVal Linha As Integer, ByVal Coluna As Integer) Handles ResultGrid.DblClick
        ' Errors while opening the edit form are ignored for the whole handler.
        On Error Resume Next
        Dim Host As AppHost.FormHost
        Dim Tela As Form
        ' A negative row opens the edit form with no record code filled in.
        If Linha < 0 Then
            Host = AppHost.AppSession
            Tela = Host.RecordEditForm()
            FormStateHelpers.ShowOrActivateForm(Tela, False, False, True, True, "", DialogMode.Normal, DialogResult.None)
            Host.klo(CType(Tela, RecordEditForm))
        Else
            Select Case Val(SearchCombo.Text)
                Case 0
                    Host = AppHost.AppSession
                    Tela = Host.RecordEditForm()
                    Dim Abriu As Boolean = FormStateHelpers.ShowOrActivateForm(Tela, False, False, True, True, "", DialogMode.Normal, DialogResult.None)
                    Host.klo(CType(Tela, RecordEditForm))
                    If Abriu Then
                        ' The code is copied only when the form actually opened, and it is taken
                        ' from column 0 of the grid's current row rather than from Linha.
                        AppHost.AppSession.RecordEditForm().codeTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                    End If
                Case Else
                    Host = AppHost.AppSession
                    Tela = Host.RecordEditForm()
                    FormStateHelpers.ShowOrActivateForm(Tela, False, False, True, True, "", DialogMode.Normal, DialogResult.None)
                    Host.klo(CType(Tela, RecordEditForm))
            End Select
        End If
        On Error GoTo 0
    End Sub

End Class
