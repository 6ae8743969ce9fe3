Partial NotInheritable Class SettingsForm
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents _versionLabel As System.Windows.Forms.Label
    Friend WithEvents _ignoreCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _widthTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _heightTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _marginTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _paddingTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _offsetTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _scaleTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _ratioTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _minTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _maxTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _stepTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _factorTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _widthLabel As System.Windows.Forms.Label
    Friend WithEvents _heightLabel As System.Windows.Forms.Label
    Friend WithEvents _marginLabel As System.Windows.Forms.Label
    Friend WithEvents _paddingLabel As System.Windows.Forms.Label
    Friend WithEvents _offsetLabel As System.Windows.Forms.Label
    Friend WithEvents _scaleLabel As System.Windows.Forms.Label
    Friend WithEvents _ratioLabel As System.Windows.Forms.Label
    Friend WithEvents _minLabel As System.Windows.Forms.Label
    Friend WithEvents _maxLabel As System.Windows.Forms.Label
    Friend WithEvents _dimensionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _dataGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents _historyTab As System.Windows.Forms.TabPage
    Friend WithEvents _exportButton As System.Windows.Forms.Button
    Friend WithEvents _importButton As System.Windows.Forms.Button
    Friend WithEvents _scheduleGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _frequencyComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _startTimeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _endTimeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _durationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _frequencyLabel As System.Windows.Forms.Label
    Friend WithEvents _startTimeLabel As System.Windows.Forms.Label
    Friend WithEvents _endTimeLabel As System.Windows.Forms.Label
    Friend WithEvents _durationLabel As System.Windows.Forms.Label
    Friend WithEvents _retentionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _securityGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _securityTab As System.Windows.Forms.TabPage
    Public WithEvents _mainTabs As System.Windows.Forms.TabControl
    Friend WithEvents _cancelButton As NORRARA.Visual.ButtonCancelar
    Friend WithEvents _notifyGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _emailTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _emailLabel As System.Windows.Forms.Label
    Friend WithEvents _notifyErrorCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _notifyWarningCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _notifyInfoCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _checkPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents _proxyGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _proxyHostTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _proxyHostLabel As System.Windows.Forms.Label
    Friend WithEvents _proxyPortTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _proxyPortLabel As System.Windows.Forms.Label
    Friend WithEvents _docsLink As System.Windows.Forms.LinkLabel
    Friend WithEvents _proxyUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _proxyEnabledCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _proxyTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _proxyTypeLabel As System.Windows.Forms.Label
    Friend WithEvents _proxyAuthCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _logLevelComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _logLevelLabel As System.Windows.Forms.Label
    Friend WithEvents _testButton As System.Windows.Forms.Button
    Friend WithEvents _testUrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _testUrlLabel As System.Windows.Forms.Label
    Friend WithEvents _aboutTab As System.Windows.Forms.TabPage
    Friend WithEvents _aboutGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _versionInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _authorTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _authorLabel As System.Windows.Forms.Label
    Friend WithEvents _themeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _websiteLink As System.Windows.Forms.LinkLabel
    Friend WithEvents _websiteLabel As System.Windows.Forms.Label
    Friend WithEvents _autoUpdateCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _licenseTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _updateGroup As System.Windows.Forms.GroupBox
    Friend WithEvents _updateLabel As System.Windows.Forms.Label
    Friend WithEvents _checkUpdateButton As System.Windows.Forms.Button
    Friend WithEvents _updateUrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _updateUrlLabel As System.Windows.Forms.Label
    Friend WithEvents _channelLabel As System.Windows.Forms.Label
    Friend WithEvents _channelComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _changelogTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _changelogLabel As System.Windows.Forms.Label
    Friend WithEvents _notesTextBox As NORRARA.Visual.TextBox
    Friend WithEvents _notesLabel As System.Windows.Forms.Label
    Friend WithEvents _buildLabel As System.Windows.Forms.Label
    Friend WithEvents _licenseLabel As System.Windows.Forms.Label
    Friend WithEvents _encodingLabel As System.Windows.Forms.Label
    Friend WithEvents _fontComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _fontLabel As System.Windows.Forms.Label
    Friend WithEvents _sizeComboBox As System.Windows.Forms.ComboBox
    Private _isInitialized As Boolean

    <DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        CreateMissingControls()
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
