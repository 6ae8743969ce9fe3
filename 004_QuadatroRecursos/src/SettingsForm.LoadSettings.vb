' Fills the settings form from stored configuration and keeps some of its controls consistent with
' each other. LoadSettings reads encoding, driver and a default flag from one database query, and
' fills the decimals grid with one query per cell. It then reads many session field values, each
' by a section and a key, into checkboxes, text boxes and combo boxes. After some checkboxes are
' set, it calls their CheckedChanged handlers directly so that dependent controls match the loaded
' values. The other members save the selected tab on close, copy grid cells across alternate
' columns, show path fields one after another as the previous one gets text, and highlight list
' entries that match a filter.
Imports NORRARA
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class SettingsForm
    Inherits Form

    'Insere as informações da tela

#Region "Metodo LoadSettings"
    Private Sub LoadSettings()
        ' Any error jumps to tratar, which reports it and resumes at the statement after the one
        ' that failed, so one bad value does not stop the rest of the form from loading.
        On Error GoTo tratar
        Dim rs As Dados.Recordset = Nothing
        Dim cp As Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276958560)
        Dim ms As String = String.Empty
        ' A positive return from TBExecutaSql is taken as a row found, and rs is then read by
        ' field name; ms receives any message from the call.
        If cp.TBExecutaSql(sql, rs, ms, True, String.Empty, False) > 0 Then
            ' The stored numeric code is looked up among the combo items, and the index found
            ' becomes the selection; Val turns empty or non-numeric text into 0.
            EncodingComboBox.SelectedIndex = Visual.Forms.LocalizaItemCombo(EncodingComboBox, Val(rs.Value(StringResources.GetCachedString(1276990956))), True, True, -1)
            DriverComboBox.SelectedIndex = Visual.Forms.LocalizaItemCombo(DriverComboBox, Val(rs.Value(StringResources.GetCachedString(1276990935))), True, True, -1)
            ' Any nonzero number checks the box, so both 1 and -1 count as on, while empty text
            ' gives 0 and leaves it unchecked.
            DefaultCheck.Checked = Not Val(rs.Value(StringResources.GetCachedString(1277000579))) = 0
        Else
            ' With no row the flag defaults to off, and both combos keep whatever selection they
            ' already had.
            DefaultCheck.Checked = False
        End If
        ' Each grid column is mapped to a query parameter Inc and to a pair of grid columns Aux
        ' and ReAux to write. For example, columns 3 and 4 both give Inc 3 and write columns 3 and
        ' 4, and any column from 13 on gives Inc 1 and writes columns 13 and 14.
        For c As Integer = 2 To Me.DecimalsGrid.Cols - 1
            Dim ReAux As Short, Aux As Short, Inc As Short
            Select Case c
                Case 1, 2
                    Inc = 2 : Aux = 1 : ReAux = 2
                Case 3, 4
                    Inc = 3 : Aux = 3 : ReAux = 4
                Case 5, 6
                    Inc = 4 : Aux = 5 : ReAux = 6
                Case 7, 8
                    Inc = 5 : Aux = 7 : ReAux = 8
                Case 9, 10
                    Inc = 6 : Aux = 9 : ReAux = 10
                Case 11, 12
                    Inc = 7 : Aux = 11 : ReAux = 12
                Case Else
                    Inc = 1 : Aux = 13 : ReAux = 14
            End Select
            ' Cor is reset for every column and rises by one on each odd row, before that row uses
            ' it.
            Dim Cor As Short = 0
            For l As Integer = 0 To Me.DecimalsGrid.Rows - 1
                Dim Zebra As Short
                ' Rows alternate Zebra 2 and 1. Tracing l = 0, 1, 2, 3 gives (Cor, Zebra) = (0,2),
                ' (1,1), (1,2), (2,1), so rows 1 and 2 share Cor 1 and differ only in Zebra.
                If l Mod 2 = 0 Then
                    Zebra = 2
                Else
                    Zebra = 1
                    Cor += 1
                End If
                Dim dbCasas As Dados.BaseDadosX = AppSession.GetDatabase()
                ' The query text is built by joining cached text pieces with the numbers Inc, Cor
                ' and Zebra, so each grid cell pair is loaded by its own query.
                Dim Sel As String = StringResources.GetCachedString(1277000589) & Inc & StringResources.GetCachedString(1277000650) & Cor & StringResources.GetCachedString(1276989803) & Zebra
                ' ms is cleared before each query so that a message left by the previous call is
                ' not carried into this one.
                ms = String.Empty
                If dbCasas.TBExecutaSql(Sel, rs, ms, True, String.Empty, False) > 0 Then
                    ' A Numeros member, named by a cached string, is called late-bound on the
                    ' first field. A result of 0 writes a fixed cached text into the Aux cell, and
                    ' anything else is formatted by DataHora.ConvDecimalHora.
                    If NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276989742))}, Nothing, Nothing, Nothing) = 0 Then
                        Me.DecimalsGrid.SetValue(l, Aux, StringResources.GetCachedString(1276940329))
                    Else
                        Me.DecimalsGrid.SetValue(l, Aux, DataHora.ConvDecimalHora(rs.Value(StringResources.GetCachedString(1276989742)), False, String.Empty, False))
                    End If
                    ' The second field is tested the same way, but a result of 0 leaves the ReAux
                    ' cell empty rather than writing the fixed text.
                    If NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276989752))}, Nothing, Nothing, Nothing) = 0 Then
                        Me.DecimalsGrid.SetValue(l, ReAux, String.Empty)
                    Else
                        Me.DecimalsGrid.SetValue(l, ReAux, DataHora.ConvDecimalHora(rs.Value(StringResources.GetCachedString(1276989752)), False, String.Empty, False))
                    End If
                Else
                    'Preencher com Vazio
                    Me.DecimalsGrid.SetValue(l, Aux, String.Empty)
                    Me.DecimalsGrid.SetValue(l, ReAux, String.Empty)
                End If
                ' rs is released after each row so that the next query fills a fresh recordset.
                rs = Nothing
            Next
            ' After each column pass the grid cursor is put back on row 1, column 1.
            Me.DecimalsGrid.Row = 1
            Me.DecimalsGrid.Col = 1
        Next

        ' Only entries whose Name contains the cached separator are loaded; for them the part
        ' before the separator is the section and the part after it is the key.
        For cont As Integer = 0 To Me.EntriesList.Items.Count - 1
            Dim ModuloAddon As String = Me.EntriesList.Items(cont).Name
            ' InStr returns the position of the separator or 0, and VB treats any nonzero position
            ' as True.
            If InStr(1, ModuloAddon, StringResources.GetCachedString(1276644857)) Then
                Dim smod As Object
                smod = Split(ModuloAddon, StringResources.GetCachedString(1276644857))
                ' ReDim Preserve keeps exactly two parts. A name such as A, separator, B,
                ' separator, C therefore reads section A, key B, and drops C.
                ReDim Preserve smod(1)
                Me.EntriesList.Items(cont).Checked = Not Val(AppSession.Session.FieldValues.ReadValue(smod(0), smod(1))) = 0
            End If
        Next
        ' Unlike most flags here, this one is checked only when the value equals exactly 1; a
        ' stored 2 leaves it unchecked.
        AutoSaveCheck.Checked = (Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990724), StringResources.GetCachedString(1276990742))) = 1)
        ' ValEx falls back to 0 for a value that cannot be read, and the result is shown through
        ' FormatTwoDecimals.
        PathTextBox.Text = ReportHelper.FormatTwoDecimals(Numeros.ValEx(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990724), StringResources.GetCachedString(1276990829)), 0), String.Empty)

        ' These handlers are called by hand so that the controls that depend on these checkboxes
        ' are updated for the state in place at this point.
        Call DefaultCheck_CheckedChanged(DefaultCheck, New EventArgs)
        Call ReadOnlyCheck_CheckedChanged(ReadOnlyCheck, New EventArgs)
        ReadOnlyCheck.Checked = Not Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276990224))) = 0
        ReadOnlyValueTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276990322))
        OptionCheck.Checked = Not Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990283))) = 0
        SyncCheck.Checked = Not Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989608))) = 0
        ' The handler runs after SyncCheck is assigned, so any control it enables or disables
        ' follows the loaded value before the text is filled in.
        Call SyncCheck_CheckedChanged(SyncCheck, New EventArgs)
        SyncValueTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989575))
        MapCheck.Checked = Not Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989665))) = 0
        MapOptionCheck.Checked = Not Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989635))) = 0

        ' These six values come from one section and are shown exactly as stored, with no number
        ' formatting.
        NameTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989483))
        DatabaseTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989496))
        PasswordTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989445))
        UserTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989462))
        PortTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989539))
        HostTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989548))

        ' Numeric settings go through FormatTwoDecimalsMasked, with an empty string as its second
        ' argument.
        TimeoutTextBox.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276673707), StringResources.GetCachedString(1276989561)), String.Empty)
        IntervalTextBox.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276673707), StringResources.GetCachedString(1276989522)), String.Empty)

        SearchCodeTextBox.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276981384), StringResources.GetCachedString(1276989866)), String.Empty)
        CodeTextBox1.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990809)), String.Empty)
        CodeTextBox2.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990130)), String.Empty)
        CodeTextBox3.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990091)), String.Empty)
        CodeTextBox4.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990108)), String.Empty)
        CodeTextBox5.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990196)), String.Empty)

        CodeTextBox6.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990157)), String.Empty)
        CodeTextBox7.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989993)), String.Empty)
        CodeTextBox8.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989955)), String.Empty)
        CodeTextBox9.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989973)), String.Empty)
        CodeTextBox10.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990067)), String.Empty)

        ' CInt(Val(...)) turns the stored text into an integer code before the combo item is
        ' looked up; empty text gives code 0.
        StateComboBox.SelectedIndex = Visual.Forms.LocalizaItemCombo(StateComboBox, CInt(Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276652773), StringResources.GetCachedString(1276990025)))), True, True, -1)
        RegistrationTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276652773), StringResources.GetCachedString(1276990369))
        ' The extra-module fields are loaded only when the feature flag reports the module.
        ' Otherwise these five controls keep the values they already have.
        If AppSession.Session.FeatureFlags.HasExtraModule() Then
            ExtraTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990393))
            OptionComboBox1.SelectedIndex = Visual.Forms.LocalizaItemCombo(OptionComboBox1, Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990361))), True, True, -1)

            OptionComboBox2.SelectedIndex = Visual.Forms.LocalizaItemCombo(OptionComboBox2, Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990448))), True, True, -1)

            OptionComboBox3.SelectedIndex = Visual.Forms.LocalizaItemCombo(OptionComboBox3, Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990410))), True, True, -1)

            OptionComboBox4.SelectedIndex = Visual.Forms.LocalizaItemCombo(OptionComboBox4, Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990255))), True, True, -1)
        End If

        ' Expiration and access flags come from AccessChecker, not from the session field values.
        ExpirationTextBox.Text = AccessChecker.CheckExpirationWarning()
        AdminAccessCheck.Checked = AccessChecker.HasAdminAccess()
        ManagerAccessCheck.Checked = AccessChecker.HasManagerAccess()
        UserAccessCheck.Checked = AccessChecker.HasUserAccess()
        PrimaryConfigTextBox.Text = AccessChecker.ReadPrimaryConfig()
        SecondaryConfigTextBox.Text = AccessChecker.ReadSecondaryConfig()

        ' As with the auto-save flag, only an exact 1 checks the printer option.
        Me.PrinterCheck.Checked = (Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276642587), StringResources.GetCachedString(1276642664))) = 1)
        Me.PrinterCodeTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276642587), StringResources.GetCachedString(1276642624))
        Me.PrinterSerialTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276642587), StringResources.GetCachedString(1276642640))

        ' The stored printer password is passed through DeCriptoGenerico of a new Cripto instance
        ' before it is shown, unlike the plain text values above.
        Me.PrinterPasswordTextBox.Text = New Seguranca.Cripto().DeCriptoGenerico(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276642587), StringResources.GetCachedString(1276641959)))
        PrinterTypeComboBox.SelectedIndex = Visual.Forms.LocalizaItemCombo(PrinterTypeComboBox, Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276642587), StringResources.GetCachedString(1276641972))), True, True, -1)
        LabelCodeTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276642587), StringResources.GetCachedString(1276993250))

        CompressCheck.Checked = Not Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276981384), StringResources.GetCachedString(1276989887))) = 0
        ' The handler is called between the two assignments, so CompressCheck's dependent controls
        ' are set before SearchTextBox is filled.
        Call CompressCheck_CheckedChanged(CompressCheck, New EventArgs)
        SearchTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276981384), StringResources.GetCachedString(1276989850))

        CacheCheck.Checked = Not Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276685390), StringResources.GetCachedString(1276685404))) = 0
        DebugCheck.Checked = Not Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276685390), StringResources.GetCachedString(1276685754))) = 0
        TraceCheck.Checked = Not Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276685390), StringResources.GetCachedString(1276685708))) = 0
        ' The four path boxes read the same key from four different sections.
        LogPathTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276685390), StringResources.GetCachedString(1276685793))
        PluginPathTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276993143), StringResources.GetCachedString(1276685793))
        SecondaryPathTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276993099), StringResources.GetCachedString(1276685793))
        TertiaryPathTextBox.Text = AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276993119), StringResources.GetCachedString(1276685793))
        ' The cache handler runs only after all four paths are loaded, so it sees their final
        ' values.
        Call CacheCheck_CheckedChanged(CacheCheck, New EventArgs)

        FormatComboBox.SelectedIndex = Visual.Forms.LocalizaItemCombo(FormatComboBox, Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276993459), StringResources.GetCachedString(1276993416))), True, True, -1)
        UnitComboBox.SelectedIndex = Visual.Forms.LocalizaItemCombo(UnitComboBox, Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276653646), StringResources.GetCachedString(1276993438))), True, True, -1)

        ' The normal path ends here, so the error block below runs only when an error jumps to it.
        rs = Nothing
        Exit Sub
tratar:
        ' ExibeErros shows the exception with an empty extra text, and Resume Next returns to the
        ' statement after the one that failed.
        Geral.ExibeErros(Err.GetException, String.Empty)
        Resume Next
        rs = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' The selected tab of OptionsTabControl is saved whenever the form closes, for whatever reason
    ''' it closes.
    ''' </summary>
    Private Sub HandleFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormStateHelpers.SaveSelectedTab(OptionsTabControl)
    End Sub

#Region "Metodo Colunas da Tela"
    ''' <summary>
    ''' The cell at (Linha, Coluna) is copied into every second column from Coluna + 2 up to Cols -
    ''' 3. With 15 columns and Coluna 1 it fills columns 3, 5, 7, 9 and 11, and a negative row or
    ''' column does nothing.
    ''' </summary>
    Private Sub CopyGridCells(ByVal Linha As Integer, ByVal Coluna As Integer, ByVal Visivel As Boolean)
        If Linha >= 0 AndAlso Coluna >= 0 Then
            Dim c As Integer
            For c = Coluna + 2 To DecimalsGrid.Cols - 3 Step 2
                DecimalsGrid.SetValue(Linha, c, DecimalsGrid.TextMatrix(Linha, Coluna))
            Next
        End If
    End Sub

#End Region


    Private Sub UpdateFieldVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Whitespace-only text counts as empty. In that case the plugin path field is hidden, its
        ' browse button is disabled, and its text is cleared so that
        ' UpdateSecondaryFieldVisibility also sees it as empty when it runs.
        If Trim(LogPathTextBox.Text) = String.Empty Then
            PluginPathLabel.Visible = False
            PluginPathTextBox.Visible = False
            PluginPathTextBox.Text = String.Empty
            BrowseButton.Visible = False
            BrowseButton.Enabled = False
            Exit Sub
        Else
            PluginPathLabel.Visible = True
            PluginPathTextBox.Visible = True
            ' The browse button appears and is enabled only when the current database reports
            ' Info.Tipo = 0; otherwise the path can only be typed.
            BrowseButton.Visible = AppSession.GetDatabase().Info.Tipo = 0
            BrowseButton.Enabled = AppSession.GetDatabase().Info.Tipo = 0
        End If
    End Sub

    ''' <summary>
    ''' Pressing Delete clears the whole search text, not just the selected characters.
    ''' </summary>
    Private Sub ClearOnDeleteKey(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            SearchTextBox.Text = String.Empty
        End If
    End Sub

#Region "LinkLabels Geral"

    Private Sub ShowVersionInfo(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' The message box shows the same text that GetDisplayText returns.
        MsgBox(GetDisplayText)
    End Sub

    ''' <summary>
    ''' Because the function is Shared, other code can get this text without a form instance.
    ''' </summary>
    Public Shared Function GetDisplayText() As String
        Return StringResources.GetCachedString(1277000670)
    End Function
#End Region

    Private Sub UpdateSecondaryFieldVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This is the next step of the same chain. The secondary path is shown only while the
        ' plugin path has text, and it is cleared when hidden.
        If Trim(PluginPathTextBox.Text) = String.Empty Then
            SecondaryPathLabel.Visible = False
            SecondaryPathTextBox.Visible = False
            SecondaryPathTextBox.Text = String.Empty
            SecondaryBrowseButton.Visible = False
            SecondaryBrowseButton.Enabled = False
            Exit Sub
        Else
            SecondaryPathLabel.Visible = True
            SecondaryPathTextBox.Visible = True
            SecondaryBrowseButton.Visible = AppSession.GetDatabase().Info.Tipo = 0
            SecondaryBrowseButton.Enabled = AppSession.GetDatabase().Info.Tipo = 0
        End If
    End Sub

    Private Sub UpdateTertiaryFieldVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This is the last step. The tertiary path follows the secondary path in the same way,
        ' with the same Info.Tipo rule for its browse button.
        If Trim(SecondaryPathTextBox.Text) = String.Empty Then
            TertiaryPathLabel.Visible = False
            TertiaryPathTextBox.Visible = False
            TertiaryPathTextBox.Text = String.Empty
            TertiaryBrowseButton.Visible = False
            TertiaryBrowseButton.Enabled = False
            Exit Sub
        Else
            TertiaryPathLabel.Visible = True
            TertiaryPathTextBox.Visible = True
            TertiaryBrowseButton.Visible = AppSession.GetDatabase().Info.Tipo = 0
            TertiaryBrowseButton.Enabled = AppSession.GetDatabase().Info.Tipo = 0
        End If
    End Sub


    Private Sub OpenSupportSite(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' The support site address is built for this system code. AdDirSep makes sure a separator
        ' comes before the cached page text is appended, and the result is passed to ExecutarCMD.
        Dim Suporte As String = New Licencas.Suporte(AppSession.Session.FeatureFlags.SystemCode(), 1).SiteSistema(True)
        Geral.ExecutarCMD(Arquivos.AdDirSep(Suporte, True, String.Empty, False) & StringResources.GetCachedString(1277000170), String.Empty, False, True)
    End Sub

    ''' <summary>
    ''' Metodo Busca
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FilterListItems()
        Dim TEXTO As String
        Dim IT As ListViewItem
        Try
            ' The filter text is trimmed and lower-cased, and item text is lower-cased too, so
            ' matching ignores case. For example, "ab" matches "Cabo".
            TEXTO = LCase(Trim(FilterTextBox.Text))
            For Each IT In Me.EntriesList.Items

                ' An empty filter returns every item to the window color. Items that no longer
                ' match are also reset, so an earlier highlight never stays behind.
                If TEXTO.Length <= 0 Then
                    IT.BackColor = SystemColors.Window
                ElseIf IT.Text.ToLower().Contains(TEXTO) Then
                    IT.BackColor = SystemColors.ControlDark
                Else
                    IT.BackColor = SystemColors.Window
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub
End Class
