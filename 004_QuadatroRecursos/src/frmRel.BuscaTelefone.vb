''' <summary>
''' A query form with four layouts: it filters records by the text fields and sends the result
''' either to the grid fgdResultado or to a print preview. Initialize fills both combos, sets up the
''' phone control and binds a new GridBinder to the grid. Choosing a layout in cboPais rebuilds the
''' checked field list lvwCampos. The Consultar and Visualizar buttons both go through
''' ExecutaConsulta. It records the print flag in blnOnPrint, then calls the ConsultaModelo method
''' matching the leading number of cboPais.Text, and that method reads blnOnPrint to choose where
''' its SQL goes. Double-clicking the grid opens RecordEditForm19, and for layouts 0 to 2 it
''' prefills the code from the clicked record.
''' </summary>
Public Class ConsultaForm11

    ''' <summary>
    ''' Print mode returned by ReportHelper.SelectPrintMode inside ExecutaConsulta and later passed
    ''' to FinishPrintOutput; a value of -1 makes ExecutaConsulta abandon the run before any query.
    ''' </summary>
    Private modoImpressao As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' Copy of ExecutaConsulta's argument, set before dispatch; the ConsultaModelo methods take no
    ''' parameters and rely on this field to pick preview or grid.
    ''' </summary>
    Private blnOnPrint As Boolean
    ''' <summary>
    ''' Created and bound to fgdResultado in Initialize; the grid branch of every ConsultaModelo
    ''' method calls Fill on it, so Initialize must have run first.
    ''' </summary>
    Private objConsulta As GridBinder
    ''' <summary>
    ''' Only read in this class: after a grid run, a value equal to status 1 moves the form's style
    ''' to status 2.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Set as the last step of Initialize so that later unforced calls return at once; if
    ''' Initialize throws before that, the flag stays False and the next call retries.
    ''' </summary>
    Private blnInitialize As Boolean


    ''' <summary>
    ''' Rebuilds the selectable field list whenever the layout changes, so the columns offered
    ''' always match the layout ExecutaConsulta will run.
    ''' </summary>
    Private Sub cboPais_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPais.SelectedIndexChanged

        lvwCampos.Items.Clear()

        ' Puts the form back to status 1, the same value ExecutaConsulta checks before switching
        ' to status 2 after a successful grid run.
        FormStateHelpers.ApplyQueryStatusStyle(Me, CType(1, NORRARA.Visual.SituacaoConsultas))

        ' Val takes the leading number of the combo text and gives 0 when there is none, so text
        ' starting with "2" selects Case 2. Layouts 0 and 1 share one field list. Any value
        ' outside 0 to 3 leaves the list empty.
        Select Case Val(cboPais.Text)

            Case 0, 1

                lvwCampos.Items.Add(StringResources.GetCachedString(1276909516), StringResources.GetCachedString(1276778758), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1276909344), StringResources.GetCachedString(1276645214), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1275807345), StringResources.GetCachedString(1276517311), String.Empty)

            Case 2

                lvwCampos.Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1276909344), StringResources.GetCachedString(1276645214), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1276305363), StringResources.GetCachedString(1276647743), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)

            Case 3

                lvwCampos.Items.Add(StringResources.GetCachedString(1276909344), StringResources.GetCachedString(1276645214), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1276909516), StringResources.GetCachedString(1276778758), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1275807304), StringResources.GetCachedString(1275807327), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1275807660), StringResources.GetCachedString(1275807619), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1275807632), StringResources.GetCachedString(1276682164), String.Empty)
                lvwCampos.Items.Add(StringResources.GetCachedString(1275807713), StringResources.GetCachedString(1276888534), String.Empty)

        End Select

        ' Every listed field starts checked, and JoinCheckedItemNames later builds the field part
        ' of the SQL from the checked items. An empty list yields no checked fields.
        lvwCampos.CheckAll(True)

    End Sub

    ''' <summary>
    ''' Runs the selected layout into the on-screen grid.
    ''' </summary>
    Private Sub cmdConsultar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConsultar.Click

        ExecutaConsulta(False)

    End Sub


    ''' <summary>
    ''' Runs the selected layout through the print-mode prompt and the print preview.
    ''' </summary>
    Private Sub cmdVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVisualizar.Click

        ExecutaConsulta(True)

    End Sub

    ''' <summary>
    ''' Drives one query run: disable the form, ask for a print mode when printing, run the layout
    ''' method, re-enable, update the status style, finish print output, refocus. blnOnPrint must be
    ''' assigned before dispatch because the layout methods read it.
    ''' </summary>
    Private Sub ExecutaConsulta(ByVal blnImprimir As Boolean)

        blnOnPrint = blnImprimir

        ' Keeps the user from starting a second run while this one is in progress; each early exit
        ' below re-enables the form before leaving.
        Me.Enabled = False

        ' Each branch repeats the same print-mode prompt and differs only in the method called.
        ' For a value outside 0 to 3, no query runs, but the steps after End Select still execute.
        Select Case Val(cboPais.Text)

            Case 0

                If blnImprimir Then
                    ' The prompt comes before any SQL is built, so a cancelled choice (-1) costs
                    ' no database work.
                    modoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If modoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                ConsultaModelo0()

            Case 1

                If blnImprimir Then
                    modoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If modoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                ConsultaModelo1()

            Case 2

                If blnImprimir Then
                    modoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If modoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                ConsultaModelo2()

            Case 3

                If blnImprimir Then
                    modoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If modoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                ConsultaModelo3()

        End Select

        ' The layout methods trap their own runtime errors with On Error, so control normally gets
        ' back here and the form is re-enabled even when a query fails.
        Me.Enabled = True

        ' Not binds tighter than And, so this reads (Not blnImprimir) And (vConsultaOk = 1). Only
        ' grid runs change the status style, and only from status 1 to status 2.
        If Not blnImprimir And vConsultaOk = CType(1, NORRARA.Visual.SituacaoConsultas) Then FormStateHelpers.ApplyQueryStatusStyle(Me, CType(2, NORRARA.Visual.SituacaoConsultas))

        ' Runs after the layout method has called PrintPreviewForm.ConfigureSource, using the mode
        ' chosen before the query.
        If blnImprimir Then ReportHelper.FinishPrintOutput(modoImpressao, True, False, False, String.Empty, False)

        ' Returns this form to the top and gives it focus once the run is over.
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub


    ''' <summary>
    ''' Sets the icon and calls MainForm.AtualizaMenuJanelas with this form's Text and Name. It then
    ''' calls Initialize unforced, which does nothing if the form is already set up.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.AtualizaMenuJanelas(Text, Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Makes the same AtualizaMenuJanelas call as Form_Load and then disposes the form, so a closed
    ''' instance is not reused.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.AtualizaMenuJanelas(Text, Name, False)
        Dispose()
    End Sub

    ''' <summary>
    ''' Builds the form's controls and query binder. With blnForce True, it rebuilds even when
    ''' already initialized, which replaces objConsulta with a new GridBinder.
    ''' </summary>
    Public Sub Initialize(Optional ByVal blnForce As Boolean = False)

        ' Exits early only when the call is unforced and blnInitialize is already True.
        If Not blnForce Then If blnInitialize Then Exit Sub

        cboPais.Items.Clear()
        cboPais.Items.Add(StringResources.GetCachedString(1276825726))
        cboPais.Items.Add(StringResources.GetCachedString(1276305190))
        cboPais.Items.Add(StringResources.GetCachedString(1276305156))
        cboPais.Items.Add(StringResources.GetCachedString(1275807735))
        ' Changing SelectedIndex to 0 raises cboPais_SelectedIndexChanged, which fills and checks
        ' lvwCampos for the first layout.
        cboPais.SelectedIndex = 0

        ' The first item here is the one every criteria builder compares against to mean "no extra
        ' filter"; the other items add a criterion using Val of their text.
        cboPrintMode.Items.Clear()
        cboPrintMode.Items.Add(StringResources.GetCachedString(1276644933))
        cboPrintMode.Items.Add(StringResources.GetCachedString(1275807700))
        cboPrintMode.Items.Add(StringResources.GetCachedString(1276904037))
        cboPrintMode.SelectedIndex = 0

        ' Sets up the phone input with data type 1; its Text becomes the phone criterion in every
        ' layout method.
        udtTelefoneCli.Configura(CType(1, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)

        objConsulta = New GridBinder

        objConsulta.Initialize(fgdResultado, False)

        ' blnInitialize is set only after every step above has succeeded.
        FormStateHelpers.HookFormClosingSave(Me)
        blnInitialize = True

    End Sub

    ''' <summary>
    ''' Layout 0 query. It builds a criteria string from the filled-in fields, passes it through
    ''' MontaCriteriosSql and adds it to the SQL with the checked fields. It then configures either
    ''' the print preview or the grid with the same title and column array.
    ''' </summary>
    Private Sub ConsultaModelo0()

        ' Any runtime error below jumps to IMPRIME_ERRO and is shown to the user, and the method
        ' then returns normally to ExecutaConsulta.
        On Error GoTo IMPRIME_ERRO

        Dim strCriterios As String

        ' Each non-empty text field adds a fragment: a field-specific prefix, CarLike, the text
        ' with each single quote doubled, CarLike again and a shared suffix. For example, "O'Neil"
        ' in txtNomeCli is embedded as O''Neil. Empty fields add nothing. The print-mode combo
        ' adds its prefix plus Val of its text unless its first item is selected.
        strCriterios = If(txtBairroCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1275807534) & AppSession.GetDatabase().CarLike & Replace(txtBairroCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(txtNomeCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & Replace(txtNomeCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(txtEnderecoCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & Replace(txtEnderecoCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(txtProfissaoCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & Replace(txtProfissaoCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(udtTelefoneCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & Replace(udtTelefoneCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(cboPrintMode.Text = StringResources.GetCachedString(1276644933), String.Empty, _
                                StringResources.GetCachedString(1275807496) & Val(cboPrintMode.Text))

        ' The raw concatenation, possibly empty when no filter is filled in, is always passed
        ' through MontaCriteriosSql before it goes into the statement.
        strCriterios = AppSession.GetDatabase().MontaCriteriosSql(strCriterios, True)


        Dim strSQL, strCampos As String

        ' Joins the names of the checked lvwCampos items; this string ends the statement.
        strCampos = FormStateHelpers.JoinCheckedItemNames(lvwCampos, True, String.Empty)

        ' Statement order: the layout-specific head, the key string from
        ' EnderecoService.BuildKeyString, a fixed fragment, the criteria, another fixed fragment,
        ' then the fields. Only the head differs among the four layout methods.
        strSQL = StringResources.GetCachedString(1275807591) & _
                    EnderecoService.BuildKeyString(StringResources.GetCachedString(1276909516), CType(3, EnderecoService.TipoEntidade), CType(1, EnderecoService.TipoRegistro)) & _
                    StringResources.GetCachedString(1276645201) & _
                    strCriterios & _
                    StringResources.GetCachedString(1276644595) & strCampos

        If blnOnPrint Then

            ' The preview and grid branches pass identical title and column arrays, so a change to
            ' one must be copied to the other. New String("@"c, 39) produces 39 '@' characters
            ' followed by the shared suffix.
            PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275806789), strSQL, _
                            New String() {StringResources.GetCachedString(1276829225), New String("@"c, 39) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035333), StringResources.GetCachedString(1276829242), New String("@"c, 50) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276827962)}, _
                            String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            objConsulta.Fill(StringResources.GetCachedString(1275806789), strSQL, _
                        New String() {StringResources.GetCachedString(1276829225), New String("@"c, 39) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035333), StringResources.GetCachedString(1276829242), New String("@"c, 50) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276827962)}, _
                        True, True, Nothing)

        End If

        ' Keeps the success path from falling into the error label.
        Exit Sub

IMPRIME_ERRO:

        ' Hands the trapped exception to ExibeErros; nothing is rethrown, so the caller cannot
        ' tell a failed query from a successful one.
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Layout 1 query. It uses the same criteria and statement assembly as layout 0, with its own
    ''' SQL head, title and a five-entry column array.
    ''' </summary>
    Private Sub ConsultaModelo1()

        On Error GoTo IMPRIME_ERRO

        Dim strCriterios As String

        strCriterios = If(txtBairroCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1275807534) & AppSession.GetDatabase().CarLike & Replace(txtBairroCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(txtNomeCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & Replace(txtNomeCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(txtEnderecoCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & Replace(txtEnderecoCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(txtProfissaoCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & Replace(txtProfissaoCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(udtTelefoneCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & Replace(udtTelefoneCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(cboPrintMode.Text = StringResources.GetCachedString(1276644933), String.Empty, _
                                StringResources.GetCachedString(1275807496) & Val(cboPrintMode.Text))

        strCriterios = AppSession.GetDatabase().MontaCriteriosSql(strCriterios, True)

        Dim strSQL, strCampos As String

        strCampos = FormStateHelpers.JoinCheckedItemNames(lvwCampos, True, String.Empty)

        strSQL = StringResources.GetCachedString(1275807156) & _
                    EnderecoService.BuildKeyString(StringResources.GetCachedString(1276909516), CType(3, EnderecoService.TipoEntidade), CType(1, EnderecoService.TipoRegistro)) & _
                    StringResources.GetCachedString(1276645201) & _
                    strCriterios & _
                    StringResources.GetCachedString(1276644595) & strCampos

        If blnOnPrint Then

            ' Column widths here are 40, 20 and 20 '@' characters. The grid branch below must
            ' receive the same array.
            PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275807103), strSQL, _
                            New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035333), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638)}, _
                            String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            objConsulta.Fill(StringResources.GetCachedString(1275807103), strSQL, _
                    New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035333), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638)}, _
                    True, True, Nothing)

        End If

        Exit Sub

IMPRIME_ERRO:

        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Layout 2 query. It uses the same criteria and statement assembly as layout 0, with its own
    ''' SQL head, title and a nine-entry column array.
    ''' </summary>
    Private Sub ConsultaModelo2()

        On Error GoTo IMPRIME_ERRO

        Dim strCriterios As String

        strCriterios = If(txtBairroCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1275807534) & AppSession.GetDatabase().CarLike & Replace(txtBairroCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(txtNomeCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & Replace(txtNomeCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(txtEnderecoCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & Replace(txtEnderecoCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(txtProfissaoCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & Replace(txtProfissaoCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(udtTelefoneCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & Replace(udtTelefoneCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(cboPrintMode.Text = StringResources.GetCachedString(1276644933), String.Empty, _
                                StringResources.GetCachedString(1275807496) & Val(cboPrintMode.Text))

        strCriterios = AppSession.GetDatabase().MontaCriteriosSql(strCriterios, True)

        Dim strSQL, strCampos As String

        strCampos = FormStateHelpers.JoinCheckedItemNames(lvwCampos, True, String.Empty)

        strSQL = StringResources.GetCachedString(1275806393) & _
                    EnderecoService.BuildKeyString(StringResources.GetCachedString(1276909516), CType(3, EnderecoService.TipoEntidade), CType(1, EnderecoService.TipoRegistro)) & _
                    StringResources.GetCachedString(1276645201) & _
                    strCriterios & _
                    StringResources.GetCachedString(1276644595) & strCampos

        If blnOnPrint Then

            ' This array has runs of 20, 32, 10, 10, 15 and 15 '@' characters plus three plain
            ' entries. The grid call below repeats it exactly.
            PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275806331), strSQL, _
                            New String() {StringResources.GetCachedString(1276829225), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 32) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829189), StringResources.GetCachedString(1276680204)}, _
                            String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            objConsulta.Fill(StringResources.GetCachedString(1275806331), strSQL, _
                        New String() {StringResources.GetCachedString(1276829225), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 32) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829189), StringResources.GetCachedString(1276680204)}, _
                        True, True, Nothing)

        End If

        Exit Sub

IMPRIME_ERRO:

        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Opens RecordEditForm19 from the result grid. A negative intRow opens it without a record;
    ''' otherwise, for layouts 0 to 2, it also fills the editor's code box from the grid.
    ''' </summary>
    Private Sub fgdResultado_DblClick(ByVal intRow As Integer, ByVal intCol As Integer) Handles fgdResultado.DblClick

        ' Every error in this handler is skipped, so a failed open or lookup leaves the user with
        ' no message.
        On Error Resume Next

        Dim DRC As System.Windows.Forms.DialogResult

        If intRow < 0 Then

            FormStateHelpers.ShowOrActivateForm(RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), CType(0, DialogMode), DRC)

        Else

            Select Case Val(cboPais.Text)

                Case 0, 1, 2

                    If FormStateHelpers.ShowOrActivateForm(RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), CType(0, DialogMode), DRC) Then

                        ' The code comes from column 0 of the grid's current Row property, not
                        ' from the intRow argument. It is written only when ShowOrActivateForm
                        ' returns True.
                        RecordEditForm19.CodeTextBox.Text = fgdResultado.TextMatrix(fgdResultado.Row, 0)

                    End If

                ' Layout 3, and any other value, opens the editor without passing a code.
                Case Else

                    FormStateHelpers.ShowOrActivateForm(RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), CType(0, DialogMode), DRC)

            End Select
        End If

        ' Restores normal error handling before leaving the handler.
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Layout 3 query. It uses the same criteria and statement assembly as the other layouts, with
    ''' its own SQL head, title and a seven-entry column array.
    ''' </summary>
    Private Sub ConsultaModelo3()

        On Error GoTo IMPRIME_ERRO

        Dim strCriterios As String

        strCriterios = If(txtBairroCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1275807534) & AppSession.GetDatabase().CarLike & Replace(txtBairroCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(txtNomeCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & Replace(txtNomeCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(txtEnderecoCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & Replace(txtEnderecoCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(txtProfissaoCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & Replace(txtProfissaoCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(udtTelefoneCli.Text = String.Empty, String.Empty, _
                                StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & Replace(udtTelefoneCli.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                        If(cboPrintMode.Text = StringResources.GetCachedString(1276644933), String.Empty, _
                                StringResources.GetCachedString(1275807496) & Val(cboPrintMode.Text))

        strCriterios = AppSession.GetDatabase().MontaCriteriosSql(strCriterios, True)

        Dim strSQL, strCampos As String

        strCampos = FormStateHelpers.JoinCheckedItemNames(lvwCampos, True, String.Empty)

        strSQL = StringResources.GetCachedString(1275806644) & _
                    EnderecoService.BuildKeyString(StringResources.GetCachedString(1276909516), CType(3, EnderecoService.TipoEntidade), CType(1, EnderecoService.TipoRegistro)) & _
                    StringResources.GetCachedString(1276645201) & _
                    strCriterios & _
                    StringResources.GetCachedString(1276644595) & strCampos

        If blnOnPrint Then

            ' This array has runs of 30, 15, 15, 15 and 39 '@' characters plus two plain entries.
            ' The grid branch must be given the same array so both outputs show the same columns.
            PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275806573), strSQL, _
                            New String() {StringResources.GetCachedString(1276829225), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276680204), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 39) & StringResources.GetCachedString(1276641638)}, _
                            String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            objConsulta.Fill(StringResources.GetCachedString(1275806573), strSQL, _
                        New String() {StringResources.GetCachedString(1276829225), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276680204), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 39) & StringResources.GetCachedString(1276641638)}, _
                        True, True, Nothing)

        End If

        Exit Sub

IMPRIME_ERRO:

        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub


End Class
