' The controls SettingsForm's pieces use that neither SettingsForm.vb nor SettingsForm.Designer.vb declares (the rest of
' the form's designer is in no file), with the type their use shows; accessors and handler names the pieces call,
' joined to the controls/handlers they name.
Partial Public NotInheritable Class SettingsForm
    Friend WithEvents AdminAccessCheck As NORRARA.Visual.CheckBox
    Friend WithEvents CodeTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents DecimalsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents DefaultCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ExpirationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExtraTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FormatComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AccountLabel As System.Windows.Forms.Label
    Friend WithEvents AccountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ApplyHintLabel As System.Windows.Forms.Label
    Friend WithEvents DomainLabel As System.Windows.Forms.Label
    Friend WithEvents DomainTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FolderLabel As System.Windows.Forms.Label
    Friend WithEvents FolderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ModeHintLabel As System.Windows.Forms.Label
    Friend WithEvents PortBox As System.Windows.Forms.TextBox
    Friend WithEvents ProxyAddressLabel As System.Windows.Forms.Label
    Friend WithEvents ProxyAddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProxyBypassLabel As System.Windows.Forms.Label
    Friend WithEvents ProxyBypassTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProxyDomainLabel As System.Windows.Forms.Label
    Friend WithEvents ProxyDomainTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProxyPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents ProxyPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ReplyLabel As System.Windows.Forms.Label
    Friend WithEvents ReplyOption As NORRARA.Visual.CheckBox
    Friend WithEvents ReplyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SenderOption As NORRARA.Visual.CheckBox
    Friend WithEvents SenderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ServerLabel As System.Windows.Forms.Label
    Friend WithEvents ServerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents SyncHintLabel As System.Windows.Forms.Label
    Friend WithEvents SyncTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ThirdPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserNameLabel As System.Windows.Forms.Label
    Friend WithEvents UserNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents IntervalTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LabelCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ManagerAccessCheck As NORRARA.Visual.CheckBox
    Friend WithEvents MapOptionCheck As NORRARA.Visual.CheckBox
    Friend WithEvents OptionCheck As NORRARA.Visual.CheckBox
    Friend WithEvents OptionComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents OptionComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents OptionComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents OptionComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents PrimaryConfigTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PrinterCheck As NORRARA.Visual.CheckBox
    Friend WithEvents PrinterCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PrinterPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PrinterSerialTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PrinterTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ReadOnlyValueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RegistrationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SearchCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondaryBrowseButton As System.Windows.Forms.Button
    Friend WithEvents SecondaryConfigTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondaryPathLabel As System.Windows.Forms.Label
    Friend WithEvents SecondaryPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StateComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TXTDB2LIVREMES As System.Windows.Forms.TextBox
    Friend WithEvents TertiaryBrowseButton As System.Windows.Forms.Button
    Friend WithEvents TertiaryPathLabel As System.Windows.Forms.Label
    Friend WithEvents TertiaryPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Tm As NORRARA.Visual.TextBox
    Friend WithEvents TraceCheck As NORRARA.Visual.CheckBox
    Friend WithEvents UnitComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents UserAccessCheck As NORRARA.Visual.CheckBox
    Friend WithEvents UserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents btnAposentadorias As NORRARA.Visual.TextBox
    Friend WithEvents btnCartaoCredito As NORRARA.Visual.TextBox
    Friend WithEvents btnCartaoCreditoBens As NORRARA.Visual.TextBox
    Friend WithEvents btnContasAplicacoes As NORRARA.Visual.TextBox
    Friend WithEvents btnContasBens As NORRARA.Visual.TextBox
    Friend WithEvents btnNCC As NORRARA.Visual.TextBox
    Friend WithEvents btnNomeCartao As NORRARA.Visual.TextBox
    Friend WithEvents btnNomeCartaoBens As NORRARA.Visual.TextBox
    Friend WithEvents btnNomeLoja As NORRARA.Visual.TextBox
    Friend WithEvents btnNomeLojaBens As NORRARA.Visual.TextBox
    Friend WithEvents btnNumLoja As NORRARA.Visual.TextBox
    Friend WithEvents btnNumLojaBens As NORRARA.Visual.TextBox
    Friend WithEvents btnValorExtra1 As NORRARA.Visual.TextBox
    Friend WithEvents btnValorExtra2 As NORRARA.Visual.TextBox
    Friend WithEvents cboCnae As System.Windows.Forms.ComboBox
    Friend WithEvents cboCrm As System.Windows.Forms.ComboBox
    Friend WithEvents cboIEstadoCivil As System.Windows.Forms.ComboBox
    Friend WithEvents cboIMotivoDesativacao As System.Windows.Forms.ComboBox
    Friend WithEvents cboIestipo As System.Windows.Forms.ComboBox
    Friend WithEvents cboIsenta As System.Windows.Forms.ComboBox
    Friend WithEvents cboIsexo As System.Windows.Forms.ComboBox
    Friend WithEvents cboNascEstado As System.Windows.Forms.ComboBox
    Friend WithEvents cboParentesco As System.Windows.Forms.ComboBox
    Friend WithEvents cboSexo As System.Windows.Forms.ComboBox
    Friend WithEvents cboTipoCNPJ As System.Windows.Forms.ComboBox
    Friend WithEvents cboVariacao As System.Windows.Forms.ComboBox
    Friend WithEvents chkCacheLocal As NORRARA.Visual.CheckBox
    Friend WithEvents chkMostrarToolTips As NORRARA.Visual.CheckBox
    Friend WithEvents chkMunicipiosFormatoSigla As NORRARA.Visual.CheckBox
    Friend WithEvents chkTemplateReportPersonalizado As NORRARA.Visual.CheckBox
    Friend WithEvents chkWebServiceRastreamento As NORRARA.Visual.CheckBox
    Friend WithEvents chkWebServiceRastreamentoStatusCancelado As NORRARA.Visual.CheckBox
    Friend WithEvents ckcBaterFotoAtiva As NORRARA.Visual.CheckBox
    Friend WithEvents grdHorarios As NORRARA.Visual.FlexGrid
    Friend WithEvents lblCNAE As System.Windows.Forms.Label
    Friend WithEvents lblCrm As System.Windows.Forms.Label
    Friend WithEvents lblIrg As System.Windows.Forms.Label
    Friend WithEvents nudBoletoPrazoProtesto As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPrazoAviso As System.Windows.Forms.NumericUpDown
    Friend WithEvents optCaminhoDBAccess As System.Windows.Forms.RadioButton
    Friend WithEvents pnlAmigavel As System.Windows.Forms.Panel
    Friend WithEvents tbAcess As System.Windows.Forms.TabPage
    Friend WithEvents tbHorarios As System.Windows.Forms.TabPage
    Friend WithEvents tbWeb2 As System.Windows.Forms.TabPage
    Friend WithEvents tblParentes As NORRARA.Visual.FlexGrid
    Friend WithEvents tbpFiscal As System.Windows.Forms.TabPage
    Friend WithEvents tbpMotorista As System.Windows.Forms.TabPage
    Friend WithEvents tbpTipoFederal As System.Windows.Forms.TabPage
    Friend WithEvents txtBoletoAutExp1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoletoMulta As System.Windows.Forms.TextBox
    Friend WithEvents txtBoletoNN As System.Windows.Forms.TextBox
    Friend WithEvents txtCaminhoURLDBA As System.Windows.Forms.TextBox
    Friend WithEvents txtClienteMultiplicadorJuros1a30d As System.Windows.Forms.TextBox
    Friend WithEvents txtClienteMultiplicadorJuros31a60d As System.Windows.Forms.TextBox
    Friend WithEvents txtClienteMultiplicadorJuros61a90d As System.Windows.Forms.TextBox
    Friend WithEvents txtClienteMultiplicadorJuros91ad As System.Windows.Forms.TextBox
    Friend WithEvents txtIntervaloDir As System.Windows.Forms.TextBox
    Friend WithEvents txtMailClientPort As System.Windows.Forms.TextBox
    Friend WithEvents txtMailParametroReplyTo As System.Windows.Forms.TextBox
    Friend WithEvents txtMailParametroSender As System.Windows.Forms.TextBox
    Friend WithEvents txtMailReadWriteTimeOut As System.Windows.Forms.TextBox
    Friend WithEvents txtMailServerPort As System.Windows.Forms.TextBox
    Friend WithEvents txtMailServerTimeOut As System.Windows.Forms.TextBox
    Friend WithEvents txtMailTimeOutReconnect As System.Windows.Forms.TextBox
    Friend WithEvents txtNomeDir1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPortaDBA As System.Windows.Forms.TextBox
    Friend WithEvents txtQtdFotosPF As System.Windows.Forms.TextBox
    Friend WithEvents txtSenhaDBA As System.Windows.Forms.TextBox
    Friend WithEvents txtSenhaUserDBA As System.Windows.Forms.TextBox
    Friend WithEvents txtServidorDBA As System.Windows.Forms.TextBox
    Friend WithEvents txtTemplateReportSubTitulo As System.Windows.Forms.TextBox
    Friend WithEvents txtTemplateReportTitulo As System.Windows.Forms.TextBox
    Friend WithEvents txtTokenImagemExternaPadrao As System.Windows.Forms.TextBox
    Friend WithEvents txtTokenImagemExternaTamanhoMaximo As System.Windows.Forms.TextBox
    Friend WithEvents txtURLDBA As System.Windows.Forms.TextBox
    Friend WithEvents txtUsuarioDBA As System.Windows.Forms.TextBox
    Friend WithEvents txtWebServiceRastrTipoTempo As System.Windows.Forms.TextBox
    Friend WithEvents txtWebServiceRastrToken As System.Windows.Forms.TextBox
    Friend WithEvents txtWebServiceToken As System.Windows.Forms.TextBox

    ' The page control: the pieces hide LogTab/PluginsTab and select MappingTab through these names (SettingsTabs' pages).
    Private ReadOnly Property tbcDadosMain As System.Windows.Forms.TabControl
        Get
            Return SettingsTabs
        End Get
    End Property
    Private ReadOnly Property tabAbas As System.Windows.Forms.TabControl
        Get
            Return SettingsTabs
        End Get
    End Property
    Private ReadOnly Property OptionsTabControl As System.Windows.Forms.TabControl
        Get
            Return SettingsTabs
        End Get
    End Property

    Private Function GetAccountLabel() As System.Windows.Forms.Label
        Return AccountLabel
    End Function
    Private Function GetAccountTextBox() As System.Windows.Forms.TextBox
        Return AccountTextBox
    End Function
    Private Function GetApplyButton() As System.Windows.Forms.Button
        Return ApplyButton
    End Function
    Private Function GetApplyHintLabel() As System.Windows.Forms.Label
        Return ApplyHintLabel
    End Function
    Private Function GetCacheCheck() As NORRARA.Visual.CheckBox
        Return CacheCheck
    End Function
    Private Function GetClearLogButton() As System.Windows.Forms.Button
        Return ClearLogButton
    End Function
    Private Function GetCompressCheck() As NORRARA.Visual.CheckBox
        Return CompressCheck
    End Function
    Private Function GetDebugCheck() As NORRARA.Visual.CheckBox
        Return DebugCheck
    End Function
    Private Function GetDomainLabel() As System.Windows.Forms.Label
        Return DomainLabel
    End Function
    Private Function GetDomainTextBox() As System.Windows.Forms.TextBox
        Return DomainTextBox
    End Function
    Private Function GetFolderLabel() As System.Windows.Forms.Label
        Return FolderLabel
    End Function
    Private Function GetFolderTextBox() As System.Windows.Forms.TextBox
        Return FolderTextBox
    End Function
    Private Function GetLogPathTextBox() As System.Windows.Forms.TextBox
        Return LogPathTextBox
    End Function
    Private Function GetMapCheck() As NORRARA.Visual.CheckBox
        Return MapCheck
    End Function
    Private Function GetModeHintLabel() As System.Windows.Forms.Label
        Return ModeHintLabel
    End Function
    Private Function GetPluginPathTextBox() As System.Windows.Forms.TextBox
        Return PluginPathTextBox
    End Function
    Private Function GetPortBox() As System.Windows.Forms.TextBox
        Return PortBox
    End Function
    Private Function GetPortLabel() As System.Windows.Forms.Label
        Return PortLabel
    End Function
    Private Function GetProxyAddressLabel() As System.Windows.Forms.Label
        Return ProxyAddressLabel
    End Function
    Private Function GetProxyAddressTextBox() As System.Windows.Forms.TextBox
        Return ProxyAddressTextBox
    End Function
    Private Function GetProxyBypassLabel() As System.Windows.Forms.Label
        Return ProxyBypassLabel
    End Function
    Private Function GetProxyBypassTextBox() As System.Windows.Forms.TextBox
        Return ProxyBypassTextBox
    End Function
    Private Function GetProxyDomainLabel() As System.Windows.Forms.Label
        Return ProxyDomainLabel
    End Function
    Private Function GetProxyDomainTextBox() As System.Windows.Forms.TextBox
        Return ProxyDomainTextBox
    End Function
    Private Function GetProxyPasswordLabel() As System.Windows.Forms.Label
        Return ProxyPasswordLabel
    End Function
    Private Function GetProxyPasswordTextBox() As System.Windows.Forms.TextBox
        Return ProxyPasswordTextBox
    End Function
    Private Function GetReadOnlyCheck() As NORRARA.Visual.CheckBox
        Return ReadOnlyCheck
    End Function
    Private Function GetReplyLabel() As System.Windows.Forms.Label
        Return ReplyLabel
    End Function
    Private Function GetReplyOption() As NORRARA.Visual.CheckBox
        Return ReplyOption
    End Function
    Private Function GetReplyTextBox() As System.Windows.Forms.TextBox
        Return ReplyTextBox
    End Function
    Private Function GetSearchTextBox() As System.Windows.Forms.TextBox
        Return SearchTextBox
    End Function
    Private Function GetSecondPathTextBox() As System.Windows.Forms.TextBox
        Return SecondPathTextBox
    End Function
    Private Function GetSenderOption() As NORRARA.Visual.CheckBox
        Return SenderOption
    End Function
    Private Function GetSenderTextBox() As System.Windows.Forms.TextBox
        Return SenderTextBox
    End Function
    Private Function GetServerLabel() As System.Windows.Forms.Label
        Return ServerLabel
    End Function
    Private Function GetServerTextBox() As System.Windows.Forms.TextBox
        Return ServerTextBox
    End Function
    Private Function GetSourceLabel() As System.Windows.Forms.Label
        Return SourceLabel
    End Function
    Private Function GetStatusLabel() As System.Windows.Forms.Label
        Return StatusLabel
    End Function
    Private Function GetSyncCheck() As NORRARA.Visual.CheckBox
        Return SyncCheck
    End Function
    Private Function GetSyncHintLabel() As System.Windows.Forms.Label
        Return SyncHintLabel
    End Function
    Private Function GetSyncTextBox() As System.Windows.Forms.TextBox
        Return SyncTextBox
    End Function
    Private Function GetTargetLabel() As System.Windows.Forms.Label
        Return TargetLabel
    End Function
    Private Function GetThirdPathTextBox() As System.Windows.Forms.TextBox
        Return ThirdPathTextBox
    End Function
    Private Function GetUserNameLabel() As System.Windows.Forms.Label
        Return UserNameLabel
    End Function
    Private Function GetUserNameTextBox() As System.Windows.Forms.TextBox
        Return UserNameTextBox
    End Function
    Private Function GetUserPasswordTextBox() As System.Windows.Forms.TextBox
        Return UserPasswordTextBox
    End Function
    Private Function GetVerboseCheck() As NORRARA.Visual.CheckBox
        Return VerboseCheck
    End Function
    Private Function GetModeCheck() As NORRARA.Visual.CheckBox
        Return DefaultCheck
    End Function

    ' Handler names LoadSettings/Initialize call: each is the piece's handler that reads that control.
    Private Sub CacheCheck_CheckedChanged(sender As Object, e As EventArgs) Handles CacheCheck.CheckedChanged
        UpdateCacheFields(sender, e)
    End Sub
    Private Sub CompressCheck_CheckedChanged(sender As Object, e As EventArgs) Handles CompressCheck.CheckedChanged
        UpdateCompressFields(sender, e)
    End Sub
    Private Sub SyncCheck_CheckedChanged(sender As Object, e As EventArgs) Handles SyncCheck.CheckedChanged
        UpdateSyncFieldVisibility(sender, e)
    End Sub
    Private Sub ReadOnlyCheck_CheckedChanged(sender As Object, e As EventArgs) Handles ReadOnlyCheck.CheckedChanged
        UpdateHintVisibility(sender, e)
    End Sub
    Private Sub DefaultCheck_CheckedChanged(sender As Object, e As EventArgs) Handles DefaultCheck.CheckedChanged
        UpdateModeLayout(sender, e)
    End Sub
    ' Initialize calls it; no file holds its body and no code fills or reads cboNascEstado.
    Private Sub cboNascEstado_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>Creates the declared controls no InitializeComponent creates (through their WithEvents properties, so
    ''' the Handles clauses hook up) and wires the pieces' handlers nothing wires.</summary>
    Private Sub CreateMissingControls()
        For Each p In GetType(SettingsForm).GetProperties(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.DeclaredOnly)
            If p.CanWrite AndAlso GetType(System.ComponentModel.Component).IsAssignableFrom(p.PropertyType) AndAlso p.GetIndexParameters().Length = 0 AndAlso p.GetValue(Me) Is Nothing Then p.SetValue(Me, Activator.CreateInstance(p.PropertyType))
        Next
        AddHandler LogPathTextBox.TextChanged, AddressOf UpdateFieldVisibility
        AddHandler PluginPathTextBox.TextChanged, AddressOf UpdateSecondaryFieldVisibility
        AddHandler SecondaryPathTextBox.TextChanged, AddressOf UpdateTertiaryFieldVisibility
        AddHandler SearchTextBox.KeyDown, AddressOf ClearOnDeleteKey
        AddHandler ClearLogButton.Click, AddressOf OnBrowseClick
        AddHandler BrowseButton.Click, AddressOf OnFirstBrowseClick
        AddHandler SecondaryBrowseButton.Click, AddressOf OnSecondBrowseClick
        AddHandler TertiaryBrowseButton.Click, AddressOf OnThirdBrowseClick
        AddHandler OkButton.Click, AddressOf OnSaveClicked
    End Sub
End Class
