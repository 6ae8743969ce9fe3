' Lets the user set filters (a code with its looked-up name, a secondary code, two status lists
' and two date ranges) and pick columns, then turns them into a criteria string and SQL text. The
' results either go into the result grid through a GridBinder or go to the print preview form.
' Initialize prepares the controls once per instance and creates the binder. pConsultar runs a
' query with the form disabled and calls pPreencherGrid, which reads mVisualizar to pick the
' output. Change handlers refresh name boxes from table lookups, and link and button handlers open
' lookup or editor forms seeded with the current codes.
Imports NORRARA
Imports NORRARA.Visual

Partial Public NotInheritable Class InquiryForm
    ''' <summary>
    ''' Set at the end of Initialize, so a later Initialize(False) returns at once and keeps the
    ''' user's current choices.
    ''' </summary>
    Private mFoiCarregado As Boolean
    ''' <summary>
    ''' Created and bound to ResultGrid in Initialize; pPreencherGrid fills the grid through it when
    ''' not previewing.
    ''' </summary>
    Private mCReportGen As GridBinder
    ''' <summary>
    ''' Print mode chosen in pConsultar before a preview and handed back to FinishPrintOutput after
    ''' the query.
    ''' </summary>
    Private mImpressao As ModosImpressao
    ''' <summary>
    ''' Copy of pConsultar's argument, because pPreencherGrid takes no parameters but must know
    ''' whether to send the SQL to the preview form or the grid.
    ''' </summary>
    Private mVisualizar As Boolean
    ''' <summary>
    ''' Only read in this class: after a grid query, a value of Pendente switches the form to the
    ''' Realizada style.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

#Region "Form"
    Private Sub Form_Load(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        Call Me.Initialize(False)
    End Sub

    ''' <summary>
    ''' Removes the window from the main form's list with the same arguments used at load, then
    ''' disposes the form.
    ''' </summary>
    Private Sub Form_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        Call Me.Dispose()

    End Sub

    ''' <summary>
    ''' Passing True rebuilds every list, date and the binder even when the form is already loaded.
    ''' </summary>
    Sub Initialize(Optional reinicializar As Boolean = False)

        If Not(reinicializar) AndAlso mFoiCarregado Then
            Exit Sub
        End If

#Region "Cliente"

        ' The first range covers the last 365 days up to today; the second starts at the same
        ' point but runs 60 days past today, 425 days in all.
        FromDate.Value = Today.AddDays(-365)
        ToDate.Value = Today
        SecondFromDate.Value = Today.AddDays(-365)
        SecondToDate.Value = Today.AddDays(60)

        ' Setting SelectedIndex to 0 right after Clear raises SelectedIndexChanged, so
        ' pTipoRelatorio_Change runs here and fills SelectionList.
        With ReportType
            .Items.Clear()
            .Items.Add(StringResources.GetCachedString(1276825726))
            .SelectedIndex = 0
        End With

        ' The first entry uses the same string as SecondaryStatus's first entry; pPreencherGrid
        ' compares each box with that string to leave its filter out.
        With Status
            .Items.Clear()
            .Items.Add(StringResources.GetCachedString(1276644933))
            .Items.Add(StringResources.GetCachedString(1276256797))
            .Items.Add(StringResources.GetCachedString(1276256892))
            .Items.Add(StringResources.GetCachedString(1276256854))
            .SelectedIndex = 0
        End With

        With SecondaryStatus
            .Items.Clear()
            .Items.Add(StringResources.GetCachedString(1276644933))
            .Items.Add(StringResources.GetCachedString(1276260276))
            .Items.Add(StringResources.GetCachedString(1276260239))
            .SelectedIndex = 0
        End With

        Code.Configura(TiposDados.Caracter, CodeSearchButton, PrimaryLink, 0, False)

        SecondaryCode.Configura(TiposDados.Caracter, QuickSearchButton, SecondaryLink, 0, False)

        ' When full access is granted, the secondary code is fixed to the logged-in user and its
        ' search button is disabled, so it cannot be changed from this form.
        If AccessControl.HasFullAccess() Then
            SecondaryCode.ReadOnly = True : QuickSearchButton.Enabled = False
            SecondaryCode.Text = CStr(AppSession.Session.Logger.CurrentUser)
        End If

        ' A new binder is made on every pass, so reinitializing replaces the earlier one.
        mCReportGen = New GridBinder
        mCReportGen.Initialize(ResultGrid, False)

        ' Called directly so CodeName matches Code at startup, even if Code's text did not change
        ' and TextChanged did not fire.
        pCliente_Change(Code, New System.EventArgs)

        FormStateHelpers.HookFormClosingSave(Me)
        mFoiCarregado = True

#End Region

    End Sub
#End Region

#Region "Consulta"

    ''' <summary>
    ''' Any change of report type drops the column list and marks the query as pending again;
    ''' columns are listed only when the text evaluates to 0 with Val, and CheckAll then ticks all
    ''' of them.
    ''' </summary>
    Private Sub pTipoRelatorio_Change(sender As Object, e As System.EventArgs) Handles ReportType.SelectedIndexChanged
        SelectionList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Pendente)

        If Val(ReportType.Text) = 0 Then
            SelectionList.Items.Add(StringResources.GetCachedString(1276925169), StringResources.GetCachedString(1276823479), String.Empty)
            SelectionList.Items.Add(StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1277052288), String.Empty)
            SelectionList.Items.Add(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276829666), String.Empty)
            SelectionList.Items.Add(StringResources.GetCachedString(1276259953), StringResources.GetCachedString(1277052392), String.Empty)
            SelectionList.Items.Add(StringResources.GetCachedString(1276893796), StringResources.GetCachedString(1276183899), String.Empty)
            SelectionList.Items.Add(StringResources.GetCachedString(1276824631), StringResources.GetCachedString(1276822293), String.Empty)
        End If

        SelectionList.CheckAll(True)
    End Sub

    Private Sub SearchButton_Click(sender As Object, e As System.EventArgs) Handles SearchButton.Click
        pConsultar(False)
    End Sub

    Private Sub ViewButton_Click(sender As Object, e As System.EventArgs) Handles ViewButton.Click
        pConsultar(True)
    End Sub

    ''' <summary>
    ''' The form stays disabled while the query runs; if pPreencherGrid throws, the form is
    ''' re-enabled before the exception is rethrown, so the window never stays locked.
    ''' </summary>
    Private Sub pConsultar(visualizar As Boolean)
        mVisualizar = visualizar
        Me.Enabled = False

        If Val(ReportType.Text) = 0 Then
            If visualizar Then
                mImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' Returning -1 from the mode selection ends the call with the form re-enabled and
                ' no query run.
                If mImpressao = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Try
                pPreencherGrid()
            Catch
                Me.Enabled = True
                Throw
            End Try
        End If

        Me.Enabled = True

        ' Only a grid query (not a preview) moves the status style from pending to done.
        If Not visualizar And vConsultaOk = SituacaoConsultas.Pendente Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Realizada)
        End If

        If visualizar Then
            ReportHelper.FinishPrintOutput(mImpressao, True, False, False, String.Empty, False)
        End If

        ' Brings the form back to the front and gives it focus after the output.
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    Private Sub pPreencherGrid()
        Dim vStatus As String = String.Empty
        Dim vCriterios As String

        ' Val of the status text chooses the fragment: 1 and 2 each have their own, and anything
        ' else, such as 3 or text without a leading number, uses the third.
        If Status.Text <> StringResources.GetCachedString(1276644933) Then
            Select Case Val(Status.Text)
                Case 1
                    vStatus = StringResources.GetCachedString(1276257173)
                Case 2
                    vStatus = StringResources.GetCachedString(1276257225)
                Case Else
                    vStatus = StringResources.GetCachedString(1276257044)
            End Select
        End If

        ' The code filter is added only when Code is non-zero; the name filter only when Code is 0
        ' and the name is not blank, with quotes doubled and CarLike on both sides. For example,
        ' Code "15" adds the code fragment with 15 and skips the name. The four date bounds are
        ' always added in DB date form, and the status fragment comes last.
        vCriterios = If(Val(Code.Text) <> 0, StringResources.GetCachedString(1276260322) & Val(Code.Text), String.Empty) _
            & If(Val(Code.Text) = 0 And Trim(CodeName.Text) <> String.Empty, StringResources.GetCachedString(1276260292) & AppSession.GetDatabase().CarLike & Replace(Trim(CodeName.Text), "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(SecondaryStatus.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276260196) & Val(SecondaryStatus.Text), String.Empty) _
            & If(Val(SecondaryCode.Text) <> 0, StringResources.GetCachedString(1276260177) & Val(SecondaryCode.Text), String.Empty) _
            & StringResources.GetCachedString(1276259509) & AppSession.GetDatabase().CDataDB(CStr(FromDate.Value), True) _
            & StringResources.GetCachedString(1276259487) & AppSession.GetDatabase().CDataDB(CStr(ToDate.Value), True) _
            & StringResources.GetCachedString(1276259521) & AppSession.GetDatabase().CDataDB(CStr(SecondFromDate.Value), True) _
            & StringResources.GetCachedString(1276259375) & AppSession.GetDatabase().CDataDB(CStr(SecondToDate.Value), True) _
            & vStatus

        ' The assembled string goes through MontaCriteriosSql before it is used in the SQL.
        vCriterios = AppSession.GetDatabase().MontaCriteriosSql(vCriterios, True)

        Dim vCampos As String, vSql As String
        Dim vFormatos() As String

        ' The checked SelectionList names, joined, become the column part of the statement.
        vCampos = FormStateHelpers.JoinCheckedItemNames(SelectionList, True, String.Empty)

        ' The statement is the fixed prefix, then the criteria, then a separator, then the
        ' columns, in that order.
        vSql = StringResources.GetCachedString(1276259349) & vCriterios & StringResources.GetCachedString(1276644595) & vCampos

        ' The same ten-entry format array goes to the preview form and to the grid binder.
        vFormatos = New String() {StringResources.GetCachedString(1276858993), _
                                  StringResources.GetCachedString(1276829242), _
                                  StringResources.GetCachedString(1276829242), _
                                  StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), _
                                  StringResources.GetCachedString(1276858993), _
                                  New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
                                  New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1277042359), _
                                  StringResources.GetCachedString(1276844944), _
                                  StringResources.GetCachedString(1276833962)}

        ' A preview returns before the grid fill, so the grid keeps whatever it showed before.
        If mVisualizar Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276258952), vSql, vFormatos, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        mCReportGen.Fill(StringResources.GetCachedString(1276258952), vSql, vFormatos, True, True, Nothing)
    End Sub

#End Region

#Region "Preencher Grids"

#Region "Cliente"

    ''' <summary>
    ''' Copies Code into the editor only when ShowOrActivateForm returns True.
    ''' </summary>
    Public Sub OpenBranchLookup(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles PrimaryLink.LinkClicked
        Dim vFeed As Boolean

        vFeed = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, System.Windows.Forms.DialogResult.None)

        If vFeed Then
            My.Forms.RecordEditorForm5.CodeTextBox.Text = Code.Text

        End If

    End Sub

    ''' <summary>
    ''' A code that evaluates to 0 with Val (empty or non-numeric) clears the name box and lets the
    ''' user type a name to search on; any other value reads the name from the table by that number
    ''' and locks the box with a control-coloured background.
    ''' </summary>
    Private Sub pCliente_Change(sender As Object, e As System.EventArgs) Handles Code.TextChanged
        If Val(Code.Text) = 0 Then
            CodeName.Text = String.Empty
            CodeName.ReadOnly = False
            CodeName.TabStop = True
            CodeName.BackColor = SystemColors.Window
        Else
            CodeName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Code.Text), False)
            CodeName.ReadOnly = True
            CodeName.TabStop = False
            CodeName.BackColor = SystemColors.Control
        End If
    End Sub

    ''' <summary>
    ''' Opens the lookup with the Code box as its target control.
    ''' </summary>
    Private Sub CodeSearchButton_Click(sender As Object, e As System.EventArgs) Handles CodeSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Code, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' On Error Resume Next means any failure in this handler is skipped and is not reported. A
    ''' negative index only opens the editor; with report type 0, the code in column 0 of the
    ''' current row is loaded into the editor.
    ''' </summary>
    Private Sub pDefaultSelcionar(Index As Integer, iIndex As Integer) Handles ResultGrid.DblClick
        On Error Resume Next

        If Index < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm4, False, False, True, True, StringResources.GetCachedString(1276647384), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(ReportType.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm4, False, False, True, True, StringResources.GetCachedString(1276647384), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        My.Forms.RecordEditForm4.CodeTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                        My.Forms.RecordEditForm4.LoadRecord()
                    End If

                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm4, False, False, True, True, StringResources.GetCachedString(1276647384), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If

        On Error GoTo 0
    End Sub


    ''' <summary>
    ''' Unlike pCliente_Change there is no zero check, so each text change runs the lookup, even
    ''' with Val giving 0.
    ''' </summary>
    Private Sub pPropID_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondaryCode.TextChanged
        SelectedItemName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(SecondaryCode.Text), False)
    End Sub

    Private Sub QuickSearchButton_Click(sender As Object, e As System.EventArgs) Handles QuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645988), SecondaryCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Copies SecondaryCode into the editor only when ShowOrActivateForm returns True.
    ''' </summary>
    Public Sub OpenSecondaryLookup(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SecondaryLink.LinkClicked
        Dim v As Boolean

        v = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        If v Then
            My.Forms.RecordEditForm19.CodeTextBox.Text = SecondaryCode.Text
        End If
    End Sub


#End Region

#End Region


End Class
