' Lists question records in a grid and lets the user view or import the one on a selected row. On
' load, Initialize defines the grid columns once, and the combo is filled with question codes
' logged in the last 90 days. The search button passes the combo's leading number, minus one, to
' GrDemandas and writes each returned record into columns 0 to 10. Rows are colored by whether the
' reference exists in perguntas and by the record's protocol kind. The grid menu then reads those
' columns back: 'Visualizar' loads the row into ItemSelectionForm, and 'filter' gets certificate
' info and sends through NfeGateway before importing the result into that form. Column positions
' and the Source value kept in column 6's cell tag are shared by the filling and reading code, so
' they must change together.
Partial Public NotInheritable Class QueryForm15
    Inherits System.Windows.Forms.Form

    Private Sub QueryForm15_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'carrega icone do formulário
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276945963), 0)

        'carrega último tamanho utilizado pelo usuário
        My.Forms.MainForm.LastSize(Me.Text, Me.Name, False)

        Initialize()

        ' True selects the last item, which is the oldest code in the window because the query
        ' sorts newest first; when the query returns no rows, that last item is '<Todas as
        ' Perguntas>'.
        CarregaComboPeriodo(True)

    End Sub

    ''' <summary>
    ''' Rebuilds the combo so that index 0 is always '&lt;Todas as Perguntas&gt;' and each later
    ''' item is 'codigo - date'. True selects the last item; False tries to reselect the code that
    ''' was selected before the rebuild.
    ''' </summary>
    Private Sub CarregaComboPeriodo(ByVal pbMostraUltimo As Boolean)
        Dim rst As NORRARA.Dados.Recordset = Nothing
        ' Read before Clear, because Val takes the leading number of the current text: '123 - ...'
        ' gives 123 and '<Todas as Perguntas>' gives 0; the False branch reselects this code.
        Dim lSelIdConsulta As Integer = Val(Me.ItemCombo.Text)

        Me.ItemCombo.Items.Clear()
        Me.ItemCombo.Items.Add("<Todas as Perguntas>")

        ' The window starts 90 days before today's date, formatted for the database by CDataDB;
        ' the query returns one row per codigo, newest first.
        Dim lCmd As String = "SELECT perguntas.codigo, perguntas.data_login" & _
                                " FROM perguntas" & _
                                " WHERE perguntas.data_login >= " & AppSession.GetDatabase().CDataDB(CStr(Date.Now.Date.AddDays(-90)), True) & _
                                " GROUP BY perguntas.codigo" & _
                                " ORDER BY perguntas.data_login DESC"

        'alimentando combo
        Dim lRC As Integer = AppSession.GetDatabase().TBExecutaSql(lCmd, rst, String.Empty, True, String.Empty, False)
        ' Rows are read only when TBExecutaSql returns a positive count; otherwise the combo keeps
        ' just the '<Todas ...>' entry.
        If lRC > 0 Then
            While Not rst.EOF
                With Me.ItemCombo.Items
                    ' A date that is not later than the literal cutoff is treated as missing and
                    ' shown as 'Data não informada'.
                    .Add(rst.ValueInteger("codigo") & " - " & If(rst.ValueDate("data_login") > #1/1/1753#, rst.ValueDate("data_login").ToShortDateString, "Data não informada"))
                End With
                rst.MoveNext()
            End While
        End If

        If pbMostraUltimo Then
            Me.ItemCombo.SelectedIndex = Me.ItemCombo.Items.Count - 1
        Else
            If lSelIdConsulta > 0 Then
                ' LocalizaItemCombo finds the item that matches the saved code, and its result is
                ' used directly as the index.
                Me.ItemCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.ItemCombo, CStr(lSelIdConsulta), True, True, -1)
            Else
                ' Nothing numeric was selected before, so the selection falls back to '<Todas
                ' ...>'.
                Me.ItemCombo.SelectedIndex = 0
            End If

        End If

        rst = Nothing
    End Sub

    Private Sub QueryForm15_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Salva ultimo tamanho do formulário
        My.Forms.MainForm.LastSize(Me.Text, Me.Name, False)
        ' The size is saved with the same LastSize call used at load, and the form is disposed
        ' only after that.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the grid menus and its 11 columns. The Static flag stops the setup from running again
    ''' on the same form unless pbFon is True, which forces it to run.
    ''' </summary>
    Public Sub Initialize(Optional ByVal pbFon As Boolean = False)
        Static mbDoInitialization As Boolean

        If pbFon OrElse mbDoInitialization = False Then

            ' IsReady stays False while menus and columns are added and is set back to True only
            ' at the end.
            ResultGrid.IsReady = False
            ResultGrid.AllowMenus = True

            ' LocalizaMenu compares the lowercased, trimmed menu key against these keys; 'filter'
            ' is the key of the 'Atualizar' entry.
            ResultGrid.AddMenu("Visualizar", StringResources.GetCachedString(1276463679), "")
            ResultGrid.AddMenuSep()
            ResultGrid.AddMenu("Atualizar", "filter", "")

            ' SearchButton_Click fills rows by these indexes 0 to 10, and LocalizaMenu reads
            ' columns 0 and 5 and the tag of column 6, so reordering columns breaks both.
            ResultGrid.SetCol("Cod. Usuário", "00000000", NORRARA.Visual.TiposDados.dbText, True, 0, False, Nothing, False) '0
            ResultGrid.SetCol("Resposta de:", New String(CChar("@"), 80) & "!", NORRARA.Visual.TiposDados.dbText, True, 0, False, Nothing, False) '1
            ResultGrid.SetCol("Área", New String(CChar("@"), 20) & "!", NORRARA.Visual.TiposDados.dbText, True, 0, False, Nothing, False) '2
            ResultGrid.SetCol("Data Processado", "00/00/00", NORRARA.Visual.TiposDados.dbText, True, 0, False, Nothing, False) '3
            ResultGrid.SetCol("Status", "00/00/00 00:00" & ReportHelper.BuildDelimiterText(True), NORRARA.Visual.TiposDados.dbDouble, True, 0, False, Nothing, False) '4
            ResultGrid.SetCol("Pergunta", New String(CChar("@"), 50) & "!", NORRARA.Visual.TiposDados.dbText, True, 0, False, Nothing, False) '5
            ResultGrid.SetCol(StringResources.GetCachedString(1276463683), String.Empty, NORRARA.Visual.TiposDados.dbText, True, 0, False, Nothing, False) '6
            ResultGrid.SetCol("Tipo", String.Empty, NORRARA.Visual.TiposDados.dbText, True, 0, False, Nothing, False) '7
            ResultGrid.SetCol("Solução", String.Empty, NORRARA.Visual.TiposDados.dbInteger, True, 0, False, Nothing, False) '8
            ResultGrid.SetCol("Grupo", New String(CChar("@"), 20) & "!", NORRARA.Visual.TiposDados.dbText, True, 0, False, Nothing, False) '9
            ResultGrid.SetCol("Responsável", New String(CChar("@"), 20) & "!", NORRARA.Visual.TiposDados.dbText, True, 0, False, Nothing, False) '10

            'Destabilitando insert, delete row
            ResultGrid.AllowInsertRemoveRows = False

            ResultGrid.IsReady = True
            ' Set only after setup completes, so a later call without pbFon skips everything.
            mbDoInitialization = True

        End If

    End Sub

    ''' <summary>
    ''' Handles grid menu clicks. lLinha is the clicked row and can be negative; both branches
    ''' reject a negative row.
    ''' </summary>
    Private Sub LocalizaMenu(ByVal lLinha As Integer, ByVal lCol As Integer, ByVal psMnu As String) Handles ResultGrid.MenuClick

        Select Case LCase(Trim(psMnu))
            Case StringResources.GetCachedString(1276463679)
                Dim lAberto As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Normal, System.Windows.Forms.DialogResult.None)

                ' The form is opened before the row check, so a negative row still shows
                ' ItemSelectionForm but leaves it unfilled.
                If Not lAberto OrElse lLinha < 0 Then Exit Sub

                Dim rst As NORRARA.Dados.Recordset = Nothing
                ' Single quotes in the column 5 reference are doubled before it goes inside the
                ' quoted SQL literal, and the closing quote is added here; fields are copied only
                ' when the query returns rows.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276464062) & Replace(ResultGrid.TextMatrix(lLinha, 5), "'", "''") & "'", rst, String.Empty, True, String.Empty, False) > 0 Then
                    My.Forms.ItemSelectionForm.VisualTextBox01.Text = CStr(rst.Value("Resposta de:"))
                    My.Forms.ItemSelectionForm.VisualTextBox04.Text = CStr(rst.Value(StringResources.GetCachedString(1276846295)))
                    My.Forms.ItemSelectionForm.VisualTextBox05.Text = CStr(rst.Value("Solução"))
                    My.Forms.ItemSelectionForm.LoadRecord()
                End If
                rst = Nothing

            Case "filter"
                If lLinha < 0 Then
                    NORRARA.Geral.MsgBox("Erro ao identificar linha desejada !", MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If

                ' Column 6's cell tag holds lPerg.Source, written by SearchButton_Click; only the
                ' four listed values continue.
                Dim lTipoOrigem As Double = Val(ResultGrid.CellTag(lLinha, 6))

                If lTipoOrigem <> 55 AndAlso lTipoOrigem <> 65 AndAlso lTipoOrigem <> 98 AndAlso lTipoOrigem <> 57 Then
                    NORRARA.Geral.MsgBox("Resposta disponivel apenas para Cliente !", MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If

                'verifica permissao
                If Not (AccessControl.CheckAccess(StringResources.GetCachedString(1276646449), StringResources.GetCachedString(1276644140), DialogMode.Normal, True, String.Empty, False)) Then Exit Sub

                ' Alimentando Formulario
                Dim lDF As New NfeGateway(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276893536)), String.Empty, String.Empty, String.Empty, 4, 4)

                ' Starts as Nothing and is read only after SendWithOptions returns True.
                Dim lDFPer As FiscalTextWriter.Document = Nothing

                Dim lRef As String = ResultGrid.TextMatrix(lLinha, 0)
                Dim lDataProcess As Integer = CInt(Val(ResultGrid.TextMatrix(lLinha, 1)))
                Dim lSigla As String = ResultGrid.TextMatrix(lLinha, 2)
                Dim lGrupo As String = ResultGrid.TextMatrix(lLinha, 5)
                Dim lAmbiente As String = String.Empty
                Dim lErro As String = String.Empty

                ' The two gateways are built from different session values. lDF1 only looks up
                ' certificate info, which also yields lAmbiente, and lDF then sends using that
                ' environment.
                Dim lDF1 As New NfeGateway(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)), String.Empty, String.Empty, String.Empty, 4, 4)

                ' Column 0 is used as the reference and column 5 as the group. If either step
                ' fails, the message left in lErro is shown through ExibeErros.
                If lDF1.GetCertificateInfo(lRef, AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)), lGrupo, False, AccessChecker.CheckExpirationWarning(), lErro, lAmbiente) Then
                    ' The two callbacks let the send turn a reference, and for the second one a
                    ' sigla, into a local codigo through the shared subs below.
                    If lDF.SendWithOptions(lAmbiente, lDFPer, lErro, True, New InvoiceXmlReader.IndexedCallback(AddressOf LoadIntValue), New InvoiceXmlReader.FieldCallback(AddressOf LoadIntValueWithFallback)) Then
                        Dim lAberto As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
                        If lAberto Then
                            My.Forms.ItemSelectionForm.VisualTextBox01.Text = CStr(lDFPer.Sender.Id)
                            My.Forms.ItemSelectionForm.VisualTextBox04.Text = lDFPer.Header.Key
                            My.Forms.ItemSelectionForm.VisualTextBox05.Text = CStr(lDFPer.Header.Number)
                            My.Forms.ItemSelectionForm.LoadRecord()
                            ' ImportInvoice runs after LoadRecord has loaded the three copied
                            ' fields.
                            My.Forms.ItemSelectionForm.ImportInvoice(lAmbiente)
                        End If
                    Else
                        NORRARA.Geral.ExibeErros(lErro)
                    End If
                Else
                    NORRARA.Geral.ExibeErros(lErro)
                End If

                lDF = Nothing

        End Select

    End Sub

    ''' <summary>
    ''' Looks up codigo by Ref_Pergunta in the table named by the cached string. A Nothing or empty
    ''' reference leaves plCodigo as passed in; a missing row or a non-numeric value becomes 0
    ''' through Val.
    ''' </summary>
    Public Shared Sub LoadIntValue(ByVal psRef As String, ByRef plCodigo As Integer)

        If Not psRef Is Nothing AndAlso psRef.Length > 0 Then
            plCodigo = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964611), "codigo", "Ref_Pergunta='" & Replace(psRef, "'", "''") & "'", False)))
        End If

    End Sub
    ''' <summary>
    ''' Does the same Ref_Pergunta lookup, then looks up by SiglaReferencia if the result is still 0
    ''' or less. With an empty psRef the incoming plCodigo is kept, and the fallback runs only if
    ''' that value is not positive.
    ''' </summary>
    Public Shared Sub LoadIntValueWithFallback(ByVal psRef As String, ByVal pSigla As String, ByRef plCodigo As Integer)
        'se não existir a referencia, obtem from siglaReferencia
        If Not psRef Is Nothing AndAlso psRef.Length > 0 Then
            plCodigo = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964611), "codigo", "Ref_Pergunta='" & Replace(psRef, "'", "''") & "'", False)))
        End If

        If plCodigo <= 0 Then
            If Not pSigla Is Nothing AndAlso pSigla.Length > 0 Then
                plCodigo = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964611), "codigo", "SiglaReferencia='" & Replace(pSigla, "'", "''") & "'", False)))
            End If
        End If

    End Sub


    ''' <summary>
    ''' The form is disabled and grid redraw is off during the load and restored at the end; the
    ''' combo is then rebuilt, keeping the selected code.
    ''' </summary>
    Private Sub SearchButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SearchButton.Click
        Dim CurInicial As System.Windows.Forms.Cursor = System.Windows.Forms.Cursors.WaitCursor

        NORRARA.Visual.Forms.Cursor(CurInicial, Nothing)
        ' Lets the wait cursor show before the form is disabled.
        NORRARA.Visual.Forms.DoEvents()

        Me.Enabled = False

        NORRARA.Visual.Forms.DoEvents()

        Dim lLinhaFG As Integer

        Dim DsoR As New AccessChecker2
        Dim lRefresh As Boolean = False
        Dim lMat As List(Of DistributionService.DistributionRecord) = Nothing

        ResultGrid.AutoRedraw = False

        ResultGrid.ClearRows()

        ' The leading number minus one: '<Todas ...>' gives -1, and '123 - ...' gives 122.
        Dim lPeriodo As Integer = CInt(Val(Me.ItemCombo.Text) - 1)
        Dim liRC As Integer = 0

        ' GrDemandas is called until it returns False; on each True pass, every record in lMat is
        ' added as a new row.
        While DsoR.GrDemandas(lPeriodo, lRefresh, lMat, True, liRC)

            For Each lPerg As DistributionService.DistributionRecord In lMat

                lLinhaFG = ResultGrid.AddRow()

                ResultGrid.TextMatrix(lLinhaFG, 0) = lPerg.AccessKey

                Dim lCodUsuOrigin As Integer = 0

                If lPerg.Message <> String.Empty Then

                    ' When Message is set, this looks up the id whose ref equals it; 0 means no id
                    ' was found.
                    lCodUsuOrigin = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), "id", "ref='" & Replace(lPerg.Message, "'", "''") & "'", False)))

                End If

                ' For example, id 42 and Status 'X' give '42 - X'; with no id, only the status is
                ' shown.
                ResultGrid.TextMatrix(lLinhaFG, 1) = If(lCodUsuOrigin = 0, String.Empty, lCodUsuOrigin & " - ") & lPerg.Status

                ResultGrid.TextMatrix(lLinhaFG, 2) = lPerg.Message

                ResultGrid.TextMatrix(lLinhaFG, 5) = lPerg.Name

                ResultGrid.TextMatrix(lLinhaFG, 4) = CStr(lPerg.Amount)

                ResultGrid.TextMatrix(lLinhaFG, 3) = CStr(lPerg.IssuedAt)

                ResultGrid.TextMatrix(lLinhaFG, 6) = lPerg.tagOrigem()

                ' The numeric source is kept in the cell tag, apart from the displayed text, and
                ' is the value the 'filter' menu checks.
                ResultGrid.CellTag(lLinhaFG, 6) = CStr(lPerg.Source)

                ResultGrid.TextMatrix(lLinhaFG, 8) = CStr(lPerg.Code)

                ResultGrid.TextMatrix(lLinhaFG, 7) = lPerg.Description

                Dim lStr As String = String.Empty
                Dim lGrupoAtual As Integer

                ' An empty Name makes the row red, a Name not found in perguntas makes it yellow,
                ' and otherwise the value read for that reference decides the color.
                If lPerg.Name = String.Empty Then

                    lStr = "Data não informada"
                    ResultGrid.SetRowBackColor(lLinhaFG, Color.Red)

                ElseIf Not AppSession.GetDatabase().TBRegistroExiste("perguntas", "ref_pergunta='" & Replace(lPerg.Name, "'", "''") & "'", True, StringResources.GetCachedString(1276682617)) Then

                    lStr = StringResources.GetCachedString(1276463966)

                    ResultGrid.SetRowBackColor(lLinhaFG, Color.Yellow)

                Else

                    lGrupoAtual = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela("ativo", "perguntas", "ref_pergunta='" & Replace(lPerg.Name, "'", "''") & "'", False)))

                    ' Values above 2, or exactly 1, are light coral; 2 and values of 0 or below
                    ' are light green, including an empty read that Val turns into 0.
                    If lGrupoAtual > 2 Then

                        lStr = StringResources.GetCachedString(1276463283)

                        ResultGrid.SetRowBackColor(lLinhaFG, Color.LightCoral)

                    ElseIf lGrupoAtual = 1 Then

                        lStr = StringResources.GetCachedString(1276463242)

                        ResultGrid.SetRowBackColor(lLinhaFG, Color.LightCoral)

                    Else

                        lStr = StringResources.GetCachedString(1276463330)

                        ResultGrid.SetRowBackColor(lLinhaFG, Color.LightGreen)

                    End If

                End If

                ResultGrid.TextMatrix(lLinhaFG, 9) = lStr

                '10
                lStr = String.Empty

                ' For the pre-answer and manual kinds, the row color is set again after the column
                ' 9 color, so light coral is the last color applied to those rows.
                Select Case lPerg.Kind

                    Case FiscalTextWriter.ProtocolFlag.TPS_PROGRAMADA

                        lStr = "Respondida Automaticamente"

                    Case FiscalTextWriter.ProtocolFlag.TPS_PROGRAMADA_PRE
                        lStr = "Pré-Resposta"

                        ResultGrid.SetRowBackColor(lLinhaFG, Color.LightCoral)

                    Case FiscalTextWriter.ProtocolFlag.TPS_MANUAL
                        lStr = "Resposta Manual"

                        ResultGrid.SetRowBackColor(lLinhaFG, Color.LightCoral)

                    Case Else
                        lStr = StringResources.GetCachedString(1276463347)
                End Select

                ResultGrid.TextMatrix(lLinhaFG, 10) = lStr

            Next lPerg

        End While

        lMat = Nothing

        ResultGrid.AutoRedraw = True

        ResultGrid.Refresh()

        Me.Enabled = True
        Me.Refresh()

        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

        NORRARA.Visual.Forms.Foco(Me, True, True)

        ' False keeps the current selection: the code read before the combo is cleared is found
        ' again in the refreshed list.
        Me.CarregaComboPeriodo(False)

    End Sub

    Private Sub ActionLink_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ActionLink.Click

        ' Passes 'filter', the same text used as the grid menu key, to ExecutarCMD.
        NORRARA.Geral.ExecutarCMD("filter", String.Empty, False, True)

    End Sub

End Class
