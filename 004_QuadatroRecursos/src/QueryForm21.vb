' Runs a product query and shows it either in the detail grid or as print output. The source combo
' seeds the result list, whose checked item names become the ORDER BY. The search box adds a maker
' filter. The two MontaGrade overloads share the _impressora and _erroConsulta flags: the Boolean
' overload sets them, the parameterless one builds and runs the SQL, and the Boolean one then
' reads them to choose the follow-up. Double-clicking the grid opens the product edit form.
Imports NORRARA.Visual

Partial Public NotInheritable Class QueryForm21

    ''' <summary>
    ''' Print mode chosen by ReportHelper.SelectPrintMode; -1 means the choice was cancelled.
    ''' </summary>
    Private _enabledVisualizar As ModosImpressao
    Private _impressora As Boolean
    Private _erroConsulta As Boolean
    ''' <summary>
    ''' Classe que gerencia os datagrids (FlexGrid) da interface
    ''' </summary>
    ''' <remarks></remarks>
    Private clsFlex As GridBinder

#Region "Declaração de Objetos do Form"

#Region "Objetos Hidden"

    ''' <summary>
    ''' Identifica que as consultas foram efetuadas.
    ''' </summary>
    ''' <remarks></remarks>
    Public vConsultaOk As SituacaoConsultas
#End Region


#End Region

#Region "Eventos Relacionados ao Form"

#Region "Form / Ações"

    ''' <summary>
    ''' A non-numeric combo text such as "(Selecione)" gives Val = 0, so the initial entry loads the
    ''' two default result items.
    ''' </summary>
    Private Sub SourceCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SourceCombo.SelectedIndexChanged
        Me.ResultsList.Items.Clear()

        ' Any change of source marks the shown results as out of date until a successful grid
        ' query.
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Desatualizada)

        If Val(Me.SourceCombo.Text) = 0 Then
            Me.ResultsList.Items.Add("SQL", "Campo", String.Empty)
            Me.ResultsList.Items.Add("ACTIVE = 'T'", "Pesquisar por:", String.Empty)
        End If

        ' Checks every item, so all of them go into the ORDER BY unless the user unchecks some.
        Me.ResultsList.CheckAll(True)
    End Sub

    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        Call MontaGrade(False)
    End Sub

    Private Sub PreviewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
        MontaGrade(True)
    End Sub

#End Region

#Region "Form / Sistema"

    Private Sub QueryForm21_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' cr icon principal
        Me.Icon = ResourceLoader.LoadIcon("Consultas", 0)

        '1 - aplica instância do form
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

        '2 - inicializa componentes do form
        Me.Initialize(False)
    End Sub

    ''' <summary>
    ''' Refreshes the main window's list before releasing the form's resources.
    ''' </summary>
    Private Sub QueryForm21_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        Dispose()
    End Sub

#End Region

#End Region

#Region "Métodos do Form"

    ''' <summary>
    ''' Guards Initialize so the combo and grid binder are set up only once unless a forced reinit
    ''' is requested.
    ''' </summary>
    Private pInicializadoComConsulta As Boolean

    ''' <summary>
    ''' Inicializa/reinicializa os controles de dados do form.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub Initialize(Optional ByVal vForceInit As Boolean = False)

        If Not vForceInit AndAlso pInicializadoComConsulta Then Exit Sub

        ' inicializa controles do formulário
        With Me.SourceCombo
            .Items.Clear()
            .Items.Add("(Selecione)")
            .SelectedIndex = 0
        End With

        ' A fresh binder replaces any earlier one on a forced reinit.
        clsFlex = New GridBinder
        clsFlex.Initialize(DetailGrid, False)

        FormStateHelpers.HookFormClosingSave(Me)

        pInicializadoComConsulta = True

    End Sub

    ''' <summary>
    ''' Demonstra o detalhamento referente a determinado valor inserido na Grid.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _OpenDetailForm(ByVal Row As Integer, ByVal Col As Integer) Handles DetailGrid.DblClick

        ' Any failure while opening or filling the edit form is silently skipped.
        On Error Resume Next

        Dim vForm As Form
        Dim vAberto As Boolean

        ' se grid estiver vazia, abre página principal
        If Row < 0 Then

            vForm = AppHost.AppSession.RecordEditForm12()
            FormStateHelpers.ShowOrActivateForm(vForm, False, False, True, True, "Produto", 0, DialogResult.None)
            AppHost.AppSession.klo(CType(vForm, RecordEditForm12))

        Else

            Select Case Val(Me.SourceCombo.Text)
                Case 0
                    vForm = AppHost.AppSession.RecordEditForm12()
                    vAberto = FormStateHelpers.ShowOrActivateForm(vForm, False, False, True, True, "Produto", 0, DialogResult.None)
                    AppHost.AppSession.klo(CType(vForm, RecordEditForm12))
                    If vAberto Then
                        ' Reads column 0 of the grid's current row, not the Row argument. It is
                        ' filled only when ShowOrActivateForm returns True.
                        AppHost.AppSession.RecordEditForm12().CodeBox.Text = DetailGrid.TextMatrix(DetailGrid.Row, 0)
                    End If

                Case Else
                    vForm = AppHost.AppSession.RecordEditForm12()
                    vAberto = FormStateHelpers.ShowOrActivateForm(vForm, False, False, True, True, "Produto", 0, DialogResult.None)
                    AppHost.AppSession.klo(CType(vForm, RecordEditForm12))

            End Select

        End If

        On Error GoTo 0

    End Sub

    Private Sub MontaGrade(ByVal vVisualizar As Boolean)

        ' Read by the parameterless overload to choose between print output and filling the grid.
        _impressora = vVisualizar
        _erroConsulta = False
        ' Disabled for the whole run. Every exit path below re-enables it.
        Me.Enabled = False

        If Val(Me.SourceCombo.Text) = 0 Then
            If vVisualizar Then
                _enabledVisualizar = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _enabledVisualizar = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            MontaGrade()
        End If

        Me.Enabled = True

        ' Only a successful on-screen query turns the status to up to date. A preview leaves the
        ' status unchanged.
        If Not vVisualizar And Not _erroConsulta And vConsultaOk = SituacaoConsultas.Desatualizada Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Atualizada)
        End If

        ' Print output is completed only if the query raised no error.
        If vVisualizar And Not _erroConsulta Then
            ReportHelper.FinishPrintOutput(_enabledVisualizar, True, False, False, String.Empty, False)
        End If

        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub MontaGrade()

        ' Errors are shown and flagged here, so the calling overload re-enables the form but skips
        ' the status style and the print output.
        On Error GoTo MontaGrade_Error

        Dim vFiltro As String
        Dim vCamposGrade As String
        Dim vSql As String

        ' filtros            
        vFiltro = If(Me.SearchBox.Text <> String.Empty, " WHERE (F.MAKER LIKE '" & AppSession.CriteriaProvider().CarLike & Replace(Me.SearchBox.Text, "'", "''") & AppSession.CriteriaProvider().CarLike & "') ", String.Empty)

        ' campos da grade                
        vCamposGrade = FormStateHelpers.JoinCheckedItemNames(Me.ResultsList, True, String.Empty)

        ''' executa consulta, gera grade a partir dos dados da consulta
        ' sql principal
        vSql = "SELECT * FROM PRODUCTS F " & vFiltro & If(vCamposGrade <> String.Empty, " ORDER BY " & vCamposGrade, String.Empty)

        If _impressora Then
            ' In print mode the SQL goes only to the preview form, so the grid keeps its previous
            ' contents.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource("Consulta", vSql, New String() {"Campo", New String("@"c, 40) & "Descrição"}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        ' preenche lista de dados
        clsFlex.Fill("Consulta", vSql, New String() {"Campo", New String("@"c, 40) & "Descrição"}, True, True, Nothing)

        Exit Sub

MontaGrade_Error:

        ' Setting this flag makes the calling overload skip both the up-to-date style and the
        ' print finish.
        _erroConsulta = True
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

#End Region


End Class
