' Lists budget records from a joined query and shows them either in a grid or in a print preview.
' Form_Load calls Initialize, which fills FilterCombo and creates the GridBinder. Filling
' FilterCombo triggers IniciarVariaveis, which rebuilds the checked ordering list. The query and
' view buttons both go through IniciarConsultas: it records which output was asked for in
' miFlagVisualizacaoImpressao, asks for a print mode when previewing, and then calls Consultar,
' which reads that flag. Double-clicking a grid row opens the address screen and fills it from
' that row's cells.
Imports NORRARA.Visual

Public NotInheritable Class PrintSelectionForm
    Inherits Form
    '
    Private moModoImpressao As ModosImpressao
    ''' <summary>
    ''' Set by IniciarConsultas before Consultar runs, and read there to choose between preview
    ''' output and grid output.
    ''' </summary>
    Private miFlagVisualizacaoImpressao As Boolean
    ''' <summary>
    ''' Created only in Initialize, so Consultar's grid branch relies on Initialize having run
    ''' first.
    ''' </summary>
    Private moViewList As GridBinder
    '
    Public vConsultaOk As SituacaoConsultas
    '
    Private miFlagInicializado As Boolean
    '=========================================================================
    Private Sub IniciarVariaveis(ByVal sender As Object, ByVal e As EventArgs) Handles FilterCombo.SelectedIndexChanged
        '
        ResultsList.Items.Clear()
        ' Resets the status style because a change to the ordering options makes any results
        ' already shown out of date.
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.NaoConsultado)
        '
        '--------------------------------------------------------------------
        If Val(FilterCombo.Text) = 0 Then
            'Preenche 'Ordenar por' com as opções existentes na LISTA
            ResultsList.Items.Add("Razão Social", "NOME", String.Empty)
            ResultsList.Items.Add("Momento", "DT", String.Empty)
            ResultsList.Items.Add("Valor Orçamento", "VL_ORCAMENTO", String.Empty)
        End If
        'FIM
        '--------------------------------------------------------------------
        '
        'Aplica autocheck na ListView 
        ResultsList.CheckAll(True)
        '
    End Sub
    ' -------------------------------------------------------------------------------------------------------------------------
    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QueryButton.Click
        IniciarConsultas(False)
    End Sub
    ' -------------------------------------------------------------------------------------------------------------------------
    Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewButton.Click
        IniciarConsultas(True)
    End Sub
    ' -------------------------------------------------------------------------------------------------------------------------
    Private Sub IniciarConsultas(ByVal pFlagVisualizacaoImpressao As Boolean)
        '
        miFlagVisualizacaoImpressao = pFlagVisualizacaoImpressao
        ' The form stays disabled while the print-mode dialog and the query run; the cancel path
        ' and the normal path each turn it back on.
        Me.Enabled = False
        Dim vetor As Array
        If Val(FilterCombo.Text) = 0 Then
            If pFlagVisualizacaoImpressao Then
                vetor = Nothing
                ' The chosen mode is kept in moModoImpressao so that FinishPrintOutput below works
                ' with the same mode; a cancelled choice leaves before any query runs.
                moModoImpressao = ReportHelper.SelectPrintMode(True, True, vetor, String.Empty, False, False)
                If moModoImpressao = ModosImpressao.Cancelado Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Consultar()
        End If
        Me.Enabled = True
        '
        If Not pFlagVisualizacaoImpressao And vConsultaOk = SituacaoConsultas.NaoConsultado Then
            ' Only a plain grid query moves the form to the consulted style, and only while the
            ' status still reads as not consulted.
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Consultado)
        End If
        '
        If pFlagVisualizacaoImpressao Then
            ' Completes the preview output with the mode chosen earlier in this call.
            ReportHelper.FinishPrintOutput(moModoImpressao, True, False, False, String.Empty, False)
        End If
        '
        Me.BringToFront()
        ' Brings the form back to the front and returns focus to it after the dialogs and preview
        ' windows may have taken it.
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub
    ' -------------------------------------------------------------------------------------------------------------------------
    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon("quadatro", 0)
        ' Registers the window with the main window using its title and name.
        AppHost.AppSession.MainWindow().Register(Text, Name, False)
        ' -------------------------------------------------------------------------- 
        Initialize(False)
    End Sub
    '============================================================================================================================
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().Register(Text, Name, False)
        ' Disposes the form once it has closed, so each later use needs a new instance.
        Dispose()
    End Sub
    '-------------------------------------------------------------------------------------
    Public Sub Initialize(Optional ByVal pFlagInicializar As Boolean = False)
        '
        If pFlagInicializar OrElse miFlagInicializado = False Then
            FilterCombo.Items.Clear()
            FilterCombo.Items.Add("Context despontou!")
            ' Setting the index raises SelectedIndexChanged, which runs IniciarVariaveis. Val of
            ' this single item's text is 0, so the three ordering options are added and checked.
            FilterCombo.SelectedIndex = 0
            '
            ' Inicializações do ViewList de Consultar
            moViewList = New GridBinder()
            moViewList.Initialize(ResultsGrid, False)
            '
            FormStateHelpers.HookFormClosingSave(Me)
            ' Later calls do nothing unless pFlagInicializar is True, so the combo, the grid
            ' binder and the closing hook are not set up twice.
            miFlagInicializado = True
        End If
        ' 
    End Sub
    '
    '==========================================================================
    Private Sub Consultar()
        ' The name filter wraps SearchBox text in the database's like character and doubles single
        ' quotes. The filter sits inside the subquery, while ORDER BY is built from the checked
        ' ordering items, which hold NOME, DT and VL_ORCAMENTO, and is left out when none are
        ' checked.
        On Error GoTo pe
        '
        Dim myOrdem, mySQL As String
        'Gera a string que esta relacionado ao nome
        Dim myFiltro As String = If(SearchBox.Text <> String.Empty, "WHERE (EPf.NOME LIKE '" & AppSession.GetDatabase().CarLike & SearchBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & "')", String.Empty)
        '----------------------------------
        'Gera a string de ordenação a partir dos itens marcados
        myOrdem = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)
        '
        mySQL = "SELECT DISTINCT Orc.COD, Orc.DT, EPf.NOME, EPo.NOME, Usr.NOME, Orc.VL_ORCAMENTO" & vbNewLine &
                ", Orc.STATUS" & vbNewLine &
                "FROM ORCAMENTO Orc INNER JOIN USUARIO Usr ON Orc.COD_US = Usr.COD_US " & vbNewLine &
                "WHERE Orc.COD_US <> 98" & vbNewLine &
                "AND Orc.COD IN (SELECT DISTINCT ItemO.COD" & vbNewLine &
                "FROM ITEMORCAMENTO ItemO" & vbNewLine &
                "INNER JOIN EMPRESA EmpCl ON ItemO.COD_EMPRESA_CLIENTE = EmpCl.COD" & vbNewLine &
                "LEFT JOIN EMPRESAPESSOA EPf ON EmpCl.COD = EPf.COD_EMPRESA " & vbNewLine &
                "LEFT JOIN EMPRESAHOLDING EPo ON EmpCl.COD = EPo.COD_EMPRESA " & vbNewLine &
                myFiltro & ")" & If(myOrdem <> String.Empty, " ORDER BY " & myOrdem, String.Empty)
        'FIM
        '--------------------------------------------------------------------
        If miFlagVisualizacaoImpressao Then
            '--------------------------------------------------------------------
            'O preenchimento é por meio da visualização de impressão
            AppHost.AppSession.PrintPreviewForm().ConfigureSource("Orçamento", mySQL, New String() {"DATA", New String("@"c, 40) & ", @@CorreioElet@@", "V.ORC", "V.ORC", New String("@"c, 20) & ", @@CorreioElet@@", "STATUS"}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            '--------------------------------------------------------------------------------------------
            'O preenchimento é por meio de tabela
            moViewList.Fill("Orçamento", mySQL, New String() {"DATA", New String("@"c, 40) & ", @@CorreioElet@@", "V.ORC", "V.ORC", New String("@"c, 20) & ", @@CorreioElet@@", "STATUS"}, True, True, Nothing)
        End If
        ' Leaves before the label so the handler runs only when a statement above raises an error.
        Exit Sub
pe:
        ' Any error from building or filling is turned into an exception and shown, not rethrown.
        Dim oErro As Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(oErro, String.Empty)
    End Sub
    ' -------------------------------------------------------------------------------------------------------------------------
    Private Sub ResultsGrid_DblClick(ByVal pLinha As Integer, ByVal pColuna As Integer) Handles ResultsGrid.DblClick
        ' Errors anywhere in this handler are skipped, so a failing lookup leaves the address
        ' screen partly filled and raises nothing.
        On Error Resume Next
        '
        If pLinha < 0 Then
            ' A negative row only opens the address screen, without copying any values into it.
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.AddressScreen, False, False, True, True, "TITULO", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(FilterCombo.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.AddressScreen, False, False, True, True, "TITULO", DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        ' Reads from ResultsGrid.Row rather than pLinha. The Tag is set first
                        ' because the next line looks up the country name from it.
                        AppHost.AppSession.AddressScreen.CountryBox.Tag = NORRARA.Enderecos.ProcessaSiglaPais(ResultsGrid.TextMatrix(ResultsGrid.Row, 4))
                        ' Turns the stored code into a display name using the session's country
                        ' list.
                        AppHost.AppSession.AddressScreen.CountryBox.Text = AppSession.Session.FieldValues.GetCountries().GetName(CStr(AppHost.AppSession.AddressScreen.CountryBox.Tag))
                        ' Column 0 of the current row goes into ReferenceBox.
                        AppHost.AppSession.AddressScreen.ReferenceBox.Text = ResultsGrid.TextMatrix(ResultsGrid.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.AddressScreen, False, False, True, True, "TITULO", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        ' Turns off the Resume Next handling before leaving the handler.
        On Error GoTo 0
    End Sub
    ' -------------------------------------------------------------------------------------------------------------------------
End Class
