Partial Public Class ReportSearchForm5
    ''' <summary>
    ''' Print destination picked in the print-mode dialog of a quick run. The value -1 means the
    ''' dialog was cancelled. Sintetico reads it to choose between text pages and HTML, and
    ''' FinishPrintOutput receives it once the report has been built.
    ''' </summary>
    Private vImpDestino As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' Copied from pRapida at the start of each run. The report methods take no parameters, so they
    ''' read this flag to decide between configuring the print preview and filling the on-screen
    ''' grid.
    ''' </summary>
    Private vConsultaRapida As Boolean
    ''' <summary>
    ''' Wrapper bound to fgPanorama. It is created once in Initialize, so any report method called
    ''' before Initialize has run would reach a Nothing reference. Every report method except
    ''' Sintetico fills it on a non-quick run.
    ''' </summary>
    Private vGridPanorama As GridBinder

    ''' <summary>
    ''' Public, so code outside the class can read or assign it. Here it is only read after a
    ''' non-quick run: only the Processada value switches the form to the PodeImprimir style.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

    ''' <summary>
    ''' Rebuilds the list of selectable output items whenever the report type changes. The item set
    ''' depends on the number that Val reads from the start of the chosen entry's text; text with no
    ''' leading digits reads as 0 and falls into the first branch. Each item is added with two
    ''' resource strings and an empty third value. In case 5, the second string of the
    ''' address-related items is the same resource that Sintetico later reads as a recordset field
    ''' name.
    ''' </summary>
    Private Sub cbTipoServico_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTipoServico.SelectedIndexChanged
        ' The list is cleared first, so items never pile up across changes of type. The situation
        ' filter is hidden by default and shown again only for type 3.
        lvClassificacao.Items.Clear()
        Label2.Visible = False
        cbSituacao.Visible = False
        ' Resets the status style to Processada on every change. Case 5 then overrides it with
        ' Processando; all other types keep Processada.
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Processada)

        ' Cases 0 and 1 share one list. A value above 5 matches no case and leaves the list empty.
        Select Case Val(cbTipoServico.Text)
            Case 0, 1
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276906318), StringResources.GetCachedString(1276778758), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276905636), StringResources.GetCachedString(1276645214), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275802337), StringResources.GetCachedString(1275802364), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275802318), StringResources.GetCachedString(1275802155), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275802175), StringResources.GetCachedString(1276836372), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275802132), StringResources.GetCachedString(1275614175), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)
            ' Type 2 offers six items, all of which also appear in the type 0/1 list, but in a
            ' different order.
            Case 2
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276905636), StringResources.GetCachedString(1276645214), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276305363), StringResources.GetCachedString(1276647743), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)
            ' Type 3 is the only type that shows Label2 and cbSituacao. Panorama, the report run
            ' for type 3, is also the only report that adds the cbSituacao value to its filter.
            Case 3
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275802224), StringResources.GetCachedString(1275624391), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275802175), StringResources.GetCachedString(1275802556), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276905636), StringResources.GetCachedString(1276645214), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276906318), StringResources.GetCachedString(1276778758), String.Empty)
                ' Showing these controls here matters because the start of the handler hid them.
                ' If these lines were removed, Panorama would still read cbSituacao.Text, but the
                ' user could not change it.
                Label2.Visible = True
                cbSituacao.Visible = True
            Case 4
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276186255), StringResources.GetCachedString(1276821868), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276630148), StringResources.GetCachedString(1276836372), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275666932), StringResources.GetCachedString(1276645214), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275802524), StringResources.GetCachedString(1275802605), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275802564), StringResources.GetCachedString(1275614033), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276177892), StringResources.GetCachedString(1276778758), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275793646), StringResources.GetCachedString(1275802364), String.Empty)
            ' Type 5 runs Sintetico. Its items include the address, postal code, document and
            ' related fields that Sintetico formats line by line.
            Case 5
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276906318), StringResources.GetCachedString(1276778758), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276905636), StringResources.GetCachedString(1276645214), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275802586), StringResources.GetCachedString(1276903984), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275802419), StringResources.GetCachedString(1276945922), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275802376), StringResources.GetCachedString(1276837128), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1275802466), StringResources.GetCachedString(1276837341), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
                lvClassificacao.Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)
                ' Overrides the Processada style applied at the top of the handler, for type 5
                ' only.
                FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Processando)
        End Select

        ' Starts with every item checked. This way a report run without touching the list includes
        ' all of the current type's items in the joined column list.
        lvClassificacao.CheckAll(True)
    End Sub

    ''' <summary>
    ''' Normal run: the chosen report fills the on-screen grid, and no print-mode dialog is shown.
    ''' </summary>
    Private Sub btnConsultar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConsultar.Click
        vInternoConsultar(False)
    End Sub

    ''' <summary>
    ''' Quick run: the user first picks a print mode, then the report is sent to the print preview
    ''' instead of the grid.
    ''' </summary>
    Private Sub btnVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisualizar.Click
        vInternoConsultar(True)
    End Sub

    ''' <summary>
    ''' Shared driver for both buttons. It stores the run mode and disables the form so nothing can
    ''' be clicked while the query runs. It then dispatches on the report type (0 to 5) to one
    ''' report method. Afterwards it re-enables the form, updates the status style and finishes the
    ''' print output. A report method that fails reports its own error and returns, so these closing
    ''' steps still run after a failure.
    ''' </summary>
    Private Sub vInternoConsultar(ByVal pRapida As Boolean)
        ' Must be set before dispatching, because the report methods read vConsultaRapida instead
        ' of receiving the flag.
        vConsultaRapida = pRapida
        ' The form is disabled before the print-mode dialog can appear. Each cancel path therefore
        ' re-enables it before Exit Sub; otherwise the form would stay locked.
        Me.Enabled = False
        ' Uses the same Val reading of the type text as the list builder, so the report that runs
        ' matches the item set on screen. For example, text starting with "3" runs Panorama.
        Select Case Val(cbTipoServico.Text)
            Case 0
                ' In quick mode, each case asks for the print destination before running its
                ' query. If the user cancels, the query never runs.
                If pRapida Then
                    vImpDestino = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    ' -1 is the cancel result of SelectPrintMode. The form is re-enabled and the
                    ' method leaves before any report or output step.
                    If vImpDestino = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Type 0 runs Status, whose query is built from the shared filter and the checked
                ' items.
                Status()
            Case 1
                If pRapida Then
                    vImpDestino = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If vImpDestino = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Type 1 runs CRConvenio.
                CRConvenio()
            Case 2
                If pRapida Then
                    vImpDestino = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If vImpDestino = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Type 2 runs CRCarencia.
                CRCarencia()
            Case 3
                If pRapida Then
                    vImpDestino = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If vImpDestino = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Type 3 runs Panorama, which also filters on cbSituacao.
                Panorama()
            Case 4
                If pRapida Then
                    vImpDestino = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If vImpDestino = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Type 4 runs PanoramaCRConvenio, which builds a two-part query.
                PanoramaCRConvenio()
            Case 5
                If pRapida Then
                    vImpDestino = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If vImpDestino = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Type 5 runs Sintetico, which writes pages directly instead of using the grid.
                Sintetico()
        End Select

        ' Re-enabled on the normal path as well, whether or not the report method hit an error.
        Me.Enabled = True
        ' Only a non-quick run can switch the status style to PodeImprimir, and only when
        ' vConsultaOk equals Processada.
        If Not pRapida And vConsultaOk = NORRARA.Visual.SituacaoConsultas.Processada Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.PodeImprimir)
        End If

        ' In quick mode, the pages or source configured by the report method are finished for the
        ' destination chosen earlier in vImpDestino.
        If pRapida Then
            ReportHelper.FinishPrintOutput(vImpDestino, True, False, False, String.Empty, False)
        End If
        ' Brings the form back to the front and gives it focus. The print output or the run may
        ' have moved focus to another form.
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Opens a lookup dialog whose result targets edNumero. Changing edNumero then triggers
    ''' edNumero_TextChanged, which refreshes the name shown in edConvNome.
    ''' </summary>
    Private Sub btnConvenio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvenio.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645505), edNumero, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Sets the form icon, registers the form with the main form through AdicionaAcessoFixo, and
    ''' runs the one-time setup.
    ''' </summary>
    Private Sub ReportSearchForm5_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        ' The same call with the same arguments runs again in FormClosed.
        My.Forms.MainForm.AdicionaAcessoFixo(Me.Text, Name, False)
        ' With False, the setup runs only on the first call for this instance.
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Repeats the main-form registration call on close, then disposes the form. Through My.Forms,
    ''' the next access to this form therefore creates a fresh instance, whose Initialize runs
    ''' again.
    ''' </summary>
    Private Sub ReportSearchForm5_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.AdicionaAcessoFixo(Me.Text, Name, False)
        Dispose()
    End Sub

    ''' <summary>
    ''' Fills the three combo boxes, configures the input fields and creates the grid binder.
    ''' pReset=True forces all of this to run again on an instance that is already set up.
    ''' </summary>
    Public Sub Initialize(Optional ByVal pReset As Boolean = False)
        ' A Static local in an instance method persists between calls for this form instance. It
        ' keeps the setup from running twice unless a reset is requested.
        Static Inicializado As Boolean

        ' Clearing each combo box before refilling it keeps items from doubling when a reset
        ' reruns this block.
        If pReset OrElse Not Inicializado Then
            cbSituacao.Items.Clear()
            cbSituacao.Items.Add(StringResources.GetCachedString(1276644933))
            Dim I As Integer
            For I = 1 To 12
                cbSituacao.Items.Add(CStr(I) & StringResources.GetCachedString(1276641789) & MonthName(I, False))
            Next
            ' Preselects the current month. The first entry occupies index 0, so in March
            ' Month(Today)=3 selects index 3, whose text starts with "3". Panorama then reads 3
            ' back through Val.
            cbSituacao.SelectedIndex = Month(Today)

            ' Its first item uses the same resource that the filter builders compare against to
            ' mean "no grouping filter". Index 0 is selected, so no grouping clause is added by
            ' default.
            cbAgrupamento.Items.Clear()
            cbAgrupamento.Items.Add(StringResources.GetCachedString(1276644933))
            cbAgrupamento.Items.Add(StringResources.GetCachedString(1276903956))
            cbAgrupamento.Items.Add(StringResources.GetCachedString(1276904037))
            cbAgrupamento.SelectedIndex = 0

            ' Six report types, matching the six branches 0 to 5 in the list builder and the
            ' dispatcher.
            cbTipoServico.Items.Clear()
            cbTipoServico.Items.Add(StringResources.GetCachedString(1276825726))
            cbTipoServico.Items.Add(StringResources.GetCachedString(1276305190))
            cbTipoServico.Items.Add(StringResources.GetCachedString(1276305156))
            cbTipoServico.Items.Add(StringResources.GetCachedString(1275670154))
            cbTipoServico.Items.Add(StringResources.GetCachedString(1275802485))
            cbTipoServico.Items.Add(StringResources.GetCachedString(1275802454))
            ' Clearing the items reset the selection, so setting index 0 raises
            ' SelectedIndexChanged. That call builds the type-0 item list during setup.
            cbTipoServico.SelectedIndex = 0

            ' Both fields are configured for numbers. edNumero is also linked to the lookup button
            ' and to the link label that opens its record.
            edNumero.Configura(NORRARA.Visual.TiposDados.Numeros, btnConvenio, lbConvenio, 0, False)
            edPalavra2.Configura(NORRARA.Visual.TiposDados.Numeros, Nothing, Nothing, 0, False)
            ' The binder exists only after this line, so no report can fill the grid before
            ' Initialize has run.
            vGridPanorama = New GridBinder
            vGridPanorama.Initialize(fgPanorama, False)
            ' Hooked inside the guard, so it is installed once per setup. An Initialize(True) call
            ' reaches this line again.
            FormStateHelpers.HookFormClosingSave(Me)

            ' Set last, so if setup fails part-way the next call tries the whole setup again.
            Inicializado = True
        End If
    End Sub

#Region " - PANORAMA"

    ''' <summary>
    ''' Report for type 0. It builds a criteria string from the filled search fields, joins the
    ''' checked items and concatenates a query around a key string from EnderecoService. The result
    ''' goes to the print preview or the grid, with the same title and format list in both cases.
    ''' CRConvenio, CRCarencia and Panorama follow the same steps but use different query pieces,
    ''' titles and format lists.
    ''' </summary>
    Private Sub Status()
        ' Any runtime error jumps to Trata_Erro, which shows it and returns to vInternoConsultar
        ' without a rethrow.
        On Error GoTo Trata_Erro

        Dim pFiltro As String
        Dim pColunas As String
        Dim pSQL As String

        ' Each search field adds its piece only when it has input, and the pieces are concatenated
        ' in a fixed order. Text fields have every single quote doubled and are placed between two
        ' CarLike strings from the database object. edNumero goes through Val, so "0" or
        ' non-numeric text adds nothing, while "12abc" adds 12. The grouping piece is skipped when
        ' the combo shows its first item.
        pFiltro = If(edDescricao.Text <> String.Empty, StringResources.GetCachedString(1275801728) & AppSession.GetDatabase().CarLike & Replace(edDescricao.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(Val(edNumero.Text) <> 0, StringResources.GetCachedString(1275801828) & CStr(Val(edNumero.Text)), String.Empty) & _
                  If(edPalavra1.Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & Replace(edPalavra1.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edTelefone.Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & Replace(edTelefone.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edContaRec.Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & Replace(edContaRec.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edPalavra2.Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & Replace(edPalavra2.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(cbAgrupamento.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275801799) & CStr(Val(cbAgrupamento.Text)))
        ' The raw concatenation is handed to MontaCriteriosSql, which turns it into the criteria
        ' that are spliced into the query. When no field is filled, the input is an empty string.
        pFiltro = AppSession.GetDatabase().MontaCriteriosSql(pFiltro, True)
        ' Joins the names of the checked items. With the flag True, this is the form used by every
        ' report except PanoramaCRConvenio.
        pColunas = FormStateHelpers.JoinCheckedItemNames(lvClassificacao, True, String.Empty)
        ' The query is a fixed head, the EnderecoService key string, a middle piece, the criteria,
        ' then a resource piece followed by the column list. The head and middle pieces are what
        ' set this report apart from the others built the same way.
        pSQL = StringResources.GetCachedString(1275801636) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276906318), EnderecoService.TipoEntidade.Cadastro, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1275801858) & pFiltro & StringResources.GetCachedString(1276644595) & pColunas

        ' A quick run only configures the preview's data source. FinishPrintOutput in
        ' vInternoConsultar produces the output afterwards.
        If vConsultaRapida Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275801942), pSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276884187), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276679783)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            ' A non-quick run fills the grid with the same query and format list, so the grid and
            ' the preview present the same columns.
            vGridPanorama.Fill(StringResources.GetCachedString(1275801942), pSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276884187), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276679783)}, True, True, Nothing)
        End If
        ' Prevents normal execution from falling into the error handler.
        Exit Sub

' Shows the captured exception. Control then returns to vInternoConsultar, which re-enables the
' form.
Trata_Erro:
        Dim vErro As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(vErro, String.Empty)
    End Sub

    ''' <summary>
    ''' Report for type 1. It uses the shared filter steps, with its own query head, middle piece,
    ''' title and a ten-entry format list.
    ''' </summary>
    Private Sub CRConvenio()
        On Error GoTo Trata_Erro

        Dim pFiltro As String
        Dim pColunas As String
        Dim pSQL As String

        ' Same filter construction as in Status. A change to one field's rule has to be repeated
        ' in all six report methods.
        pFiltro = If(edDescricao.Text <> String.Empty, StringResources.GetCachedString(1275801728) & AppSession.GetDatabase().CarLike & Replace(edDescricao.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(Val(edNumero.Text) <> 0, StringResources.GetCachedString(1275801828) & CStr(Val(edNumero.Text)), String.Empty) & _
                  If(edPalavra1.Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & Replace(edPalavra1.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edTelefone.Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & Replace(edTelefone.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edContaRec.Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & Replace(edContaRec.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edPalavra2.Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & Replace(edPalavra2.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(cbAgrupamento.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275801799) & CStr(Val(cbAgrupamento.Text)))
        pFiltro = AppSession.GetDatabase().MontaCriteriosSql(pFiltro, True)
        pColunas = FormStateHelpers.JoinCheckedItemNames(lvClassificacao, True, String.Empty)
        ' Only the head and middle pieces differ from Status. The key string and the column tail
        ' are the same.
        pSQL = StringResources.GetCachedString(1275805366) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276906318), EnderecoService.TipoEntidade.Cadastro, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1275805615) & pFiltro & StringResources.GetCachedString(1276644595) & pColunas

        If vConsultaRapida Then
            ' The preview and the grid receive identical arrays here too.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275805678), pSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 23) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276884187), New String("@"c, 24) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834829), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276679783), StringResources.GetCachedString(1276834829), StringResources.GetCachedString(1276834829)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            vGridPanorama.Fill(StringResources.GetCachedString(1275805678), pSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 23) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276884187), New String("@"c, 24) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834829), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276679783), StringResources.GetCachedString(1276834829), StringResources.GetCachedString(1276834829)}, True, True, Nothing)
        End If
        Exit Sub

Trata_Erro:
        Dim vErro As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(vErro, String.Empty)
    End Sub

    ''' <summary>
    ''' Report for type 2. Its query uses the same middle piece as Sintetico, and its format list is
    ''' made mostly of '@' masks of lengths 20, 32, 10, 10, 15 and 15.
    ''' </summary>
    Private Sub CRCarencia()
        On Error GoTo Trata_Erro

        Dim pFiltro As String
        Dim pColunas As String
        Dim pSQL As String

        ' Same filter construction as in Status.
        pFiltro = If(edDescricao.Text <> String.Empty, StringResources.GetCachedString(1275801728) & AppSession.GetDatabase().CarLike & Replace(edDescricao.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(Val(edNumero.Text) <> 0, StringResources.GetCachedString(1275801828) & CStr(Val(edNumero.Text)), String.Empty) & _
                  If(edPalavra1.Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & Replace(edPalavra1.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edTelefone.Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & Replace(edTelefone.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edContaRec.Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & Replace(edContaRec.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edPalavra2.Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & Replace(edPalavra2.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(cbAgrupamento.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275801799) & CStr(Val(cbAgrupamento.Text)))
        pFiltro = AppSession.GetDatabase().MontaCriteriosSql(pFiltro, True)
        pColunas = FormStateHelpers.JoinCheckedItemNames(lvClassificacao, True, String.Empty)
        ' Head piece specific to this report, with the middle piece shared with Sintetico.
        pSQL = StringResources.GetCachedString(1275805657) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276906318), EnderecoService.TipoEntidade.Cadastro, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & pFiltro & StringResources.GetCachedString(1276644595) & pColunas

        If vConsultaRapida Then
            ' Quick run configures the preview; the else branch fills the grid with the same
            ' arguments.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275804903), pSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 32) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829189), StringResources.GetCachedString(1276680204)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            vGridPanorama.Fill(StringResources.GetCachedString(1275804903), pSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 32) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829189), StringResources.GetCachedString(1276680204)}, True, True, Nothing)
        End If
        Exit Sub

Trata_Erro:
        Dim vErro As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(vErro, String.Empty)
    End Sub

    ''' <summary>
    ''' Report for type 3. It is the only report that also filters on the month chosen in
    ''' cbSituacao; cbSituacao is visible only for this type.
    ''' </summary>
    Private Sub Panorama()
        On Error GoTo Trata_Erro

        Dim pFiltro As String
        Dim pColunas As String
        Dim pSQL As String

        ' Besides the shared pieces, adds a clause for cbSituacao unless its first entry is
        ' selected. Val reads the leading month number, so "11" followed by the separator and the
        ' month name adds 11.
        pFiltro = If(edDescricao.Text <> String.Empty, StringResources.GetCachedString(1275801728) & AppSession.GetDatabase().CarLike & Replace(edDescricao.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(Val(edNumero.Text) <> 0, StringResources.GetCachedString(1275801828) & CStr(Val(edNumero.Text)), String.Empty) & _
                  If(edPalavra1.Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & Replace(edPalavra1.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edTelefone.Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & Replace(edTelefone.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edContaRec.Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & Replace(edContaRec.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edPalavra2.Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & Replace(edPalavra2.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(cbSituacao.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275804880) & CStr(Val(cbSituacao.Text)), String.Empty) & _
                  If(cbAgrupamento.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275801799) & CStr(Val(cbAgrupamento.Text)))
        pFiltro = AppSession.GetDatabase().MontaCriteriosSql(pFiltro, True)
        pColunas = FormStateHelpers.JoinCheckedItemNames(lvClassificacao, True, String.Empty)
        ' Same middle piece as Status, with its own head.
        pSQL = StringResources.GetCachedString(1275804672) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276906318), EnderecoService.TipoEntidade.Cadastro, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1275801858) & pFiltro & StringResources.GetCachedString(1276644595) & pColunas

        If vConsultaRapida Then
            ' A seven-entry format list. The preview and the grid receive the same array.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275805141), pSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 39) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1275804933), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1275765889), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 35) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            vGridPanorama.Fill(StringResources.GetCachedString(1275805141), pSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 39) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1275804933), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1275765889), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 35) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If
        Exit Sub

Trata_Erro:
        Dim vErro As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(vErro, String.Empty)
    End Sub

    ''' <summary>
    ''' Report for type 4. The criteria are used twice, and the column list always starts with a
    ''' fixed piece. The format list starts with two "-1" entries ahead of columns laid out like
    ''' those of Status.
    ''' </summary>
    Private Sub PanoramaCRConvenio()
        On Error GoTo Trata_Erro

        Dim pSQL As String
        Dim pColunas As String
        Dim pFiltro As String

        pFiltro = If(edDescricao.Text <> String.Empty, StringResources.GetCachedString(1275801728) & AppSession.GetDatabase().CarLike & Replace(edDescricao.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(Val(edNumero.Text) <> 0, StringResources.GetCachedString(1275801828) & CStr(Val(edNumero.Text)), String.Empty) & _
                  If(edPalavra1.Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & Replace(edPalavra1.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edTelefone.Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & Replace(edTelefone.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edContaRec.Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & Replace(edContaRec.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edPalavra2.Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & Replace(edPalavra2.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(cbAgrupamento.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275801799) & CStr(Val(cbAgrupamento.Text)))
        ' Produces one criteria string that is spliced into both halves of the query below.
        pFiltro = AppSession.GetDatabase().MontaCriteriosSql(pFiltro, True)
        ' Called with the flag False, unlike every other report, so the joined names come back in
        ' the other form this helper supports.
        pColunas = FormStateHelpers.JoinCheckedItemNames(lvClassificacao, False, String.Empty)
        ' Always puts a fixed piece first. The separator is added only when some item is checked:
        ' with nothing checked the list is just the fixed piece, and with two checked it is the
        ' fixed piece, the separator and the two names.
        pColunas = StringResources.GetCachedString(1276182296) & If(pColunas = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & pColunas
        ' First half: a head piece, the key string, a criteria lead-in and the criteria.
        pSQL = StringResources.GetCachedString(1275804955) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276906318), EnderecoService.TipoEntidade.Cadastro, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1275804580) & pFiltro
        ' A connecting piece between the two halves.
        pSQL &= StringResources.GetCachedString(1276776033)
        ' Second half: a different head piece, the same key string and the same criteria, followed
        ' by a closing piece. Both halves filter on the same criteria.
        pSQL = pSQL & StringResources.GetCachedString(1275804652) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276906318), EnderecoService.TipoEntidade.Cadastro, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1275804580) & pFiltro & StringResources.GetCachedString(1275803879)
        ' The column list is appended once, after both halves, using the same lead-in as the other
        ' reports.
        pSQL = pSQL & StringResources.GetCachedString(1276644595) & pColunas

        If vConsultaRapida Then
            ' The two leading "-1" entries take the first two positions of the format list, before
            ' the columns shared with Status.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275803865), pSQL, New String() {CStr(-1), CStr(-1), StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276884187), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276827962)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            vGridPanorama.Fill(StringResources.GetCachedString(1275803865), pSQL, New String() {CStr(-1), CStr(-1), StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276884187), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276827962)}, True, True, Nothing)
        End If
        Exit Sub

Trata_Erro:
        Dim vErro As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(vErro, String.Empty)
    End Sub

    ''' <summary>
    ''' Report for type 5. Instead of using the grid, it reads every matching record and formats
    ''' each one as a block of lines. It splits the blocks into pages and sends them to the preview,
    ''' page by page for text output or as one paginated HTML document. A progress popup follows the
    ''' records.
    ''' </summary>
    Private Sub Sintetico()
        On Error GoTo Trata_Erro

        Dim vRs As NORRARA.Dados.Recordset = Nothing
        Dim vTexto As String
        Dim vLinhas As Integer
        Dim vHtml As System.Text.StringBuilder = Nothing
        Dim vSubTitulo As String
        Dim pFiltro As String
        Dim vPagina As Integer
        Dim pSQL As String
        Dim pColunas As String
        Dim vMaxLinhas As Integer

        ' Same filter construction as in Status.
        pFiltro = If(edDescricao.Text <> String.Empty, StringResources.GetCachedString(1275801728) & AppSession.GetDatabase().CarLike & Replace(edDescricao.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(Val(edNumero.Text) <> 0, StringResources.GetCachedString(1275801828) & CStr(Val(edNumero.Text)), String.Empty) & _
                  If(edPalavra1.Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & Replace(edPalavra1.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edTelefone.Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & Replace(edTelefone.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edContaRec.Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & Replace(edContaRec.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(edPalavra2.Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & Replace(edPalavra2.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                  If(cbAgrupamento.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275801799) & CStr(Val(cbAgrupamento.Text)))
        pFiltro = AppSession.GetDatabase().MontaCriteriosSql(pFiltro, True)
        pColunas = FormStateHelpers.JoinCheckedItemNames(lvClassificacao, True, String.Empty)
        ' Shares its middle piece with CRCarencia. The same query text runs twice below.
        pSQL = StringResources.GetCachedString(1275803655) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276906318), EnderecoService.TipoEntidade.Cadastro, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & pFiltro & StringResources.GetCachedString(1276644595) & pColunas

        ' The first run only counts the records. If none match, the method returns before the
        ' popup is shown, and nothing is added to the preview.
        AppSession.GetDatabase().TBExecutaSql(pSQL, vRs, String.Empty, False, String.Empty, False)
        If vRs.RecordCount <= 0 Then
            Exit Sub
        End If

        vSubTitulo = String.Empty
        vTexto = String.Empty
        vPagina = 1
        vLinhas = 0
        ' The record count becomes the popup's total, and each record later advances it by one
        ' step.
        AppSession.ProgressPopup.Show(vRs.RecordCount, String.Empty, String.Empty, True, True)
        ' Releases the counting recordset before the second run, which reuses the same variable.
        vRs = Nothing
        ' Runs the same query again with the fourth flag set to True. The loop reads its records
        ' from this recordset.
        AppSession.GetDatabase().TBExecutaSql(pSQL, vRs, String.Empty, True, String.Empty, False)
        ' The HTML buffer is created only for HTML output. Every later use of vHtml is guarded by
        ' the same test.
        If vImpDestino = NORRARA.Visual.ModosImpressao.Html Then
            vHtml = New System.Text.StringBuilder
        End If
        ' Page line limit: 68 for a quick run to HTML, otherwise 50. Each record adds 7 lines, and
        ' the flush check runs before each record is added. With 50, the eighth record brings the
        ' count to 56, so a page holds 8 records; with 68, the tenth record brings it to 70, so a
        ' page holds 10.
        vMaxLinhas = If((vImpDestino = NORRARA.Visual.ModosImpressao.Html) And vConsultaRapida, 68, 50)

        ' Each pass flushes a full page if needed, then appends one record. A flush also runs once
        ' at end of data, so a partial last page is written. When the records fill the last page
        ' exactly, only that one flush runs before exiting, so no empty page is added.
        Do
            ' The first pass cannot match on EOF, because at least one record exists. Each time it
            ' matches, it closes the current page.
            If vLinhas > vMaxLinhas Or vRs.EOF Then
                ' Text output gets a header per page and a rule of 134 dashes. The page goes to
                ' AddPage twice: as plain text, and prefixed with the printer's Compactado
                ' sequence.
                If vImpDestino = NORRARA.Visual.ModosImpressao.Texto Then
                    ' The page number vPagina goes into the header, so numbering starts at 1 and
                    ' increases by one on every flush.
                    vTexto = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1275803980), vSubTitulo, True, vPagina, True, vImpDestino = NORRARA.Visual.ModosImpressao.Html, True, False, False, Nothing) & New String("-"c, 134) & StringResources.GetCachedString(1276644135) & vTexto
                    Dim vImpressora As New NORRARA.Impressao.TextPrinterEsc(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName))
                    My.Forms.PrintPreviewForm.AddPage(vTexto, vImpressora.Compactado & vTexto, True, False)
                ElseIf vImpDestino = NORRARA.Visual.ModosImpressao.Html Then
                    ' Swaps the 134-character dash and dot rules for resource pieces, so the
                    ' plain-text separators are not left in the HTML as literal runs.
                    vTexto = Replace(vTexto, New String("-"c, 134), StringResources.GetCachedString(1276679749))
                    vTexto = Replace(vTexto, New String("."c, 134), StringResources.GetCachedString(1276895145))
                    ' Wraps the page between two pieces. A third piece follows only when more
                    ' records remain, so the last page has nothing after it.
                    vHtml.Append(StringResources.GetCachedString(1276858940) & vTexto & StringResources.GetCachedString(1276858888) & If(vRs.EOF, String.Empty, StringResources.GetCachedString(1275671008)))
                End If
                ' For any print mode other than Texto or Html, neither branch above runs, and the
                ' text of each page is discarded here.
                vLinhas = 0
                vPagina += 1
                vTexto = String.Empty
                ' The loop ends only here, after the final page has been flushed.
                If vRs.EOF Then
                    Exit Do
                End If
            End If

            ' First line of the record block: one value through a 40-character '@' mask, padding,
            ' and a second value read through Val. Each record line ends with the same line-break
            ' resource.
            vTexto &= StringResources.GetCachedString(1275670980) & NORRARA.Formatacao.FormatEx(CStr(vRs.Value(StringResources.GetCachedString(1276645214))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(25) & StringResources.GetCachedString(1275671007) & CStr(Val(vRs.Value(StringResources.GetCachedString(1276644844)))) & StringResources.GetCachedString(1276644135)
            ' Second line: two values padded to 20 characters by ImpEsp, and a third value trimmed
            ' and lower-cased.
            vTexto &= StringResources.GetCachedString(1275670830) & NORRARA.Formatacao.ImpEsp(CStr(vRs.Value(StringResources.GetCachedString(1276679521))), 20, NORRARA.Formatacao.IEsp.Esquerda, 2) & Space(10) & StringResources.GetCachedString(1275670785) & NORRARA.Formatacao.ImpEsp(CStr(vRs.Value(StringResources.GetCachedString(1276679533))), 20, NORRARA.Formatacao.IEsp.Esquerda, 2) & Space(10) & StringResources.GetCachedString(1275807370) & LCase(Trim(CStr(vRs.Value(StringResources.GetCachedString(1276681375))))) & StringResources.GetCachedString(1276644135)
            ' Address line. MontaEndereco combines three fields, and further fields go through
            ' masks of 20 and 15 characters, the postal-code formatter, and a raw value.
            vTexto &= StringResources.GetCachedString(1275670882) & NORRARA.Enderecos.MontaEndereco(CStr(vRs.Value(StringResources.GetCachedString(1276647885))), CStr(vRs.Value(StringResources.GetCachedString(1276647699))), CStr(vRs.Value(StringResources.GetCachedString(1276648922))), StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1275670901) & NORRARA.Formatacao.FormatEx(CStr(vRs.Value(StringResources.GetCachedString(1276647716))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(10) & StringResources.GetCachedString(1276486754) & NORRARA.Formatacao.FormatEx(CStr(vRs.Value(StringResources.GetCachedString(1276647899))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(15) & StringResources.GetCachedString(1276486678) & NORRARA.Formatacao.Formata_CEP(CStr(vRs.Value(StringResources.GetCachedString(1276647729))), False) & Space(10) & StringResources.GetCachedString(1275670866) & vRs.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
            ' Document line: one field goes through Formata_CPF, and another is appended as read.
            vTexto &= StringResources.GetCachedString(1275674305) & NORRARA.Formatacao.Formata_CPF(CStr(vRs.Value(StringResources.GetCachedString(1276837341)))) & Space(20) & StringResources.GetCachedString(1275674328) & vRs.Value(StringResources.GetCachedString(1276837128)) & StringResources.GetCachedString(1276644135)
            ' Starts a line with one value padded to 13 characters. The next statement continues
            ' the same line.
            vTexto &= StringResources.GetCachedString(1275807383) & NORRARA.Formatacao.ImpEsp(CStr(vRs.Value(StringResources.GetCachedString(1275796142))), 13, NORRARA.Formatacao.IEsp.Esquerda, 2) & StringResources.GetCachedString(1275807470)
            ' Continues the line with two values padded to 10 characters; the second is trimmed
            ' first.
            vTexto &= NORRARA.Formatacao.ImpEsp(CStr(vRs.Value(StringResources.GetCachedString(1276837247))), 10, NORRARA.Formatacao.IEsp.Esquerda, 2) & StringResources.GetCachedString(1275807438) & NORRARA.Formatacao.ImpEsp(Trim(CStr(vRs.Value(StringResources.GetCachedString(1276836542)))), 10, NORRARA.Formatacao.IEsp.Esquerda, 2)
            ' A date part is added only when the flag field reads as exactly 1. In all cases the
            ' line is closed with the line break.
            vTexto &= If(Val(vRs.Value(StringResources.GetCachedString(1276905660))) = 1, StringResources.GetCachedString(1275807455) & CStr(vRs.ValueDate(StringResources.GetCachedString(1275796113))) & StringResources.GetCachedString(1275807287), String.Empty) & StringResources.GetCachedString(1276644135)
            ' A rule of 134 dots separates records. The HTML branch replaces it when the page is
            ' flushed.
            vTexto &= New String("."c, 134) & StringResources.GetCachedString(1276644135)
            ' Counts the block as 7 lines, one per line break appended above. If lines are added
            ' to or removed from the block, this count has to change with them.
            vLinhas += 7
            ' Advances the popup by one step per record.
            AppSession.ProgressPopup.Update(-1, String.Empty, False)
            vRs.MoveNext()
        Loop

        ' After the loop, HTML output becomes a single paginated page built from all the page
        ' fragments, with one report header.
        If vImpDestino = NORRARA.Visual.ModosImpressao.Html Then
            My.Forms.PrintPreviewForm.AddPage(NORRARA.XHtml.GeraHtmlPaginadoTabela(StringResources.GetCachedString(1275803980), vSubTitulo, String.Empty, vHtml.ToString(), ReportHelper.BuildReportHeader(StringResources.GetCachedString(1275803980), vSubTitulo, True, -1, True, True, True, False, False, Nothing), 1, True, False, String.Empty, 8, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), String.Empty), String.Empty, True, False)
        End If
        ' Hides the popup on the normal path. The error handler hides it as well, since an error
        ' can occur after it was shown.
        vHtml = Nothing
        AppSession.ProgressPopup.Hide(True)
        vRs = Nothing
        Exit Sub

' Besides showing the error, this handler closes the popup and releases the recordset, so neither
' stays around after a failure part-way through.
Trata_Erro:
        Dim vErro As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(vErro, String.Empty)
        AppSession.ProgressPopup.Hide(True)
        vRs = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Opens the form linked to the code in edNumero. If the open call returns True, the code is
    ''' copied into that form's CodeBox so it shows the same record.
    ''' </summary>
    Public Sub lbConvenio_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbConvenio.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm12, False, False, True, True, StringResources.GetCachedString(1276645505), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditForm12.CodeBox.Text = edNumero.Text
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change of edNumero, including changes from the lookup dialog, and reads one
    ''' field of one record. The key is passed through Val, so text that is not a number looks up
    ''' code 0.
    ''' </summary>
    Private Sub edNumero_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles edNumero.TextChanged
        edConvNome.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276789296), StringResources.GetCachedString(1276644309) & CStr(Val(edNumero.Text)), False)
    End Sub

    ''' <summary>
    ''' Opens the record of the double-clicked grid row in CustomerForm2. Any error raised while
    ''' doing so is ignored.
    ''' </summary>
    Private Sub fgPanorama_DblClick(ByVal pLinha As Integer, ByVal pColuna As Integer) Handles fgPanorama.DblClick
        ' Errors from opening the form or reading the cell are ignored until On Error GoTo 0 at
        ' the end of the method.
        On Error Resume Next
        ' A negative row number just opens the form without passing a code.
        If pLinha < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            ' Types 0 to 4 fill the grid, so the first column of the current row is copied into
            ' CodeBox. It reads fgPanorama.Row rather than pLinha.
            Select Case Val(cbTipoServico.Text)
                Case 0, 1, 2, 3, 4
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        My.Forms.CustomerForm2.CodeBox.Text = fgPanorama.TextMatrix(fgPanorama.Row, 0)
                    End If
                ' Type 5 (Sintetico) never fills the grid. The grid may still hold rows from an
                ' earlier report, so no code is copied from it.
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        ' Restores normal error handling before the method returns.
        On Error GoTo 0
    End Sub

End Class
