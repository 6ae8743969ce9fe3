' Builds a settings form's combo boxes, grid, tab set and icon list view, and uses the session's
' feature flags to decide which controls, tabs and list entries appear. Fixed lists come from
' cached strings, and a few items append values read from AccountingRules. Each combo filled by
' Items.Add, and the list view, is cleared before it is refilled, so a forced rerun rebuilds them;
' the grid's columns and rows are added only on a first run. The icon list is filled before the
' list view so entries can name their images by key. Items are sorted and columns sized only after
' the last entry is in, and LoadSettings runs after all controls are prepared.
Imports NORRARA.Licencas.Lorrania
Imports NORRARA.Visual

Partial Public NotInheritable Class SettingsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs its setup only once. A later call does nothing unless emergencia is True, which forces
    ''' the setup to run again, keeping the grid columns and rows already added by a completed run.
    ''' _isInitialized is set only as the last step, so if any step
    ''' throws, the next call repeats everything from the start.
    ''' </summary>
    Public Sub Initialize(Optional ByVal emergencia As Boolean = False)
        ' With the default emergencia of False, a second call returns here once _isInitialized is
        ' True. Every combo box filled below by Items.Add is cleared first, so a forced rerun
        ' replaces those lists instead of appending duplicates to them.
        If Not emergencia And _isInitialized Then Exit Sub
        Me.cboVariacao.Items.Clear()
        ' The fixed entry goes in before the field names, so index 0 always selects it rather than
        ' a field name. The list also has one valid item even when GetFieldNames yields an empty
        ' collection.
        Me.cboVariacao.Items.Add(StringResources.GetCachedString(1276992719))
        Dim vv As String
        For Each vv In AccountingRules.GetFieldNames()
            Me.cboVariacao.Items.Add(vv)
        Next
        Me.cboVariacao.SelectedIndex = 0

        ' Each fixed combo below is cleared, refilled and then set to index 0. At least one item
        ' must be added before that assignment, because setting SelectedIndex 0 on an empty
        ' ComboBox throws ArgumentOutOfRangeException.
        Me.cboTipoCNPJ.Items.Clear()
        ' cboTipoCNPJ, cboIestipo, cboIsenta and cboSexo all start with the same cached string, so
        ' their first entry has the same text.
        Me.cboTipoCNPJ.Items.Add(StringResources.GetCachedString(1276992734))
        Me.cboTipoCNPJ.Items.Add(StringResources.GetCachedString(1276992558))
        Me.cboTipoCNPJ.Items.Add(StringResources.GetCachedString(1276992542))
        Me.cboTipoCNPJ.SelectedIndex = 0

        Me.cboIestipo.Items.Clear()
        Me.cboIestipo.Items.Add(StringResources.GetCachedString(1276992734))
        Me.cboIestipo.Items.Add(StringResources.GetCachedString(1276992590))
        Me.cboIestipo.Items.Add(StringResources.GetCachedString(1276992953))
        Me.cboIestipo.SelectedIndex = 0

        Me.cboIsenta.Items.Clear()
        Me.cboIsenta.Items.Add(StringResources.GetCachedString(1276992734))
        ' Each entry joins a cached prefix to a value read from AccountingRules during this call.
        ' A forced rerun therefore shows the values current at that moment, not those read on the
        ' first run.
        Me.cboIsenta.Items.Add(StringResources.GetCachedString(1276993002) & AccountingRules.ReadConfiguredLabelD())
        Me.cboIsenta.Items.Add(StringResources.GetCachedString(1276993009) & AccountingRules.GetDefaultUnitCode())
        Me.cboIsenta.Items.Add(StringResources.GetCachedString(1276993020) & AccountingRules.GetDefaultUnitName())
        Me.cboIsenta.Items.Add(StringResources.GetCachedString(1276992971) & AccountingRules.ReadConfiguredLabelA())
        Me.cboIsenta.Items.Add(StringResources.GetCachedString(1276992982) & AccountingRules.ReadConfiguredLabelB())
        Me.cboIsenta.Items.Add(StringResources.GetCachedString(1276992989) & AccountingRules.ReadConfiguredLabelC())
        ' cboSexo receives the same seven entries, in the same order, as cboIsenta, built from the
        ' same prefixes and the same reads. Neither combo gets a SelectedIndex in this method, and
        ' Items.Clear leaves a ComboBox at SelectedIndex -1, so both start with no selection
        ' unless other code sets one.
        Me.cboSexo.Items.Clear()
        Me.cboSexo.Items.Add(StringResources.GetCachedString(1276992734))
        Me.cboSexo.Items.Add(StringResources.GetCachedString(1276993002) & AccountingRules.ReadConfiguredLabelD())
        Me.cboSexo.Items.Add(StringResources.GetCachedString(1276993009) & AccountingRules.GetDefaultUnitCode())
        Me.cboSexo.Items.Add(StringResources.GetCachedString(1276993020) & AccountingRules.GetDefaultUnitName())
        Me.cboSexo.Items.Add(StringResources.GetCachedString(1276992971) & AccountingRules.ReadConfiguredLabelA())
        Me.cboSexo.Items.Add(StringResources.GetCachedString(1276992982) & AccountingRules.ReadConfiguredLabelB())
        Me.cboSexo.Items.Add(StringResources.GetCachedString(1276992989) & AccountingRules.ReadConfiguredLabelC())

        Me.cboIMotivoDesativacao.Items.Clear()
        Me.cboIMotivoDesativacao.Items.Add(StringResources.GetCachedString(1276949062))
        Me.cboIMotivoDesativacao.Items.Add(StringResources.GetCachedString(1276949075))
        Me.cboIMotivoDesativacao.Items.Add(StringResources.GetCachedString(1276949080))
        Me.cboIMotivoDesativacao.Items.Add(StringResources.GetCachedString(1276949414))
        Me.cboIMotivoDesativacao.SelectedIndex = 0

        Me.cboCrm.Items.Clear()
        ' Six entries are always added and index 0 is selected, even when the check below hides
        ' cboCrm, so the combo's contents never depend on that check.
        Me.cboCrm.Items.Add(StringResources.GetCachedString(1276992808))
        Me.cboCrm.Items.Add(StringResources.GetCachedString(1276992879))
        Me.cboCrm.Items.Add(StringResources.GetCachedString(1276992178))
        Me.cboCrm.Items.Add(StringResources.GetCachedString(1276992241))
        Me.cboCrm.Items.Add(StringResources.GetCachedString(1276992052))
        Me.cboCrm.Items.Add(StringResources.GetCachedString(1276992123))
        Me.cboCrm.SelectedIndex = 0
        ' vvv() is compared both with 3 here and with EdicoesQuadatro.Profissional further down. The
        ' combo and its label are always shown or hidden together.
        If AppSession.Session.FeatureFlags.vvv() >= 3 Then
            Me.cboCrm.Visible = True
            Me.lblCrm.Visible = True
        Else
            Me.cboCrm.Visible = False
            Me.lblCrm.Visible = False
        End If
        ' myd is called with four different argument pairs in this method, and each call is a
        ' separate evaluation. This (False, False) pair also decides cboCnae's visibility and one
        ' list entry further down, so when it returns False here the four tabs are hidden, and the
        ' later calls, if they give the same answer, hide the combo and skip that entry.
        If Not AppSession.Session.FeatureFlags.myd(False, False) Then
            Forms.OcultaTab(Me.tbcDadosMain, Me.LogTab)
            Forms.OcultaTab(Me.tbcDadosMain, Me.PluginsTab)
            Forms.OcultaTab(Me.tbcDadosMain, Me.tbpFiscal)
            Forms.OcultaTab(Me.tbcDadosMain, Me.tbpTipoFederal)
        End If
        ' The same myo flag later gates five list entries, so hiding tbpMotorista goes together
        ' with leaving those entries out.
        If Not AppSession.Session.FeatureFlags.myo() Then
            Forms.OcultaTab(Me.tbcDadosMain, Me.tbpMotorista)
        End If
        ' The panel is visible when at least one of the three flags behind the controls below
        ' holds: cboIsexo follows vvw, cboParentesco follows myf, and cboIEstadoCivil and lblIrg
        ' follow vvy. For example, vvw False, myf True and vvy False show the panel, and of these
        ' controls only cboParentesco.
        Me.pnlAmigavel.Visible = AppSession.Session.FeatureFlags.vvw() OrElse AppSession.Session.FeatureFlags.myf() OrElse AppSession.Session.FeatureFlags.vvy()
        Me.cboIsexo.Visible = AppSession.Session.FeatureFlags.vvw()
        Me.cboIEstadoCivil.Visible = AppSession.Session.FeatureFlags.vvy()
        Me.cboParentesco.Visible = AppSession.Session.FeatureFlags.myf()
        Me.lblIrg.Visible = AppSession.Session.FeatureFlags.vvy()
        ' Columns are set only while _isInitialized is False, so a forced rerun does not call
        ' SetCol again on the grid. That gives fifteen columns. Column 0 is a TextBox column with
        ' an empty second argument and True as the fourth. The other fourteen are Percentual
        ' columns that share one second string and pass False.
        If Not _isInitialized Then
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276989914), String.Empty, TiposDados.TextBox, True, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992446), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992404), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992486), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992496), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992450), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992460), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992478), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992296), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992314), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992260), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992278), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992352), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992370), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
            Me.tblParentes.SetCol(StringResources.GetCachedString(1276992380), StringResources.GetCachedString(1276992392), TiposDados.Percentual, False, 0, False, Nothing, False)
        End If
        ' Set on every run, outside the guard that protects the columns and rows.
        Me.tblParentes.AllowInsertRemoveRows = False
        ' Same (False, False) test as the tab hiding above. When it fails, those tabs were hidden,
        ' and here cboCnae and its label are hidden as well.
        If AppSession.Session.FeatureFlags.myd(False, False) Then
            Me.cboCnae.Visible = True
            Me.lblCNAE.Visible = True
        Else
            Me.cboCnae.Visible = False
            Me.lblCNAE.Visible = False
        End If
        ' The combo is filled on every run, whether the test above showed it or hid it.
        Forms.MontaListaColecao(Me.cboCnae, AccountingRules.GetSourceTables(), False, StringResources.GetCachedString(1276644933))
        Dim r As Integer
        ' Rows are added only on a first run, matching the column guard, and the grid ends with
        ' eight rows.
        If Not _isInitialized Then
            ' Each pass adds two rows. Both use the same prefix and the loop number, which & turns
            ' into its digits, followed by one of two suffixes. For y = 2 the grid gets prefix +
            ' "2" + first suffix, then prefix + "2" + second suffix, so the rows run 1A, 1B, 2A,
            ' 2B and so on up to 4B.
            For y As Integer = 1 To 4
                ' The value AddRow returns is the row that SetValue then writes, always in column
                ' 0, the TextBox column.
                r = Me.tblParentes.AddRow()
                Me.tblParentes.SetValue(r, 0, StringResources.GetCachedString(1276992334) & y & StringResources.GetCachedString(1276992347))
                r = Me.tblParentes.AddRow()
                Me.tblParentes.SetValue(r, 0, StringResources.GetCachedString(1276992334) & y & StringResources.GetCachedString(1276991654))
            Next
        End If
        ' Fifteen controls get TiposDados.Inteiro with the same remaining arguments.
        ' btnAposentadorias, the last one, is the only control here configured with
        ' TiposDados.Moeda.
        Me.btnNumLoja.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.btnNomeLoja.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.btnNCC.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.btnNomeCartao.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.btnCartaoCredito.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.btnNumLojaBens.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.btnNomeLojaBens.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.PathTextBox.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.btnNomeCartaoBens.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.btnCartaoCreditoBens.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.TimeoutTextBox.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.btnContasBens.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.btnContasAplicacoes.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.btnValorExtra1.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.btnValorExtra2.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
        Me.btnAposentadorias.Configura(TiposDados.Moeda, Nothing, Nothing, 0, False)
        ' Runs after every OcultaTab call above, so the restore works on the tab set left after
        ' hiding.
        FormStateHelpers.RestoreSelectedTab(Me.tbcDadosMain)
        ' Both combos hold Integer items, not strings. EncodingComboBox gets 0 to 4 (five items)
        ' and DriverComboBox gets 0 to 7 (eight items). Because each item equals its position,
        ' SelectedIndex 3 means SelectedItem 3, and index 0 is selected for both.
        Me.EncodingComboBox.Items.Clear()
        Me.DriverComboBox.Items.Clear()
        Dim h, m As Integer
        For h = 0 To 4
            Me.EncodingComboBox.Items.Add(h)
        Next
        For m = 0 To 7
            Me.DriverComboBox.Items.Add(m)
        Next
        Me.EncodingComboBox.SelectedIndex = 0
        Me.DriverComboBox.SelectedIndex = 0
        ' The list view drops its image lists before IconList is cleared and resized. They are
        ' attached again after the columns are rebuilt and before any item is added, so each item
        ' resolves its image key against the refilled list.
        Me.EntriesList.SmallImageList = Nothing
        Me.EntriesList.LargeImageList = Nothing
        Me.IconList.Images.Clear()
        ' ImageSize is set before any image is added, so every icon loaded below is held at 32 by
        ' 32.
        Me.IconList.ImageSize = New System.Drawing.Size(32, 32)
        ' Each image is stored under the same cached string used to load it. That key is what
        ' EntriesList.Items.Add later passes as its imageKey argument; an entry naming a key that
        ' is not in this list would show no image.
        Me.IconList.Images.Add(StringResources.GetCachedString(1276645390), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276645390), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276646610), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276646610), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276643792), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276643792), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276646202), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276646202), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276645433), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276645433), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276657190), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276657190), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276656103), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276656103), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276646021), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276646021), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276646129), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276646129), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276658591), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276658591), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276643617), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276643617), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276646325), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276646325), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276673354), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276673354), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276646232), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276646232), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276643738), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276643738), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276648123), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276648123), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276643613), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276643613), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276646869), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276646869), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276673106), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276673106), 0))
        Me.IconList.Images.Add(StringResources.GetCachedString(1276672331), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276672331), 0))

        ' Two columns: an item's Text fills the first, and the single sub-item added to it fills
        ' the second.
        Me.EntriesList.Columns.Clear()
        Me.EntriesList.Columns.Add(StringResources.GetCachedString(1276991661))
        Me.EntriesList.Columns.Add(StringResources.GetCachedString(1276672639))
        Me.EntriesList.View = System.Windows.Forms.View.Details
        Me.EntriesList.LargeImageList = Me.IconList
        Me.EntriesList.SmallImageList = Me.IconList
        ' Cleared after the image lists are reattached, so a rerun starts from an empty list and
        ' keeps no entry from an earlier run.
        Me.EntriesList.Items.Clear()
        ' The Add(key, text, imageKey) overload names each item by its key, which the string
        ' indexer further down looks up. It also returns the new item, so its one sub-item can be
        ' chained on directly.
        Me.EntriesList.Items.Add(StringResources.GetCachedString(1276991616), StringResources.GetCachedString(1276991722), StringResources.GetCachedString(1276645390)).SubItems.Add(StringResources.GetCachedString(1276675641))
        Me.EntriesList.Items.Add(StringResources.GetCachedString(1276991489), StringResources.GetCachedString(1276991589), StringResources.GetCachedString(1276646232)).SubItems.Add(StringResources.GetCachedString(1276671940))
        Me.EntriesList.Items.Add(StringResources.GetCachedString(1276991875), StringResources.GetCachedString(1276991975), StringResources.GetCachedString(1276646325)).SubItems.Add(StringResources.GetCachedString(1276668124))
        ' Entries are added in blocks gated by feature flags. Their insertion order does not set
        ' the display order, because the list is sorted by item text once the last entry is in.
        If AppSession.Session.FeatureFlags.myd(False, False) Then
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276991750), StringResources.GetCachedString(1276991863), StringResources.GetCachedString(1276673354)).SubItems.Add(StringResources.GetCachedString(1276673448))
        End If
        ' myd(True, True) is tested three times in separate places, each adding different entries,
        ' so if the flag gives the same answer each time, all of those entries appear together or
        ' none do.
        If AppSession.Session.FeatureFlags.myd(True, True) Then
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276995229), StringResources.GetCachedString(1276995272), StringResources.GetCachedString(1276643738)).SubItems.Add(StringResources.GetCachedString(1276662113))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276995193), StringResources.GetCachedString(1276995507), StringResources.GetCachedString(1276673106)).SubItems.Add(StringResources.GetCachedString(1276673198))
        End If
        Me.EntriesList.Items.Add(StringResources.GetCachedString(1276995565), StringResources.GetCachedString(1276995366), StringResources.GetCachedString(1276673106)).SubItems.Add(StringResources.GetCachedString(1276673198))
        Me.EntriesList.Items.Add(StringResources.GetCachedString(1276995435), StringResources.GetCachedString(1276995415), StringResources.GetCachedString(1276646202)).SubItems.Add(StringResources.GetCachedString(1276673365))
        If AppSession.Session.FeatureFlags.myd(True, True) Then
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276994741), StringResources.GetCachedString(1276994711), StringResources.GetCachedString(1276646202)).SubItems.Add(StringResources.GetCachedString(1276673365))
        End If
        ' The largest gated block. The myq entries inside it are added only when both myd(True,
        ' False) and myq hold, while the two myq entries further down need only myq.
        If AppSession.Session.FeatureFlags.myd(True, False) Then
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276994814), StringResources.GetCachedString(1276994600), StringResources.GetCachedString(1276646202)).SubItems.Add(StringResources.GetCachedString(1276652773))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276994657), StringResources.GetCachedString(1276994630), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276995060), StringResources.GetCachedString(1276994848), StringResources.GetCachedString(1276657190)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276994943), StringResources.GetCachedString(1276994221), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276994259), StringResources.GetCachedString(1276994051), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276994173), StringResources.GetCachedString(1276994485), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276994361), StringResources.GetCachedString(1276994411), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276993696), StringResources.GetCachedString(1276993674), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276993572), StringResources.GetCachedString(1276993559), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276993970), StringResources.GetCachedString(1276993945), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276993825), StringResources.GetCachedString(1276993810), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276993919), StringResources.GetCachedString(1276997285), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276997264), StringResources.GetCachedString(1276997322), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276997174), StringResources.GetCachedString(1276997222), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276997203), StringResources.GetCachedString(1276997508), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276997412), StringResources.GetCachedString(1276997400), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            ' Repeats two of the three flags behind pnlAmigavel: vvw or myf adds this entry, and
            ' vvy adds the next one.
            If AppSession.Session.FeatureFlags.vvw() OrElse AppSession.Session.FeatureFlags.myf() Then
                Me.EntriesList.Items.Add(StringResources.GetCachedString(1276996790), StringResources.GetCachedString(1276996757), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            End If
            If AppSession.Session.FeatureFlags.vvy() Then
                Me.EntriesList.Items.Add(StringResources.GetCachedString(1276996860), StringResources.GetCachedString(1276996649), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            End If
            If AppSession.Session.FeatureFlags.myq() Then
                Me.EntriesList.Items.Add(StringResources.GetCachedString(1276996708), StringResources.GetCachedString(1276996699), StringResources.GetCachedString(1276658591)).SubItems.Add(StringResources.GetCachedString(1276658309))
                ' Items(key) returns the first item with that name, here the one just added, so
                ' the tooltip lands on it. Two of the later entries keep the ListViewItem returned
                ' by Add instead, which reaches the same item without a lookup.
                Me.EntriesList.Items(StringResources.GetCachedString(1276996708)).ToolTipText = StringResources.GetCachedString(1276996899)
                Me.EntriesList.Items.Add(StringResources.GetCachedString(1276996960), StringResources.GetCachedString(1276996946), StringResources.GetCachedString(1276658591)).SubItems.Add(StringResources.GetCachedString(1276658309))
                Me.EntriesList.Items(StringResources.GetCachedString(1276996960)).ToolTipText = StringResources.GetCachedString(1276996340)
                Me.EntriesList.Items.Add(StringResources.GetCachedString(1276996308), StringResources.GetCachedString(1276996100), StringResources.GetCachedString(1276658591)).SubItems.Add(StringResources.GetCachedString(1276658309))
                Me.EntriesList.Items(StringResources.GetCachedString(1276996308)).ToolTipText = StringResources.GetCachedString(1276996586)
                Dim itm As ListViewItem = Me.EntriesList.Items.Add(StringResources.GetCachedString(1276996569), StringResources.GetCachedString(1276996357), StringResources.GetCachedString(1276658591))
                itm.SubItems.Add(StringResources.GetCachedString(1276658309))
                itm.ToolTipText = StringResources.GetCachedString(1276995798)
                Me.EntriesList.Items.Add(StringResources.GetCachedString(1276995641), StringResources.GetCachedString(1276995680), StringResources.GetCachedString(1276658591)).SubItems.Add(StringResources.GetCachedString(1276658309))
                Dim itm2 As ListViewItem = Me.EntriesList.Items.Add(StringResources.GetCachedString(1276995992), StringResources.GetCachedString(1276996043), StringResources.GetCachedString(1276658591))
                itm2.SubItems.Add(StringResources.GetCachedString(1276658309))
                itm2.ToolTipText = StringResources.GetCachedString(1276995923)
            End If
            ' These last ten entries of the block are added whatever myq returned, as long as
            ' myd(True, False) held.
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276999405), StringResources.GetCachedString(1276999204), StringResources.GetCachedString(1276657190)).SubItems.Add(StringResources.GetCachedString(1276653847))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276999611), StringResources.GetCachedString(1276999656), StringResources.GetCachedString(1276657190)).SubItems.Add(StringResources.GetCachedString(1276653847))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276999443), StringResources.GetCachedString(1276999548), StringResources.GetCachedString(1276657190)).SubItems.Add(StringResources.GetCachedString(1276653847))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276998839), StringResources.GetCachedString(1276998814), StringResources.GetCachedString(1276657190)).SubItems.Add(StringResources.GetCachedString(1276653847))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276998696), StringResources.GetCachedString(1276998676), StringResources.GetCachedString(1276657190)).SubItems.Add(StringResources.GetCachedString(1276653847))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276999085), StringResources.GetCachedString(1276999063), StringResources.GetCachedString(1276657190)).SubItems.Add(StringResources.GetCachedString(1276998924))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276999024), StringResources.GetCachedString(1276999002), StringResources.GetCachedString(1276657190)).SubItems.Add(StringResources.GetCachedString(1276652773))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276998341), StringResources.GetCachedString(1276998178), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276998227), StringResources.GetCachedString(1276998584), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276998654), StringResources.GetCachedString(1276998441), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
        End If
        If AppSession.Session.FeatureFlags.myd(False, True) Then
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276998474), StringResources.GetCachedString(1276997804), StringResources.GetCachedString(1276657190)).SubItems.Add(StringResources.GetCachedString(1276653847))
        End If
        If AppSession.Session.FeatureFlags.myq() Then
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276997862), StringResources.GetCachedString(1276997838), StringResources.GetCachedString(1276656103)).SubItems.Add(StringResources.GetCachedString(1276655789))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276997656), StringResources.GetCachedString(1276997752), StringResources.GetCachedString(1276656103)).SubItems.Add(StringResources.GetCachedString(1276655789))
        End If
        ' When mym holds, four entries are added and the edition check is skipped. Only when mym
        ' is False and vvv equals EdicoesQuadatro.Profissional is the single alternative entry
        ' added; otherwise neither is.
        If AppSession.Session.FeatureFlags.mym() Then
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276998074), StringResources.GetCachedString(1276998118), StringResources.GetCachedString(1276646021)).SubItems.Add(StringResources.GetCachedString(1276669876))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1276997935), StringResources.GetCachedString(1276997913), StringResources.GetCachedString(1276646021)).SubItems.Add(StringResources.GetCachedString(1276669876))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1277001378), StringResources.GetCachedString(1277001351), StringResources.GetCachedString(1276646129)).SubItems.Add(StringResources.GetCachedString(1276669140))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1277001424), StringResources.GetCachedString(1277001272), StringResources.GetCachedString(1276646129)).SubItems.Add(StringResources.GetCachedString(1276669140))
        ElseIf AppSession.Session.FeatureFlags.vvv() = EdicoesQuadatro.Profissional Then
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1277001328), StringResources.GetCachedString(1277001304), StringResources.GetCachedString(1276646021)).SubItems.Add(StringResources.GetCachedString(1276673365))
        End If
        If AppSession.Session.FeatureFlags.myd(True, True) Then
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1277001660), StringResources.GetCachedString(1277001715), StringResources.GetCachedString(1276646610)).SubItems.Add(StringResources.GetCachedString(1276718242))
        End If
        ' The only test in this method that calls myc rather than myd.
        If AppSession.Session.FeatureFlags.myc(True, True) Then
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1277001475), StringResources.GetCachedString(1277001599), StringResources.GetCachedString(1276643613)).SubItems.Add(StringResources.GetCachedString(1277000892))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1277000855), StringResources.GetCachedString(1277000956), StringResources.GetCachedString(1276643613)).SubItems.Add(StringResources.GetCachedString(1277000892))
        End If
        ' Same myo flag that decides above whether tbpMotorista stays visible.
        If AppSession.Session.FeatureFlags.myo() Then
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1277000708), StringResources.GetCachedString(1277000809), StringResources.GetCachedString(1276646869)).SubItems.Add(StringResources.GetCachedString(1276653497))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1277001127), StringResources.GetCachedString(1277001109), StringResources.GetCachedString(1276646869)).SubItems.Add(StringResources.GetCachedString(1276653497))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1277001171), StringResources.GetCachedString(1277001020), StringResources.GetCachedString(1276646869)).SubItems.Add(StringResources.GetCachedString(1276653497))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1277001030), StringResources.GetCachedString(1277000372), StringResources.GetCachedString(1276646869)).SubItems.Add(StringResources.GetCachedString(1276653497))
            Me.EntriesList.Items.Add(StringResources.GetCachedString(1277000386), StringResources.GetCachedString(1277000232), StringResources.GetCachedString(1276646869)).SubItems.Add(StringResources.GetCachedString(1276653497))
        End If
        ' Added on every run, whatever the flags.
        Me.EntriesList.Items.Add(StringResources.GetCachedString(1277000304), StringResources.GetCachedString(1277000277), StringResources.GetCachedString(1276672331)).SubItems.Add(StringResources.GetCachedString(1276981384))
        ' Ascending sorting orders items by their Text, so an entry's position depends on its
        ' text, not on where it was added above. Sort() applies that order to the complete set.
        Me.EntriesList.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.EntriesList.Sort()

        ' Item text cannot be edited in place, so the labels stay as built here and the sort order
        ' stays valid.
        Me.EntriesList.LabelEdit = False
        ' Sized after the last item and the sort, so each column fits the widest text actually
        ' present; sizing earlier would fit only a partial list.
        Me.EntriesList.AutoResizeColumns(System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)

        ' Visibility is set before the CheckedChanged handler runs below.
        Me.CacheCheck.Visible = AppSession.Session.FeatureFlags.myl()
        ' Both handlers are called directly, with their control as sender and a new EventArgs, so
        ' their effects apply to the current selection and check state now rather than waiting for
        ' the next change event. They run after all lists are filled and before LoadSettings.
        Me.cboNascEstado_SelectedIndexChanged(Me.cboNascEstado, New EventArgs)
        Me.CacheCheck_CheckedChanged(Me.CacheCheck, New EventArgs)

        Me.Tm.Configura(TiposDados.TextBox, Nothing, Nothing, 50, False)
        Me.Tm.AtivaTimer(500)

        ' Called only after every combo, grid, tab and list entry above has been prepared, so it
        ' works on controls that are already filled.
        Me.LoadSettings()

        _isInitialized = True

    End Sub
End Class
