' Lists orders from a joined query in a grid, filtered by company code, employee code and a
' delivery-date range, and colours delivery dates by how close they are. A row is opened in a
' different shared session editor depending on the type value in its column 10. The action menu
' runs a batch: each checked row is loaded into one hidden RecordForm6 and saved once per month
' for the chosen number of months, each time with a later end date and a month-based description.
' Changing any filter hides the grid behind a notice label until the search runs again. Initialize
' does its setup once unless a refresh is asked for, and field values saved on closing are
' restored there.
Partial Public Class BatchGenerationForm

    ''' <summary>
    ''' Set at the end of Initialize. While it is True, a call without pRefresh leaves the grid,
    ''' combo and date pickers as they are.
    ''' </summary>
    Private initialized As Boolean

    Public Sub New()

        ' Esta chamada é requerida pelo Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Reads the current grid row and branches on the number in column 10. Each known type checks
    ''' view permission under its own first resource key, then shows or activates the shared session
    ''' editor and copies key columns of the row into its boxes. A Row below zero means no
    ''' selection, and nothing happens.
    ''' </summary>
    Private Sub OpenSelectedRecord()
        Dim vRowGrid As Int32 = GridRegistros.Row
        If vRowGrid >= 0 Then
            ' Val turns the cell text into a number, so an empty or non-numeric cell gives 0 and
            ' takes the first branch. Types 3, 5, 8 to 11 and anything above 12 reach the Case
            ' Else message.
            Select Case Val(GridRegistros.TextMatrix(vRowGrid, 10))
                Case 0
                    ' Only the first resource key differs between branches. The second key and
                    ' DialogMode.View are shared, so each type is gated by its own permission
                    ' before any form is shown.
                    If AccessControl.CheckAccess(StringResources.GetCachedString(1276643792), StringResources.GetCachedString(1276644140), DialogMode.View, True, String.Empty, False) Then
                        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm10, False, False, True, True, String.Empty, 0, DialogResult.None) Then
                            ' Type 0 passes only the code from column 2. The code box is filled
                            ' and no load call follows here.
                            AppHost.AppSession.RecordEditForm10.GetClientCodeBox.Text = GridRegistros.TextMatrix(vRowGrid, 2)
                        End If
                    End If

                Case 1
                    If AccessControl.CheckAccess(StringResources.GetCachedString(1276643613), StringResources.GetCachedString(1276644140), DialogMode.View, True, String.Empty, False) Then
                        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm3, False, False, True, True, String.Empty, 0, DialogResult.None) Then
                            ' Product (column 1) and record code (column 2) are both set before
                            ' LoadRecord is called, so the load sees both values.
                            AppHost.AppSession.RecordEditForm3.GetProductCodeBox.Text = GridRegistros.TextMatrix(vRowGrid, 1)
                            AppHost.AppSession.RecordEditForm3.GetRecordCodeBox.Text = GridRegistros.TextMatrix(vRowGrid, 2)
                            AppHost.AppSession.RecordEditForm3.LoadRecord()
                        End If
                    End If
                Case 2
                    If AccessControl.CheckAccess(StringResources.GetCachedString(1276643702), StringResources.GetCachedString(1276644140), DialogMode.View, True, String.Empty, False) Then
                        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm6, False, False, True, True, String.Empty, 0, DialogResult.None) Then
                            ' Uses the same mapping as GenerateRecords applies to its hidden
                            ' RecordForm6: column 1 to notes, column 3 to search, column 2 to
                            ' description. Both paths therefore load the same record for a row.
                            AppHost.AppSession.RecordForm6.GetNotesTextBox.Text = GridRegistros.TextMatrix(vRowGrid, 1)
                            AppHost.AppSession.RecordForm6.GetSearchTextBox.Text = GridRegistros.TextMatrix(vRowGrid, 3)
                            AppHost.AppSession.RecordForm6.GetDescriptionTextBox.Text = GridRegistros.TextMatrix(vRowGrid, 2)
                            AppHost.AppSession.RecordForm6.LoadRecord()
                        End If
                    End If
                Case 4
                    If AccessControl.CheckAccess(StringResources.GetCachedString(1276643653), StringResources.GetCachedString(1276644140), DialogMode.View, True, String.Empty, False) Then
                        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordMaintenanceForm8, False, False, True, True, String.Empty, 0, DialogResult.None) Then
                            ' Type 4 passes only column 2.
                            AppHost.AppSession.RecordMaintenanceForm8.GetCodeBox.Text = GridRegistros.TextMatrix(vRowGrid, 2)
                        End If
                    End If
                Case 12
                    If AccessControl.CheckAccess(StringResources.GetCachedString(1276645601), StringResources.GetCachedString(1276644140), DialogMode.View, True, String.Empty, False) Then
                        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEntryForm2, False, False, True, True, String.Empty, 0, DialogResult.None) Then
                            ' Type 12 passes only column 2, like types 0 and 4.
                            AppHost.AppSession.RecordEntryForm2.GetCodeBox.Text = GridRegistros.TextMatrix(vRowGrid, 2)
                        End If
                    End If
                Case 6
                    If AccessControl.CheckAccess(StringResources.GetCachedString(1276647086), StringResources.GetCachedString(1276644140), DialogMode.View, True, String.Empty, False) Then
                        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.EntryForm, False, False, True, True, String.Empty, 0, DialogResult.None) Then
                            ' Type 6 takes its series from column 14 and its account code from
                            ' column 2.
                            AppHost.AppSession.EntryForm.seriesBox.Text = GridRegistros.TextMatrix(vRowGrid, 14)
                            AppHost.AppSession.EntryForm.accountCodeBox.Text = GridRegistros.TextMatrix(vRowGrid, 2)
                        End If
                    End If
                Case 7
                    If AccessControl.CheckAccess(StringResources.GetCachedString(1276647040), StringResources.GetCachedString(1276644140), DialogMode.View, True, String.Empty, False) Then
                        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.DocumentEntryForm, False, False, True, True, String.Empty, 0, DialogResult.None) Then
                            ' Type 7 needs four values: columns 12, 13 and 14, plus column 2 as
                            ' the target code.
                            AppHost.AppSession.DocumentEntryForm.CodigoDocBox.Text = GridRegistros.TextMatrix(vRowGrid, 12)
                            AppHost.AppSession.DocumentEntryForm.SerieDocBox.Text = GridRegistros.TextMatrix(vRowGrid, 13)
                            AppHost.AppSession.DocumentEntryForm.NumeroBox.Text = GridRegistros.TextMatrix(vRowGrid, 14)
                            AppHost.AppSession.DocumentEntryForm.CodigoAlvoBox.Text = GridRegistros.TextMatrix(vRowGrid, 2)
                        End If
                    End If
                Case Else
                    NORRARA.Geral.MsgBox("Tipo de Pedido não implementado", MsgBoxStyle.Exclamation, String.Empty)
            End Select

        End If
    End Sub

    Private Sub BtnMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnMenu.Click
        ' Single-entry popup menu. The returned tag is trimmed and lower-cased before matching,
        ' and any other reply falls through the Select without action.
        Dim m As New NORRARA.Visual.PopUpMenu With {.Title = "Ações"}
        m.AddMenu("Base de pedidos", "base de pedidos", False, False, True, True)
        Dim PopResp As String = m.ShowPopupMenu(BtnMenu)
        Select Case LCase(Trim(PopResp))
            Case "base de pedidos"
                GenerateRecords()
        End Select
    End Sub

    Private Sub BtnPesqRapidaCodigo1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPesqRapidaCodigo1.Click
        ' The lookup writes straight into TxtCodigo1. Its TextChanged handler then refreshes the
        ' description and hides the grid.
        FormStateHelpers.ShowLookupDialog("Selecione uma Empresa", TxtCodigo1, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub BtnPesqRapidaCodigo2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPesqRapidaCodigo2.Click
        FormStateHelpers.ShowLookupDialog("Selecione um Funcionário", TxtCodigo2, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Apart from the reload at the end of GenerateRecords, this button is the only path that fills
    ''' the grid.
    ''' </summary>
    Private Sub BtnPesquisar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPesquisar.Click
        LoadGrid()
    End Sub

    ''' <summary>
    ''' Any edit to either date hides the grid until the search is run again, so results never sit
    ''' beside filters they were not built from.
    ''' </summary>
    Private Sub DtpPeriodoInicio_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DtpPeriodoInicio.TextChanged
        ShowGridMessage(True)
    End Sub

    Private Sub DtpPeriodoFim_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DtpPeriodoFim.TextChanged
        ShowGridMessage(True)
    End Sub

    ''' <summary>
    ''' Registers the window with the main form, then calls Initialize(False). On first load
    ''' initialized is False, so the full setup runs.
    ''' </summary>
    Private Sub BatchGenerationForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276945963), 0)
        AppHost.AppSession.MainForm.UpdateWindowList(Text, Me.Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' FormClosing has already saved the field values by the time this runs. The window-list entry
    ''' is updated before the form is disposed.
    ''' </summary>
    Private Sub BatchGenerationForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainForm.UpdateWindowList(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the grid's context menu and its 16 columns. The order of the SetCol calls fixes the
    ''' indexes that OpenSelectedRecord, LoadGrid and GenerateRecords read, and it follows the
    ''' numbered columns of the query in LoadGrid. For example, column 5 is the date type used for
    ''' the delivery date, and column 10 holds the type used for dispatch.
    ''' </summary>
    Public Sub Initialize(Optional ByVal pRefresh As Boolean = False)
        If pRefresh OrElse Not initialized Then
            GridRegistros.ClearRows()
            GridRegistros.AutoRedraw = True
            GridRegistros.AllowMenus = True
            ' The second AddMenu argument is the tag handed to GridRegistros_MenuClick. That
            ' handler trims and lower-cases the tag and compares it against the same resource or
            ' literal, so each tag must already be lower-case to match.
            GridRegistros.AddMenu(StringResources.GetCachedString(1276615734), StringResources.GetCachedString(1276615703), String.Empty)
            GridRegistros.AddMenuSep()
            GridRegistros.AddMenu(StringResources.GetCachedString(1276607820), "selecionar todos", String.Empty)
            GridRegistros.AddMenu(StringResources.GetCachedString(1276607139), "remover seleção todos", String.Empty)
            GridRegistros.AddMenuSep()
            GridRegistros.AddMenu(StringResources.GetCachedString(1276450503), "localizar", String.Empty)
            GridRegistros.AddMenu(StringResources.GetCachedString(1276450336), "localizar próximo", String.Empty)
            ' Column 0 is the checkbox that CheckAll, CheckCount and CellChecked all address by
            ' index 0.
            GridRegistros.SetCol(StringResources.GetCachedString(1276864486), String.Empty, NORRARA.Visual.TiposDados.tdCheckBox, False, 0, False, Nothing, False)
            GridRegistros.SetCol(StringResources.GetCachedString(1276916672), String.Empty, NORRARA.Visual.TiposDados.tdString, True, 0, False, Nothing, False)
            GridRegistros.SetCol(StringResources.GetCachedString(1276823479), String.Empty, NORRARA.Visual.TiposDados.tdString, True, 0, False, Nothing, False)
            GridRegistros.SetCol("Prospect", String.Empty, NORRARA.Visual.TiposDados.tdNumeric, True, 0, False, Nothing, False)
            GridRegistros.SetCol(StringResources.GetCachedString(1276542360), String.Empty, NORRARA.Visual.TiposDados.tdString, True, 0, False, Nothing, False)
            GridRegistros.SetCol(StringResources.GetCachedString(1276921529), StringResources.GetCachedString(1276833962), NORRARA.Visual.TiposDados.tdDate, True, 0, False, Nothing, False)
            GridRegistros.SetCol(StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1276617198), NORRARA.Visual.TiposDados.tdDecimal, True, 0, False, Nothing, False)
            ' ColAlign(6) and ColAlign(7) refer to the two decimal columns, so each must come
            ' after the SetCol that creates its column.
            GridRegistros.ColAlign(6) = HorizontalAlignment.Right
            GridRegistros.SetCol(StringResources.GetCachedString(1276133158), StringResources.GetCachedString(1276617198), NORRARA.Visual.TiposDados.tdDecimal, True, 0, False, Nothing, False)
            GridRegistros.ColAlign(7) = HorizontalAlignment.Right
            GridRegistros.SetCol(StringResources.GetCachedString(1276821868), String.Empty, NORRARA.Visual.TiposDados.tdString, True, 0, False, Nothing, False)
            GridRegistros.SetCol(StringResources.GetCachedString(1276515911), String.Empty, NORRARA.Visual.TiposDados.tdString, True, 0, False, Nothing, False)
            GridRegistros.SetCol(StringResources.GetCachedString(1276617212), String.Empty, NORRARA.Visual.TiposDados.tdString, True, 0, False, Nothing, False)
            GridRegistros.SetCol(StringResources.GetCachedString(1276617169), StringResources.GetCachedString(1276833962), NORRARA.Visual.TiposDados.tdDate, True, 0, False, Nothing, False)
            GridRegistros.SetCol(StringResources.GetCachedString(1276870051), String.Empty, NORRARA.Visual.TiposDados.tdString, True, 0, False, Nothing, False)
            GridRegistros.SetCol(StringResources.GetCachedString(1276616995), String.Empty, NORRARA.Visual.TiposDados.tdString, True, 0, False, Nothing, False)
            GridRegistros.SetCol(StringResources.GetCachedString(1276870083), String.Empty, NORRARA.Visual.TiposDados.tdString, True, 0, False, Nothing, False)
            GridRegistros.SetCol(StringResources.GetCachedString(1276819533), String.Empty, NORRARA.Visual.TiposDados.tdString, True, 0, False, Nothing, False)
            GridRegistros.AllowInsertRemoveRows = False
            ' The end date is text built from RetornaUltimoDiaMes for today, the current month and
            ' the current year, joined with a resource separator and parsed by CDate. CDate
            ' follows the current culture, so the day, month and year order of this text has to
            ' match it.
            DtpPeriodoFim.Value = CDate(NORRARA.DataHora.RetornaUltimoDiaMes(Today) & StringResources.GetCachedString(1276685616) & Month(Today) & StringResources.GetCachedString(1276685616) & Year(Today))
            ' The start date uses a resource string as its day part and the current month and
            ' year.
            DtpPeriodoInicio.Value = CDate(StringResources.GetCachedString(1276828391) & Month(Today) & StringResources.GetCachedString(1276685616) & Year(Today))
            ' GenerateRecords rejects the first item and takes the type from Val of the selected
            ' text. A text starting with 1 asks for a month count, and one whose leading number is
            ' 0, or that has no leading number, generates a single month.
            CmbTipo.Items.Clear()
            CmbTipo.Items.Add(StringResources.GetCachedString(1276617005))
            CmbTipo.Items.Add(StringResources.GetCachedString(1276616963))
            CmbTipo.Items.Add(StringResources.GetCachedString(1276616986))
            ' Index 0 is the entry GenerateRecords refuses. LoadFormFields runs afterwards and may
            ' replace this default with the value saved at the last close.
            CmbTipo.SelectedIndex = 0
            ' Binds each numeric code box to its quick-search button and its lookup link.
            TxtCodigo1.Configura(NORRARA.Visual.TiposDados.tdNumeric, BtnPesqRapidaCodigo1, LnkPesquisaCodigo1, 0, False)
            TxtCodigo2.Configura(NORRARA.Visual.TiposDados.tdNumeric, BtnPesqRapidaCodigo2, LnkPesquisaCodigo2, 0, False)
            FormStateHelpers.LoadFormFields(Me, String.Empty)
            ' Hides the grid after the fields are restored, so nothing is shown until the first
            ' search.
            ShowGridMessage(True)
            initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Stores the field values that Initialize restores through LoadFormFields on the next open.
    ''' </summary>
    Private Sub BatchGenerationForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        FormStateHelpers.SaveFormFields(Me, String.Empty)
    End Sub

#Region "Menu Visualizar"

    Private Sub GridRegistros_MenuClick(ByVal pRow As Integer, ByVal pCol As Integer, ByVal vMenuClick As String) Handles GridRegistros.MenuClick
        ' The tag is trimmed and lower-cased first, so the resource compared in the first case
        ' must itself be lower-case and free of surrounding spaces to match.
        Select Case LCase(Trim(vMenuClick))
            Case StringResources.GetCachedString(1276615703)
                OpenSelectedRecord()

            Case "selecionar todos"
                ' The form is disabled and the wait cursor shown while CheckAll ticks every row of
                ' column 0. Both are restored afterwards.
                Me.Enabled = False
                NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
                GridRegistros.CheckAll(0, True)
                NORRARA.Visual.Forms.Cursor()
                Me.Enabled = True

            Case "remover seleção todos"
                Me.Enabled = False
                NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
                GridRegistros.CheckAll(0, False)
                NORRARA.Visual.Forms.Cursor()
                Me.Enabled = True

            Case "localizar"
                ' The boolean argument is the only difference between the two find entries.
                GridRegistros.FindText(False, String.Empty)
            Case "localizar próximo"
                GridRegistros.FindText(True, String.Empty)

        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Opens the full session editor with "Selecione uma Empresa" as its title argument, and
    ''' preloads it with the code currently typed.
    ''' </summary>
    Public Sub OnLookupCodigo1LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkPesquisaCodigo1.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, "Selecione uma Empresa", 0, DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm5.GetCodeBox.Text = TxtCodigo1.Text
        End If
    End Sub

    Public Sub OnLookupCodigo2LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkPesquisaCodigo2.LinkClicked
        ' Opens the category lookup with the current employee code, passing "Selecione um
        ' Funcionário" as the title argument.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CategoryLookupForm, False, False, True, True, "Selecione um Funcionário", 0, DialogResult.None) Then
            AppHost.AppSession.CategoryLookupForm.CodeTextBox.Text = TxtCodigo2.Text
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row does the same as the first context-menu entry.
    ''' </summary>
    Private Sub GridRegistros_DblClick(ByVal pRow As Integer, ByVal pCol As Integer) Handles GridRegistros.DblClick
        OpenSelectedRecord()
    End Sub

    ''' <summary>
    ''' Builds the statement from the filters, fills the grid through AddSql and then marks near or
    ''' overdue delivery dates. Any runtime error jumps to TrataErro, which re-enables the form.
    ''' </summary>
    Private Sub LoadGrid()
        On Error GoTo TrataErro
        ' The form is disabled while GenerateRecords or a select-all runs, so a search started
        ' then is ignored. GenerateRecords re-enables the form before it triggers its final
        ' search.
        If Me.Enabled = False Then Exit Sub

        ShowGridMessage(False)

        Dim X As Int32, strSQL As String
        Dim SVazio As Boolean, SNVazio As Boolean, dtdif As Long

        ' SVazio is fixed at True and SNVazio at False, so of the last two optional criteria only
        ' the first resource string is appended.
        SVazio = True
        SNVazio = False

        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)

        strSQL = String.Empty
        ' Appended after the built statement, behind a resource separator, as a further sort key
        ' on the order date.
        Dim vOrdem As String = " ,sasite_pedido.sasite_pedidodata "
        ' Both code filters are added only when Val of the box is non-zero. For example,
        ' TxtCodigo1 holding 15 adds "AND sasite_pedido.sasite_pedidoempcod = 15", while a blank
        ' box adds nothing. The delivery-date bounds come from CDataDB. For type-6 rows, columns
        ' 11 and 12 fall back to the budget's values when the negotiation value is empty or NULL,
        ' and column 13 is filled only when emp_estademp is 0.
        strSQL = "SELECT 
    sasite_pedido.sasite_pedidocod AS id,        --0
    sasite_pedido.sasite_pedidopedirocod AS pedidocod,  --1
    sasite_pedido.sasite_pedidopedtipo AS pedtipo,    --2
    sasite_pedido.sasite_pedidorotinterno AS acessadacod,    --3
    sasite_pedido.sasite_pedidoreferencia AS ped_referencia,        --4
    sasite_pedido.sasite_pedidoentregadata AS ep_entregadata,    --5
    sasite_ordprev.sasite_ordprevsituacao AS prev_situacao,    --6
    sasite_pedido.sasite_pedidodata AS ped_datain,    --7
    sasite_peditem.sasite_peditemchave AS peditemchave,    --8
    sasite_peditem.sasite_peditemqtde AS peditemqtde,    --9
    sasitecod.sasite_site_tipocod AS acesso_tipo,--10
    CASE
        WHEN sasite_pedido.sasite_pedidopedtipocod = 6 THEN 
            CASE
                WHEN orc_negociacao.orc_negocont = '' OR orc_negociacao.orc_negocont IS NULL 
                THEN CAST(orc_orc.orc_orcrecod AS VARCHAR)
                ELSE CAST(orc_negociacao.orc_negocont AS VARCHAR)
            END 
        ELSE '' 
    END 
    AS forncod, --11
        CASE
        WHEN sasite_pedido.sasite_pedidopedtipocod = 6 THEN 
            CASE
                WHEN forn.cadoppessoa = '' OR forn.cadoppessoa IS NULL  
                THEN CAST(forn2.cadoppessoa AS VARCHAR)
                ELSE CAST(forn.cadoppessoa AS VARCHAR)
            END 
        ELSE '' 
    END 
    AS forncodid, --12
    CASE
        WHEN sasite_pedido.sasite_pedidopedtipocod = 6 THEN
            CASE    
            WHEN orc_relcext.emp_estademp = 0 THEN CAST(reg.reg_regcod as varchar(100))
                            ELSE ''
                        END
        ELSE CAST(reg.reg_regcod as varchar(100))
    END
    as serv_local, --13
   sasite_pedido.sasite_pedidopedirocod as pedirocod, --14
   sasite_pedido.sasite_pedidocentrocusto as pedcentrocusto --15
FROM
    dbo.sasite_pedido
INNER JOIN
    dbo.sasitecod ON sasitecod.sasitecodcod = sasite_pedido.sasite_pedidositecod
LEFT JOIN
    dbo.sasite_peditem ON sasite_peditem.sasite_peditempedidocod = sasite_pedido.sasite_pedidocod
LEFT JOIN
    dbo.sasite_ordprev ON sasite_ordprev.sasite_ordprevcod = sasite_pedido.sasite_pedidoordprevcod
LEFT JOIN
    dbo.orc_orc ON orc_orc.orc_orcctr = sasite_peditem.sasite_peditemchave
LEFT JOIN
    dbo.orc_relcext ON orc_relcext.orc_relcexcod = orc_orc.orc_orcrelcextcod
LEFT JOIN
    dbo.orc_negociacao ON orc_negociacao.orc_negococod = sasite_peditem.sasite_peditemchave
LEFT JOIN
    dbo.ddireg ON ddireg.emp_estademp = sasite_pedido.sasite_pedidornpcr AND
        ddireg.res_resusu = sasite_pedido.sasite_pedidorepcod AND
        ddireg.reg_regcod = sasite_pedido.sasite_pedidoregcod
LEFT JOIN
  dbo.reg ON orc_relcext.reg_regcodte = reg.reg_regcod
  LEFT JOIN
    dbo.forn ON forn.cadoppessoa = orc_negociacao.orc_negocont
  LEFT JOIN
    dbo.forn as forn2 ON forn2.cadoppessoa = orc_orc.orc_orcrecod" & AppSession.GetDatabase().MontaCriteriosSql(
                     " WHERE sasitecod.sasite_site_tipocod = " & 0 &
                     StringResources.GetCachedString(1276645201) &
                     If(Val(TxtCodigo1.Text) <> 0, " AND sasite_pedido.sasite_pedidoempcod = " & Val(TxtCodigo1.Text), String.Empty) &
                     If(Val(TxtCodigo2.Text) <> 0, " AND sasite_pedido.sasite_pedidorepcod = " & Val(TxtCodigo2.Text), String.Empty) &
                     " AND sasite_pedido.sasite_pedidoentregadata BETWEEN " & AppSession.GetDatabase().CDataDB(DtpPeriodoInicio.Value, True) & " AND " & AppSession.GetDatabase().CDataDB(DtpPeriodoFim.Value, True) &
                     " AND sasite_pedido.sasite_pedidofaso >= " & 99 &
                     " AND sasite_pedido.sasite_pedidofaso >= " & 98 &
                     StringResources.GetCachedString(1276644595) &
                     If(SVazio And Not SNVazio, StringResources.GetCachedString(1276620725), String.Empty) &
                     If(SNVazio And Not SVazio, StringResources.GetCachedString(1276620691), String.Empty),
                     True) &
                 " ORDER BY " & 2

        ' The separator and the order-date sort from vOrdem are appended after the criteria block
        ' built above.
        strSQL = strSQL & StringResources.GetCachedString(1276644595) & vOrdem
        ' The database object is fetched, used by AddSql, then stored back with SetDatabase.
        Dim vBase As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        GridRegistros.AddSql(vBase, strSQL, False, True, False)
        AppSession.SetDatabase(vBase)

        ' Skips rows whose column 8 is 1. For the rest, dtdif is the number of days from today to
        ' the delivery date in column 5. With today being the 10th, a delivery on the 5th gives -5
        ' and the 10th gives 0, both coloured LightCoral. The 15th gives 5 and turns yellow, and
        ' the 20th gives 10 and is left unchanged.
        For X = 0 To GridRegistros.Rows - 1
            If Val(GridRegistros.TextMatrix(X, 8)) <> 1 Then
                If IsDate(GridRegistros.TextMatrix(X, 5)) Then
                    ' Today is the first argument, so future dates give positive day counts.
                    dtdif = DateDiff(DateInterval.Day, Date.Today, CDate(GridRegistros.TextMatrix(X, 5)))
                    If dtdif <= 0 Then
                        GridRegistros.CellBackColor(X, 5) = Color.LightCoral 'Os itens em atraso vão ficar em vermelho.
                    ElseIf dtdif <= 7 Then
                        GridRegistros.CellBackColor(X, 5) = Color.Yellow 'Os itens com previsão de conclusão próxima vão ficar em amarelo.
                    End If
                End If
            End If
        Next

        ' Puts the current cell on the first row and first column only when the query returned
        ' rows.
        If GridRegistros.Rows > 0 Then
            GridRegistros.Row = 0
            GridRegistros.Col = 0
        End If

        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor()

        ' Keeps the success path out of the error handler below.
        Exit Sub

TrataErro:

        ' Shows the exception, then restores the enabled state, the cursor and AutoRedraw so the
        ' form is not left locked after a failed query.
        NORRARA.Geral.ExibeErros(Err.GetException)

        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor()
        GridRegistros.AutoRedraw = True
    End Sub

    Private Sub TxtCodigo2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCodigo2.TextChanged
        ' Looks up res_resnome in ddires_Usu, using a resource criterion followed by Val of the
        ' code. A blank box queries with 0. The grid is then hidden because the filter changed.
        TxtDescricaoCodigo2.Text = AppSession.GetDatabase().TBLerCampoTabela("ddires_Usu", "res_resnome", StringResources.GetCachedString(1276644309) & Val(TxtCodigo2.Text), False)
        ShowGridMessage(True)
    End Sub

    Private Sub TxtCodigo1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCodigo1.TextChanged
        ' Same pattern as TxtCodigo2, reading emp_razsocemp from ddiemp for the company code.
        TxtDescricaoCodigo1.Text = AppSession.GetDatabase().TBLerCampoTabela("ddiemp", "emp_razsocemp", StringResources.GetCachedString(1276644309) & Val(TxtCodigo1.Text), False)
        ShowGridMessage(True)
    End Sub

    ''' <summary>
    ''' Swaps between the notice label and the grid with its menu button. DoEvents lets the change
    ''' paint before slow work, such as the query in LoadGrid, begins.
    ''' </summary>
    Private Sub ShowGridMessage(ByVal pShow As Boolean)
        If pShow Then
            LblAviso.Visible = True
            GridRegistros.Visible = False
            BtnMenu.Visible = False
        Else
            LblAviso.Visible = False
            GridRegistros.Visible = True
            GridRegistros.AutoRedraw = True
            BtnMenu.Visible = True
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Needs insert permission on the same resource key that OpenSelectedRecord's type-2 branch
    ''' checks for view. It then refuses the first combo item and an empty selection of checked
    ''' rows. If Val of the combo text is neither 0 nor 1, vQtde keeps its default of 0 and checked
    ''' rows only advance the progress bar.
    ''' </summary>
    Private Sub GenerateRecords()
        Dim frm As RecordForm6
        Dim vLinha As Integer, vMes As Integer
        Dim vData As Date
        Dim vQtde As Integer
        Dim vTexto As String
        Dim vSeq As Short

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643702), StringResources.GetCachedString(1276644140), DialogMode.Insert, True, StringResources.GetCachedString(1276456731), False) Then
            If CmbTipo.Text = StringResources.GetCachedString(1276617005) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276620798), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(CmbTipo, True, True)
                Exit Sub
            End If
            If GridRegistros.CheckCount(0) <= 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276620585), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(GridRegistros, True, True)
                Exit Sub
            End If

            Select Case Val(CmbTipo.Text)
                Case 1
                    vTexto = String.Empty
                    If Not NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1276620651), StringResources.GetCachedString(1276620621), vTexto, 2, NORRARA.Visual.TiposDados.tdNumeric, False, String.Empty) Then
                        NORRARA.Visual.Forms.Foco(CmbTipo, True, True)
                        Exit Sub
                    End If
                    vQtde = CInt(Val(vTexto))
                    ' Accepts 1 to 84. An empty entry (Val gives 0), 0, or 85 and above shows the
                    ' message and returns focus to the combo.
                    If vQtde <= 0 Or vQtde > 84 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276620006), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(CmbTipo, True, True)
                        Exit Sub
                    End If
                Case 0
                    vQtde = 1
            End Select

            If NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276619819), MsgBoxStyle.OkOnly, String.Empty) Then
                ' One hidden RecordForm6 instance, separate from the session's RecordForm6 that
                ' OpenSelectedRecord shows, is reused for every row and month and closed at the
                ' end.
                frm = New RecordForm6()
                frm.Initialize(False)
                frm.Visible = False
                Me.Enabled = False
                NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
                GridRegistros.Visible = False
                ' The outer progress bar is sized to the checked-row count and advances once per
                ' checked row. Show2 resets the inner bar to vQtde steps, one per month.
                AppSession.ProgressPopup.Show(GridRegistros.CheckCount(0), String.Empty, StringResources.GetCachedString(1276644627), True, True)
                For vLinha = 0 To GridRegistros.Rows - 1
                    If GridRegistros.CellChecked(vLinha, 0) Then
                        AppSession.ProgressPopup.Update(-1, String.Empty, False)
                        AppSession.ProgressPopup.Show2(vQtde, String.Empty)
                        For vMes = 1 To vQtde
                            AppSession.ProgressPopup.Update2(-1, False, String.Empty)
                            ' The row's record is reloaded at the start of each month pass. vMes
                            ' is then added to the end date the load leaves in the picker, so each
                            ' pass counts its months from that value.
                            frm.GetNotesTextBox.Text = GridRegistros.TextMatrix(vLinha, 1)
                            frm.GetSearchTextBox.Text = GridRegistros.TextMatrix(vLinha, 3)
                            frm.GetDescriptionTextBox.Text = GridRegistros.TextMatrix(vLinha, 2)
                            frm.LoadRecord()
                            Application.DoEvents()
                            vData = frm.GetEndDatePicker.Value
                            ' Keeps the day of the base date and takes the month and year from the
                            ' base plus vMes months. For a base of 31 January and vMes 1, day 31
                            ' with February fails IsDate, so the next line uses
                            ' RetornaUltimoDiaMes for the shifted month as the day instead.
                            vTexto = vData.Day & StringResources.GetCachedString(1276685616) & Month(DateAdd(DateInterval.Month, vMes, vData)) & StringResources.GetCachedString(1276685616) & Year(DateAdd(DateInterval.Month, vMes, vData))
                            If Not IsDate(vTexto) Then
                                vTexto = NORRARA.DataHora.RetornaUltimoDiaMes(DateAdd(DateInterval.Month, vMes, vData)) & StringResources.GetCachedString(1276685616) & Month(DateAdd(DateInterval.Month, vMes, vData)) & StringResources.GetCachedString(1276685616) & Year(DateAdd(DateInterval.Month, vMes, vData))
                            End If
                            vData = CDate(vTexto)
                            frm.GetLockButton.Checked = True
                            ' The description becomes the abbreviated month name, a resource
                            ' separator and the year, in upper case, for example a month
                            ' abbreviation followed by 2024.
                            frm.GetDescriptionTextBox.Text = (MonthName(vData.Month, True) & StringResources.GetCachedString(1276641573) & vData.Year).ToUpper()
                            ' While a record with the same notes, search value and description
                            ' exists, a separator and a sequence number 2, 3, ... are added. The
                            ' name is rebuilt from the base each time, so suffixes do not pile up.
                            ' Single quotes are doubled so the text can sit inside an SQL literal.
                            vSeq = 2
                            Do While AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276710652), StringResources.GetCachedString(1276870961) & Replace(frm.GetNotesTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645067) & Val(frm.GetSearchTextBox.Text) & StringResources.GetCachedString(1276456434) & Replace(frm.GetDescriptionTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))
                                frm.GetDescriptionTextBox.Text = (MonthName(vData.Month, True) & StringResources.GetCachedString(1276641573) & vData.Year).ToUpper() & StringResources.GetCachedString(1276641573) & vSeq
                                vSeq += 1
                            Loop
                            Application.DoEvents()
                            ' Each generated record runs from today to the computed month date.
                            frm.GetStartDatePicker.Value = Today
                            frm.GetEndDatePicker.Value = vData
                            ' SetPeriodTitle is called only when the checkbox is ticked.
                            If chk_ExibirOrdemPreenchidasConcluidas.Checked Then
                                frm.SetPeriodTitle()
                            End If
                            ' Unlocks the form and clears its history grid. Saved is reset before
                            ' SaveClick runs, so the check that follows reflects only this save,
                            ' and IsProcessing is set first.
                            frm.GetLockButton.Checked = False
                            frm.GetHistoryGrid.ClearRows()
                            frm.Saved = False
                            frm.IsProcessing = True
                            frm.SaveClick(Nothing, Nothing)
                            ' A failed save shows columns 2 and 4 of the row, and the loop
                            ' continues with the next month and row.
                            If Not frm.Saved Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276620215) & GridRegistros.TextMatrix(vLinha, 2) & StringResources.GetCachedString(1276118517) & GridRegistros.TextMatrix(vLinha, 4) & StringResources.GetCachedString(1276620263), MsgBoxStyle.Exclamation, String.Empty)
                            End If
                        Next
                    End If
                Next
                ' Closes the hidden form, hides the progress popup and re-enables this form before
                ' calling the search handler. The grid reloads because LoadGrid's Enabled check
                ' now passes.
                frm.Close()
                frm = Nothing
                AppSession.ProgressPopup.Hide(True)
                Me.Enabled = True
                NORRARA.Visual.Forms.Cursor()
                NORRARA.Visual.Forms.Foco(Me, True, True)
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276620246), MsgBoxStyle.Information, String.Empty)
                BtnPesquisar_Click(BtnPesquisar, New EventArgs())
            End If
        End If
    End Sub

End Class
