Partial Public NotInheritable Class SettingsForm
    Inherits System.Windows.Forms.Form

#Region " Código gerado pelo Windows Form Designer "

    ''' <summary>
    ''' Every control's Name comes from StringResources.Lookup, not a literal. Code that finds a
    ''' control by name depends on that lookup, not on the field name.
    ''' </summary>
    Friend WithEvents RetryLabel As System.Windows.Forms.Label
    Friend WithEvents IntervalLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' BrowseButton, ClearLogButton, BackupPathButton and ExportPathButton start hidden, as do
    ''' their path boxes and labels. Show each row's label, box and button together.
    ''' </summary>
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    ''' <summary>
    ''' ClearLogButton shares the row at y 248–252 with SourceLabel and LogPathTextBox, and their
    ''' TabIndex values run label 8, box 9, button 10.
    ''' </summary>
    Friend WithEvents ClearLogButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Unlike the other 21x21 buttons in MappingGroup, this one starts visible. It sits at x 519,
    ''' just past SearchTextBox's right edge (129 + 388 = 517), and follows it in tab order.
    ''' </summary>
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    ''' <summary>
    ''' A MaxLength of 0 means no limit beyond the control's own maximum. StatusTextBox uses 0 as
    ''' well.
    ''' </summary>
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ThirdRangeLabel is added to OptionsGroup, where TabIndex 12 puts it just before
    ''' ThirdRangeFromTextBox (13) and ThirdRangeToTextBox (14). RetryLabel also uses 12, but it
    ''' lives in AdvancedGroup, so the two do not collide.
    ''' </summary>
    Friend WithEvents ThirdRangeLabel As System.Windows.Forms.Label
    Friend WithEvents FourthRangeLabel As System.Windows.Forms.Label
    Friend WithEvents DelayLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Its tooltip text is read through resources.GetString with a looked-up key rather than
    ''' straight from StringResources.Lookup, so the form's resource file must hold that key.
    ''' </summary>
    Friend WithEvents WarnCheck As NORRARA.Visual.CheckBox
    Friend WithEvents IdentifierLabel As System.Windows.Forms.Label
    Friend WithEvents NumberLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' This shares its tooltip key with ExportPathButton.
    ''' </summary>
    Friend WithEvents BackupPathButton As System.Windows.Forms.Button
    Friend WithEvents ExportPathButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Add this before ButtonsGroup. Docking is laid out from the back of the z-order, so the
    ''' bottom bar takes its strip first and Fill gets what is left. SelectedIndex 2 opens the
    ''' dialog on MappingTab.
    ''' </summary>
    Friend WithEvents SettingsTabs As System.Windows.Forms.TabControl
    Friend WithEvents LogTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Captions pair with boxes by position and tab order, not by name. IntervalLabel goes with
    ''' NameTextBox at y≈18, FilterLabel with DatabaseTextBox at 40, OrderLabel with PasswordTextBox
    ''' at 62, PageLabel with CatalogTextBox at 84, LimitLabel with PortTextBox at 106, and
    ''' SizeLabel with HostTextBox at 128.
    ''' </summary>
    Friend WithEvents AdvancedGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The numeric boxes for threshold, delay, timeout, values and ranges all accept at most six
    ''' characters.
    ''' </summary>
    Friend WithEvents ThresholdTextBox As NORRARA.Visual.TextBox
    ''' <summary>
    ''' ThresholdLabel's right-aligned text ends at 480 (54 + 426), one pixel before
    ''' ThresholdTextBox. Both are anchored Top only, so they move together when the group resizes.
    ''' </summary>
    Friend WithEvents ThresholdLabel As System.Windows.Forms.Label
    Friend WithEvents ModeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ModeLabel As System.Windows.Forms.Label
    Friend WithEvents DelayTextBox As NORRARA.Visual.TextBox
    ''' <summary>
    ''' GeneralGroup, ConnectionGroup, ModeLabel and ModeComboBox anchor to Bottom, while the
    ''' threshold row anchors to Top. Resizing the dialog therefore changes the gap between these
    ''' two blocks.
    ''' </summary>
    Friend WithEvents GeneralGroup As System.Windows.Forms.GroupBox
    Friend WithEvents AutoSaveCheck As NORRARA.Visual.CheckBox
    ''' <summary>
    ''' PathTextBox sits between TitleLabel (which ends at 107 + 179 = 286) and SubtitleLabel (which
    ''' starts at 373), so the row reads caption, number, then trailing text. Its TabIndex 3 follows
    ''' TitleLabel's 2.
    ''' </summary>
    Friend WithEvents PathTextBox As NORRARA.Visual.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents SubtitleLabel As System.Windows.Forms.Label
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HostTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PortTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CatalogTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DatabaseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ConnectionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ProtocolComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ProtocolLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' At (96,18) and 43 wide, DriverComboBox has PasswordLabel (TabIndex 0) as its caption on the
    ''' left and gray PortLabel (2) on its right. EncodingComboBox repeats this one row lower with
    ''' UserLabel (3), itself (4) and gray HostLabel (5).
    ''' </summary>
    Friend WithEvents DriverComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents EncodingComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents HostLabel As System.Windows.Forms.Label
    Friend WithEvents PortLabel As System.Windows.Forms.Label
    Friend WithEvents UserLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents TimeoutTextBox As NORRARA.Visual.TextBox
    ''' <summary>
    ''' TimeoutLabel is not AutoSize but a fixed 282x90 box with MiddleLeft alignment, so long text
    ''' wraps inside it. Like WarnCheck's tooltip, its Text comes through resources.GetString.
    ''' </summary>
    Friend WithEvents TimeoutLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The five labels from SizeLabel to FilterLabel are 92 wide at x 48, so their right-aligned
    ''' text ends at 140, one pixel left of the boxes at 141.
    ''' </summary>
    Friend WithEvents SizeLabel As System.Windows.Forms.Label
    Friend WithEvents LimitLabel As System.Windows.Forms.Label
    Friend WithEvents PageLabel As System.Windows.Forms.Label
    Friend WithEvents OrderLabel As System.Windows.Forms.Label
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' EntriesList is added before PluginsFilterGroup, which puts the group behind it in z-order.
    ''' The group therefore docks Top first and takes 44 pixels, and EntriesList fills the remaining
    ''' 413 − 44 = 369.
    ''' </summary>
    Friend WithEvents PluginsTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Items can be checked and renamed in place.
    ''' </summary>
    Friend WithEvents EntriesList As System.Windows.Forms.ListView
    Friend WithEvents PluginsFilterGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' PluginsFilterLabel and PluginsFilterTextBox anchor Top|Right, so they stay against the right
    ''' edge as the dialog widens. The box is Texto type with a 50-character limit.
    ''' </summary>
    Friend WithEvents PluginsFilterLabel As System.Windows.Forms.Label
    Friend WithEvents PluginsFilterTextBox As NORRARA.Visual.TextBox
    Friend WithEvents MappingTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Only CompressCheck, SearchLabel, SearchTextBox, ApplyButton and TargetLabel start visible,
    ''' holding TabIndex 0 to 4. The hidden controls take 5 to 19 in row order.
    ''' </summary>
    Friend WithEvents MappingGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The four path boxes here allow 254 characters, as do ServerAddressTextBox, ServerPathTextBox
    ''' and ServerPasswordTextBox.
    ''' </summary>
    Friend WithEvents ExportPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExportPathLabel As System.Windows.Forms.Label
    Friend WithEvents BackupPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BackupPathLabel As System.Windows.Forms.Label
    Friend WithEvents PluginPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DebugCheck As NORRARA.Visual.CheckBox
    Friend WithEvents VerboseCheck As NORRARA.Visual.CheckBox
    Friend WithEvents LogPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CacheCheck As NORRARA.Visual.CheckBox
    Friend WithEvents CompressCheck As NORRARA.Visual.CheckBox
    Friend WithEvents PluginPathLabel As System.Windows.Forms.Label
    Friend WithEvents SourceLabel As System.Windows.Forms.Label
    Friend WithEvents TargetLabel As System.Windows.Forms.Label
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsTab As System.Windows.Forms.TabPage
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FooterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents ProfileNoteLabel As System.Windows.Forms.Label
    Friend WithEvents ProfileLabel As System.Windows.Forms.Label
    Friend WithEvents ProfileComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ConfirmCheck As NORRARA.Visual.CheckBox
    Friend WithEvents MapCheck As NORRARA.Visual.CheckBox
    ''' <summary>
    ''' TabStop False keeps the Tab key from landing on MapButton, though it still takes clicks.
    ''' GrowAndShrink lets its size follow its text.
    ''' </summary>
    Friend WithEvents MapButton As System.Windows.Forms.Button
    Friend WithEvents SyncCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ReadOnlyCheck As NORRARA.Visual.CheckBox
    ''' <summary>
    ''' KeyTextBox is anchored Top, Left and Right, so it stretches as OptionsGroup widens. It is
    ''' indented to x 45 under KeyCheck and takes at most 120 characters.
    ''' </summary>
    Friend WithEvents KeyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents KeyCheck As NORRARA.Visual.CheckBox
    Friend WithEvents FirstValueTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SyncValueTextBox As NORRARA.Visual.TextBox
    ''' <summary>
    ''' The range boxes form a grid. The From column sits at x 402 under FromHeaderLabel, the To
    ''' column at x 486 under ToHeaderLabel, and rows fall at y 27, 49, 71 and 93. Each row tabs
    ''' label, From, To (6–8, 9–11, 12–14, 15–17).
    ''' </summary>
    Friend WithEvents FirstRangeFromTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondRangeFromTextBox As NORRARA.Visual.TextBox
    Friend WithEvents FirstRangeToTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondRangeToTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ThirdRangeFromTextBox As NORRARA.Visual.TextBox
    Friend WithEvents FourthRangeFromTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondValueTextBox As NORRARA.Visual.TextBox
    Friend WithEvents FourthRangeToTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ThirdRangeToTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondValueLabel As System.Windows.Forms.Label
    Friend WithEvents ToHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents FromHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents SecondRangeLabel As System.Windows.Forms.Label
    Friend WithEvents FirstRangeLabel As System.Windows.Forms.Label
    Friend WithEvents SyncValueLabel As System.Windows.Forms.Label
    Friend WithEvents FirstValueLabel As System.Windows.Forms.Label
    Friend WithEvents GridTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Properties are set between BeginInit and EndInit. Cells stay editable, but rows cannot be
    ''' inserted, removed, moved or sorted.
    ''' </summary>
    Friend WithEvents CellsGrid As NORRARA.Visual.FlexGrid
    ''' <summary>
    ''' Pages appear in Controls.Add order, not TabIndex order, so AccountTab (TabIndex 5) and
    ''' FormatTab (TabIndex 8) are simply the last two.
    ''' </summary>
    Friend WithEvents AccountTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' AccountGroup lays out four children as a 2x2 grid: ServerGroup and StatusGroup on top (y 15,
    ''' 164 high), IdentificationGroup and OptionsPanel below. TabIndex 0 to 3 follows that reading
    ''' order.
    ''' </summary>
    Friend WithEvents AccountGroup As System.Windows.Forms.GroupBox
    Friend WithEvents IdentificationGroup As System.Windows.Forms.GroupBox
    Friend WithEvents IdentifierTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NumberTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TopDown flow places these checks by the order they are added. ThirdOptionCheck has TabIndex
    ''' 0, so it gets focus first although it is drawn last.
    ''' </summary>
    Friend WithEvents OptionsPanel As System.Windows.Forms.FlowLayoutPanel
    ''' <summary>
    ''' With 1-pixel margins and 17-pixel heights, each check's top is the previous top plus 19,
    ''' giving 1, 20 and 39.
    ''' </summary>
    Friend WithEvents FirstOptionCheck As NORRARA.Visual.CheckBox
    Friend WithEvents SecondOptionCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ThirdOptionCheck As NORRARA.Visual.CheckBox
    Friend WithEvents StatusGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' GrowAndShrink makes StatusRefreshButton follow its text, but MinimumSize keeps it at least
    ''' 60x24. Unlike StatusTestButton, its TabStop False leaves it out of the Tab order.
    ''' </summary>
    Friend WithEvents StatusRefreshButton As System.Windows.Forms.Button
    Friend WithEvents StatusTestButton As System.Windows.Forms.Button
    Friend WithEvents StatusTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ServerGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ServerEnabledCheck As NORRARA.Visual.CheckBox
    ''' <summary>
    ''' ServerUserLink is a LinkLabel serving as the caption on ServerUserTextBox's row. With
    ''' TabStop True it takes focus at TabIndex 5, just before the box at 6.
    ''' </summary>
    Friend WithEvents ServerUserLink As System.Windows.Forms.LinkLabel
    Friend WithEvents ServerUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ServerModeComboBox As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' ServerGroup's rows run Address (y 41), Path (63), User (85), Password (107) and Mode (129).
    ''' The inputs take the even TabIndex values 2 to 10, and each caption takes the odd value just
    ''' before its input.
    ''' </summary>
    Friend WithEvents ServerAddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ServerPathTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Input is masked with '*' and IME is disabled.
    ''' </summary>
    Friend WithEvents ServerPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ServerModeLabel As System.Windows.Forms.Label
    Friend WithEvents ServerAddressLabel As System.Windows.Forms.Label
    Friend WithEvents ServerPathLabel As System.Windows.Forms.Label
    Friend WithEvents ServerPasswordLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Padding 3 insets FormatGroup, so it starts at (3,3) and measures 610x407, which is 616 − 6
    ''' by 413 − 6.
    ''' </summary>
    Friend WithEvents FormatTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' FormatGroup's rows by y are Decimals at 14 (TabIndex 0, 1), Currency at 36 (2, 3, link 4,
    ''' note 5), Date at 98 (6, 7, note 8), Time at 147 (9, 10) and Language at 170 (11, 12).
    ''' </summary>
    Friend WithEvents FormatGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DateFormatNoteLabel As System.Windows.Forms.Label
    Friend WithEvents DateFormatLabel As System.Windows.Forms.Label
    Friend WithEvents DateFormatComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CurrencyNoteLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' CurrencyLink sits at x 499, just right of CurrencyComboBox, which ends at 205 + 288 = 493.
    ''' </summary>
    Friend WithEvents CurrencyLink As System.Windows.Forms.LinkLabel
    Friend WithEvents CurrencyLabel As System.Windows.Forms.Label
    Friend WithEvents CurrencyComboBox As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' This one allows nine characters, and PathTextBox allows ten.
    ''' </summary>
    Friend WithEvents DecimalsTextBox As NORRARA.Visual.TextBox
    Friend WithEvents DecimalsLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' InitializeComponent sets up NameColumn and ValueColumn but never adds them to
    ''' EntriesList.Columns.
    ''' </summary>
    Friend WithEvents NameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ValueColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents IconList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The client height is split 439 for SettingsTabs plus 42 for this bar, which gives 481. The
    ''' form's MinimumSize of 638x514 is that client area plus the window frame.
    ''' </summary>
    Friend WithEvents ButtonsGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Enter clicks this as AcceptButton. It sets no DialogResult, so the form stays open unless
    ''' its Click handler closes it.
    ''' </summary>
    Friend WithEvents OkButton As System.Windows.Forms.Button
    ''' <summary>
    ''' This is both the form's CancelButton and a Cancel DialogResult, so Esc or a click closes a
    ''' modal dialog with Cancel.
    ''' </summary>
    Friend WithEvents CancelFormButton As NORRARA.Visual.ButtonCancelar
    ''' <summary>
    ''' TimeFormatLabel, TimeFormatComboBox, LanguageLabel and LanguageComboBox are created last but
    ''' added first to FormatGroup. Their Location and TabIndex 9 to 12, not the add order, fix
    ''' where they sit.
    ''' </summary>
    Friend WithEvents TimeFormatLabel As System.Windows.Forms.Label
    Friend WithEvents TimeFormatComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents LanguageLabel As System.Windows.Forms.Label
    Friend WithEvents LanguageComboBox As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.RetryLabel = New System.Windows.Forms.Label()
        Me.IntervalLabel = New System.Windows.Forms.Label()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.ClearLogButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.ThirdRangeLabel = New System.Windows.Forms.Label()
        Me.FourthRangeLabel = New System.Windows.Forms.Label()
        Me.DelayLabel = New System.Windows.Forms.Label()
        Me.WarnCheck = New NORRARA.Visual.CheckBox()
        Me.IdentifierLabel = New System.Windows.Forms.Label()
        Me.NumberLabel = New System.Windows.Forms.Label()
        Me.BackupPathButton = New System.Windows.Forms.Button()
        Me.ExportPathButton = New System.Windows.Forms.Button()
        Me.SettingsTabs = New System.Windows.Forms.TabControl()
        Me.LogTab = New System.Windows.Forms.TabPage()
        Me.AdvancedGroup = New System.Windows.Forms.GroupBox()
        Me.ThresholdTextBox = New NORRARA.Visual.TextBox()
        Me.ThresholdLabel = New System.Windows.Forms.Label()
        Me.ModeComboBox = New System.Windows.Forms.ComboBox()
        Me.ModeLabel = New System.Windows.Forms.Label()
        Me.DelayTextBox = New NORRARA.Visual.TextBox()
        Me.GeneralGroup = New System.Windows.Forms.GroupBox()
        Me.AutoSaveCheck = New NORRARA.Visual.CheckBox()
        Me.PathTextBox = New NORRARA.Visual.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.SubtitleLabel = New System.Windows.Forms.Label()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.HostTextBox = New System.Windows.Forms.TextBox()
        Me.PortTextBox = New System.Windows.Forms.TextBox()
        Me.CatalogTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.DatabaseTextBox = New System.Windows.Forms.TextBox()
        Me.ConnectionGroup = New System.Windows.Forms.GroupBox()
        Me.ProtocolComboBox = New System.Windows.Forms.ComboBox()
        Me.ProtocolLabel = New System.Windows.Forms.Label()
        Me.DriverComboBox = New System.Windows.Forms.ComboBox()
        Me.EncodingComboBox = New System.Windows.Forms.ComboBox()
        Me.HostLabel = New System.Windows.Forms.Label()
        Me.PortLabel = New System.Windows.Forms.Label()
        Me.UserLabel = New System.Windows.Forms.Label()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.TimeoutTextBox = New NORRARA.Visual.TextBox()
        Me.TimeoutLabel = New System.Windows.Forms.Label()
        Me.SizeLabel = New System.Windows.Forms.Label()
        Me.LimitLabel = New System.Windows.Forms.Label()
        Me.PageLabel = New System.Windows.Forms.Label()
        Me.OrderLabel = New System.Windows.Forms.Label()
        Me.FilterLabel = New System.Windows.Forms.Label()
        Me.PluginsTab = New System.Windows.Forms.TabPage()
        Me.EntriesList = New System.Windows.Forms.ListView()
        Me.PluginsFilterGroup = New System.Windows.Forms.GroupBox()
        Me.PluginsFilterLabel = New System.Windows.Forms.Label()
        Me.PluginsFilterTextBox = New NORRARA.Visual.TextBox()
        Me.MappingTab = New System.Windows.Forms.TabPage()
        Me.MappingGroup = New System.Windows.Forms.GroupBox()
        Me.ExportPathTextBox = New System.Windows.Forms.TextBox()
        Me.ExportPathLabel = New System.Windows.Forms.Label()
        Me.BackupPathTextBox = New System.Windows.Forms.TextBox()
        Me.BackupPathLabel = New System.Windows.Forms.Label()
        Me.PluginPathTextBox = New System.Windows.Forms.TextBox()
        Me.DebugCheck = New NORRARA.Visual.CheckBox()
        Me.VerboseCheck = New NORRARA.Visual.CheckBox()
        Me.LogPathTextBox = New System.Windows.Forms.TextBox()
        Me.CacheCheck = New NORRARA.Visual.CheckBox()
        Me.CompressCheck = New NORRARA.Visual.CheckBox()
        Me.PluginPathLabel = New System.Windows.Forms.Label()
        Me.SourceLabel = New System.Windows.Forms.Label()
        Me.TargetLabel = New System.Windows.Forms.Label()
        Me.SearchLabel = New System.Windows.Forms.Label()
        Me.OptionsTab = New System.Windows.Forms.TabPage()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.FooterTextBox = New System.Windows.Forms.TextBox()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.ProfileNoteLabel = New System.Windows.Forms.Label()
        Me.ProfileLabel = New System.Windows.Forms.Label()
        Me.ProfileComboBox = New System.Windows.Forms.ComboBox()
        Me.ConfirmCheck = New NORRARA.Visual.CheckBox()
        Me.MapCheck = New NORRARA.Visual.CheckBox()
        Me.MapButton = New System.Windows.Forms.Button()
        Me.SyncCheck = New NORRARA.Visual.CheckBox()
        Me.ReadOnlyCheck = New NORRARA.Visual.CheckBox()
        Me.KeyTextBox = New System.Windows.Forms.TextBox()
        Me.KeyCheck = New NORRARA.Visual.CheckBox()
        Me.FirstValueTextBox = New NORRARA.Visual.TextBox()
        Me.SyncValueTextBox = New NORRARA.Visual.TextBox()
        Me.FirstRangeFromTextBox = New NORRARA.Visual.TextBox()
        Me.SecondRangeFromTextBox = New NORRARA.Visual.TextBox()
        Me.FirstRangeToTextBox = New NORRARA.Visual.TextBox()
        Me.SecondRangeToTextBox = New NORRARA.Visual.TextBox()
        Me.ThirdRangeFromTextBox = New NORRARA.Visual.TextBox()
        Me.FourthRangeFromTextBox = New NORRARA.Visual.TextBox()
        Me.SecondValueTextBox = New NORRARA.Visual.TextBox()
        Me.FourthRangeToTextBox = New NORRARA.Visual.TextBox()
        Me.ThirdRangeToTextBox = New NORRARA.Visual.TextBox()
        Me.SecondValueLabel = New System.Windows.Forms.Label()
        Me.ToHeaderLabel = New System.Windows.Forms.Label()
        Me.FromHeaderLabel = New System.Windows.Forms.Label()
        Me.SecondRangeLabel = New System.Windows.Forms.Label()
        Me.FirstRangeLabel = New System.Windows.Forms.Label()
        Me.SyncValueLabel = New System.Windows.Forms.Label()
        Me.FirstValueLabel = New System.Windows.Forms.Label()
        Me.GridTab = New System.Windows.Forms.TabPage()
        Me.CellsGrid = New NORRARA.Visual.FlexGrid()
        Me.AccountTab = New System.Windows.Forms.TabPage()
        Me.AccountGroup = New System.Windows.Forms.GroupBox()
        Me.IdentificationGroup = New System.Windows.Forms.GroupBox()
        Me.IdentifierTextBox = New System.Windows.Forms.TextBox()
        Me.NumberTextBox = New System.Windows.Forms.TextBox()
        Me.OptionsPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.FirstOptionCheck = New NORRARA.Visual.CheckBox()
        Me.SecondOptionCheck = New NORRARA.Visual.CheckBox()
        Me.ThirdOptionCheck = New NORRARA.Visual.CheckBox()
        Me.StatusGroup = New System.Windows.Forms.GroupBox()
        Me.StatusRefreshButton = New System.Windows.Forms.Button()
        Me.StatusTestButton = New System.Windows.Forms.Button()
        Me.StatusTextBox = New System.Windows.Forms.TextBox()
        Me.ServerGroup = New System.Windows.Forms.GroupBox()
        Me.ServerEnabledCheck = New NORRARA.Visual.CheckBox()
        Me.ServerUserLink = New System.Windows.Forms.LinkLabel()
        Me.ServerUserTextBox = New System.Windows.Forms.TextBox()
        Me.ServerModeComboBox = New System.Windows.Forms.ComboBox()
        Me.ServerAddressTextBox = New System.Windows.Forms.TextBox()
        Me.ServerPathTextBox = New System.Windows.Forms.TextBox()
        Me.ServerPasswordTextBox = New System.Windows.Forms.TextBox()
        Me.ServerModeLabel = New System.Windows.Forms.Label()
        Me.ServerAddressLabel = New System.Windows.Forms.Label()
        Me.ServerPathLabel = New System.Windows.Forms.Label()
        Me.ServerPasswordLabel = New System.Windows.Forms.Label()
        Me.FormatTab = New System.Windows.Forms.TabPage()
        Me.FormatGroup = New System.Windows.Forms.GroupBox()
        Me.DateFormatNoteLabel = New System.Windows.Forms.Label()
        Me.DateFormatLabel = New System.Windows.Forms.Label()
        Me.DateFormatComboBox = New System.Windows.Forms.ComboBox()
        Me.CurrencyNoteLabel = New System.Windows.Forms.Label()
        Me.CurrencyLink = New System.Windows.Forms.LinkLabel()
        Me.CurrencyLabel = New System.Windows.Forms.Label()
        Me.CurrencyComboBox = New System.Windows.Forms.ComboBox()
        Me.DecimalsTextBox = New NORRARA.Visual.TextBox()
        Me.DecimalsLabel = New System.Windows.Forms.Label()
        Me.NameColumn = New System.Windows.Forms.ColumnHeader()
        Me.ValueColumn = New System.Windows.Forms.ColumnHeader()
        Me.IconList = New System.Windows.Forms.ImageList(Me._components)
        Me.ButtonsGroup = New System.Windows.Forms.GroupBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelFormButton = New NORRARA.Visual.ButtonCancelar()
        Me.TimeFormatLabel = New System.Windows.Forms.Label()
        Me.TimeFormatComboBox = New System.Windows.Forms.ComboBox()
        Me.LanguageLabel = New System.Windows.Forms.Label()
        Me.LanguageComboBox = New System.Windows.Forms.ComboBox()
        Me.SettingsTabs.SuspendLayout()
        Me.LogTab.SuspendLayout()
        Me.AdvancedGroup.SuspendLayout()
        Me.GeneralGroup.SuspendLayout()
        Me.ConnectionGroup.SuspendLayout()
        Me.PluginsTab.SuspendLayout()
        Me.PluginsFilterGroup.SuspendLayout()
        Me.MappingTab.SuspendLayout()
        Me.MappingGroup.SuspendLayout()
        Me.OptionsTab.SuspendLayout()
        Me.OptionsGroup.SuspendLayout()
        Me.GridTab.SuspendLayout()
        CType(Me.CellsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AccountTab.SuspendLayout()
        Me.AccountGroup.SuspendLayout()
        Me.IdentificationGroup.SuspendLayout()
        Me.OptionsPanel.SuspendLayout()
        Me.StatusGroup.SuspendLayout()
        Me.ServerGroup.SuspendLayout()
        Me.FormatTab.SuspendLayout()
        Me.FormatGroup.SuspendLayout()
        Me.ButtonsGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'RetryLabel
        '
        Me.RetryLabel.AutoSize = True
        Me.RetryLabel.Location = New System.Drawing.Point(305, 21)
        Me.RetryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RetryLabel.Name = StringResources.Lookup(1276982988)
        Me.RetryLabel.Size = New System.Drawing.Size(215, 13)
        Me.RetryLabel.TabIndex = 12
        Me.RetryLabel.Text = StringResources.Lookup(1276982819)
        Me.RetryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.RetryLabel, StringResources.Lookup(1276982803))
        '
        'IntervalLabel
        '
        Me.IntervalLabel.AutoSize = True
        Me.IntervalLabel.Location = New System.Drawing.Point(24, 21)
        Me.IntervalLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.IntervalLabel.Name = StringResources.Lookup(1276982863)
        Me.IntervalLabel.Size = New System.Drawing.Size(116, 13)
        Me.IntervalLabel.TabIndex = 0
        Me.IntervalLabel.Text = StringResources.Lookup(1276983203)
        Me.IntervalLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.IntervalLabel, StringResources.Lookup(1276983231))
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(519, 270)
        Me.BrowseButton.Name = StringResources.Lookup(1276983281)
        Me.BrowseButton.Size = New System.Drawing.Size(21, 21)
        Me.BrowseButton.TabIndex = 13
        Me.HelpToolTip.SetToolTip(Me.BrowseButton, StringResources.Lookup(1276983251))
        Me.BrowseButton.Visible = False
        '
        'ClearLogButton
        '
        Me.ClearLogButton.Location = New System.Drawing.Point(519, 248)
        Me.ClearLogButton.Name = StringResources.Lookup(1276983042)
        Me.ClearLogButton.Size = New System.Drawing.Size(21, 21)
        Me.ClearLogButton.TabIndex = 10
        Me.HelpToolTip.SetToolTip(Me.ClearLogButton, StringResources.Lookup(1276983070))
        Me.ClearLogButton.Visible = False
        '
        'ApplyButton
        '
        Me.ApplyButton.Location = New System.Drawing.Point(519, 35)
        Me.ApplyButton.Name = StringResources.Lookup(1276983113)
        Me.ApplyButton.Size = New System.Drawing.Size(21, 21)
        Me.ApplyButton.TabIndex = 3
        Me.HelpToolTip.SetToolTip(Me.ApplyButton, StringResources.Lookup(1276982445))
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Location = New System.Drawing.Point(129, 36)
        Me.SearchTextBox.MaxLength = 0
        Me.SearchTextBox.Name = StringResources.Lookup(1276982420)
        Me.SearchTextBox.Size = New System.Drawing.Size(388, 20)
        Me.SearchTextBox.TabIndex = 2
        Me.HelpToolTip.SetToolTip(Me.SearchTextBox, StringResources.Lookup(1276982515))
        '
        'ThirdRangeLabel
        '
        Me.ThirdRangeLabel.AutoSize = True
        Me.ThirdRangeLabel.Location = New System.Drawing.Point(299, 74)
        Me.ThirdRangeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ThirdRangeLabel.Name = StringResources.Lookup(1276982308)
        Me.ThirdRangeLabel.Size = New System.Drawing.Size(102, 13)
        Me.ThirdRangeLabel.TabIndex = 12
        Me.ThirdRangeLabel.Text = StringResources.Lookup(1276982330)
        Me.ThirdRangeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.ThirdRangeLabel, StringResources.Lookup(1276982291))
        '
        'FourthRangeLabel
        '
        Me.FourthRangeLabel.AutoSize = True
        Me.FourthRangeLabel.Location = New System.Drawing.Point(302, 96)
        Me.FourthRangeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FourthRangeLabel.Name = StringResources.Lookup(1276982386)
        Me.FourthRangeLabel.Size = New System.Drawing.Size(99, 13)
        Me.FourthRangeLabel.TabIndex = 15
        Me.FourthRangeLabel.Text = StringResources.Lookup(1276982336)
        Me.FourthRangeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.FourthRangeLabel, StringResources.Lookup(1276982361))
        '
        'DelayLabel
        '
        Me.DelayLabel.AutoSize = True
        Me.DelayLabel.Location = New System.Drawing.Point(342, 43)
        Me.DelayLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DelayLabel.Name = StringResources.Lookup(1276982697)
        Me.DelayLabel.Size = New System.Drawing.Size(178, 13)
        Me.DelayLabel.TabIndex = 14
        Me.DelayLabel.Text = StringResources.Lookup(1276982659)
        Me.DelayLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.DelayLabel, StringResources.Lookup(1276982760))
        '
        'WarnCheck
        '
        Me.WarnCheck.AutoSize = True
        Me.WarnCheck.Location = New System.Drawing.Point(27, 227)
        Me.WarnCheck.Name = StringResources.Lookup(1276982533)
        Me.WarnCheck.Size = New System.Drawing.Size(439, 17)
        Me.WarnCheck.TabIndex = 26
        Me.WarnCheck.Text = StringResources.Lookup(1276982633)
        Me.HelpToolTip.SetToolTip(Me.WarnCheck, resources.GetString(StringResources.Lookup(1276981889)))
        '
        'IdentifierLabel
        '
        Me.IdentifierLabel.AutoSize = True
        Me.IdentifierLabel.Location = New System.Drawing.Point(4, 42)
        Me.IdentifierLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.IdentifierLabel.Name = StringResources.Lookup(1276981997)
        Me.IdentifierLabel.Size = New System.Drawing.Size(101, 13)
        Me.IdentifierLabel.TabIndex = 2
        Me.IdentifierLabel.Text = StringResources.Lookup(1276982014)
        Me.IdentifierLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.IdentifierLabel, StringResources.Lookup(1276981974))
        '
        'NumberLabel
        '
        Me.NumberLabel.AutoSize = True
        Me.NumberLabel.Location = New System.Drawing.Point(55, 20)
        Me.NumberLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NumberLabel.Name = StringResources.Lookup(1276982173)
        Me.NumberLabel.Size = New System.Drawing.Size(50, 13)
        Me.NumberLabel.TabIndex = 0
        Me.NumberLabel.Text = StringResources.Lookup(1276982259)
        Me.NumberLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpToolTip.SetToolTip(Me.NumberLabel, StringResources.Lookup(1276982210))
        '
        'BackupPathButton
        '
        Me.BackupPathButton.Location = New System.Drawing.Point(519, 292)
        Me.BackupPathButton.Name = StringResources.Lookup(1276982045)
        Me.BackupPathButton.Size = New System.Drawing.Size(21, 21)
        Me.BackupPathButton.TabIndex = 16
        Me.HelpToolTip.SetToolTip(Me.BackupPathButton, StringResources.Lookup(1276982143))
        Me.BackupPathButton.Visible = False
        '
        'ExportPathButton
        '
        Me.ExportPathButton.Location = New System.Drawing.Point(519, 314)
        Me.ExportPathButton.Name = StringResources.Lookup(1276981422)
        Me.ExportPathButton.Size = New System.Drawing.Size(21, 21)
        Me.ExportPathButton.TabIndex = 19
        Me.HelpToolTip.SetToolTip(Me.ExportPathButton, StringResources.Lookup(1276982143))
        Me.ExportPathButton.Visible = False
        '
        'SettingsTabs
        '
        Me.SettingsTabs.Controls.Add(Me.LogTab)
        Me.SettingsTabs.Controls.Add(Me.PluginsTab)
        Me.SettingsTabs.Controls.Add(Me.MappingTab)
        Me.SettingsTabs.Controls.Add(Me.OptionsTab)
        Me.SettingsTabs.Controls.Add(Me.GridTab)
        Me.SettingsTabs.Controls.Add(Me.AccountTab)
        Me.SettingsTabs.Controls.Add(Me.FormatTab)
        Me.SettingsTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SettingsTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.SettingsTabs.Location = New System.Drawing.Point(0, 0)
        Me.SettingsTabs.Name = StringResources.Lookup(1276822858)
        Me.SettingsTabs.SelectedIndex = 2
        Me.SettingsTabs.Size = New System.Drawing.Size(624, 439)
        Me.SettingsTabs.TabIndex = 0
        '
        'LogTab
        '
        Me.LogTab.Controls.Add(Me.AdvancedGroup)
        Me.LogTab.Location = New System.Drawing.Point(4, 22)
        Me.LogTab.Name = StringResources.Lookup(1276822874)
        Me.LogTab.Size = New System.Drawing.Size(616, 413)
        Me.LogTab.TabIndex = 0
        Me.LogTab.Text = StringResources.Lookup(1276981384)
        '
        'AdvancedGroup
        '
        Me.AdvancedGroup.Controls.Add(Me.ThresholdTextBox)
        Me.AdvancedGroup.Controls.Add(Me.ThresholdLabel)
        Me.AdvancedGroup.Controls.Add(Me.ModeComboBox)
        Me.AdvancedGroup.Controls.Add(Me.ModeLabel)
        Me.AdvancedGroup.Controls.Add(Me.DelayTextBox)
        Me.AdvancedGroup.Controls.Add(Me.DelayLabel)
        Me.AdvancedGroup.Controls.Add(Me.GeneralGroup)
        Me.AdvancedGroup.Controls.Add(Me.NameTextBox)
        Me.AdvancedGroup.Controls.Add(Me.HostTextBox)
        Me.AdvancedGroup.Controls.Add(Me.PortTextBox)
        Me.AdvancedGroup.Controls.Add(Me.CatalogTextBox)
        Me.AdvancedGroup.Controls.Add(Me.PasswordTextBox)
        Me.AdvancedGroup.Controls.Add(Me.DatabaseTextBox)
        Me.AdvancedGroup.Controls.Add(Me.ConnectionGroup)
        Me.AdvancedGroup.Controls.Add(Me.TimeoutTextBox)
        Me.AdvancedGroup.Controls.Add(Me.TimeoutLabel)
        Me.AdvancedGroup.Controls.Add(Me.RetryLabel)
        Me.AdvancedGroup.Controls.Add(Me.IntervalLabel)
        Me.AdvancedGroup.Controls.Add(Me.SizeLabel)
        Me.AdvancedGroup.Controls.Add(Me.LimitLabel)
        Me.AdvancedGroup.Controls.Add(Me.PageLabel)
        Me.AdvancedGroup.Controls.Add(Me.OrderLabel)
        Me.AdvancedGroup.Controls.Add(Me.FilterLabel)
        Me.AdvancedGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvancedGroup.Location = New System.Drawing.Point(0, 0)
        Me.AdvancedGroup.Name = StringResources.Lookup(1276981396)
        Me.AdvancedGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.AdvancedGroup.Size = New System.Drawing.Size(616, 413)
        Me.AdvancedGroup.TabIndex = 0
        Me.AdvancedGroup.TabStop = False
        '
        'ThresholdTextBox
        '
        Me.ThresholdTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ThresholdTextBox.CaracterEspecialPermitir = String.Empty
        Me.ThresholdTextBox.Location = New System.Drawing.Point(481, 153)
        Me.ThresholdTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ThresholdTextBox.MaxLength = 6
        Me.ThresholdTextBox.Name = StringResources.Lookup(1276981479)
        Me.ThresholdTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ThresholdTextBox.TabIndex = 18
        Me.ThresholdTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'ThresholdLabel
        '
        Me.ThresholdLabel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ThresholdLabel.AutoSize = True
        Me.ThresholdLabel.Location = New System.Drawing.Point(54, 156)
        Me.ThresholdLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ThresholdLabel.Name = StringResources.Lookup(1276981503)
        Me.ThresholdLabel.Size = New System.Drawing.Size(426, 13)
        Me.ThresholdLabel.TabIndex = 17
        Me.ThresholdLabel.Text = StringResources.Lookup(1276981463)
        Me.ThresholdLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ModeComboBox
        '
        Me.ModeComboBox.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ModeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModeComboBox.FormattingEnabled = True
        Me.ModeComboBox.Location = New System.Drawing.Point(71, 206)
        Me.ModeComboBox.Name = StringResources.Lookup(1276981363)
        Me.ModeComboBox.Size = New System.Drawing.Size(476, 21)
        Me.ModeComboBox.TabIndex = 20
        '
        'ModeLabel
        '
        Me.ModeLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ModeLabel.AutoSize = True
        Me.ModeLabel.Location = New System.Drawing.Point(69, 190)
        Me.ModeLabel.Name = StringResources.Lookup(1276981316)
        Me.ModeLabel.Size = New System.Drawing.Size(363, 13)
        Me.ModeLabel.TabIndex = 19
        Me.ModeLabel.Text = StringResources.Lookup(1276981337)
        '
        'DelayTextBox
        '
        Me.DelayTextBox.CaracterEspecialPermitir = String.Empty
        Me.DelayTextBox.Location = New System.Drawing.Point(523, 40)
        Me.DelayTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DelayTextBox.MaxLength = 6
        Me.DelayTextBox.Name = StringResources.Lookup(1276981742)
        Me.DelayTextBox.Size = New System.Drawing.Size(82, 20)
        Me.DelayTextBox.TabIndex = 15
        Me.DelayTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'GeneralGroup
        '
        Me.GeneralGroup.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GeneralGroup.Controls.Add(Me.AutoSaveCheck)
        Me.GeneralGroup.Controls.Add(Me.PathTextBox)
        Me.GeneralGroup.Controls.Add(Me.TitleLabel)
        Me.GeneralGroup.Controls.Add(Me.SubtitleLabel)
        Me.GeneralGroup.Location = New System.Drawing.Point(15, 333)
        Me.GeneralGroup.Name = StringResources.Lookup(1276981696)
        Me.GeneralGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.GeneralGroup.Size = New System.Drawing.Size(583, 65)
        Me.GeneralGroup.TabIndex = 22
        Me.GeneralGroup.TabStop = False
        '
        'AutoSaveCheck
        '
        Me.AutoSaveCheck.AutoSize = True
        Me.AutoSaveCheck.Location = New System.Drawing.Point(9, 15)
        Me.AutoSaveCheck.Name = StringResources.Lookup(1276981720)
        Me.AutoSaveCheck.Size = New System.Drawing.Size(205, 17)
        Me.AutoSaveCheck.TabIndex = 1
        Me.AutoSaveCheck.Text = StringResources.Lookup(1276981562)
        '
        'PathTextBox
        '
        Me.PathTextBox.CaracterEspecialPermitir = String.Empty
        Me.PathTextBox.Location = New System.Drawing.Point(289, 35)
        Me.PathTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PathTextBox.MaxLength = 10
        Me.PathTextBox.Name = StringResources.Lookup(1276981604)
        Me.PathTextBox.Size = New System.Drawing.Size(82, 20)
        Me.PathTextBox.TabIndex = 3
        Me.PathTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(107, 38)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.Lookup(1276981631)
        Me.TitleLabel.Size = New System.Drawing.Size(179, 13)
        Me.TitleLabel.TabIndex = 2
        Me.TitleLabel.Text = StringResources.Lookup(1276981598)
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SubtitleLabel
        '
        Me.SubtitleLabel.AutoSize = True
        Me.SubtitleLabel.Location = New System.Drawing.Point(373, 38)
        Me.SubtitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SubtitleLabel.Name = StringResources.Lookup(1276984966)
        Me.SubtitleLabel.Size = New System.Drawing.Size(168, 13)
        Me.SubtitleLabel.TabIndex = 0
        Me.SubtitleLabel.Text = StringResources.Lookup(1276984989)
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(141, 18)
        Me.NameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameTextBox.MaxLength = 30
        Me.NameTextBox.Name = StringResources.Lookup(1276985034)
        Me.NameTextBox.Size = New System.Drawing.Size(160, 20)
        Me.NameTextBox.TabIndex = 1
        '
        'HostTextBox
        '
        Me.HostTextBox.Location = New System.Drawing.Point(141, 128)
        Me.HostTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.HostTextBox.MaxLength = 30
        Me.HostTextBox.Name = StringResources.Lookup(1276985054)
        Me.HostTextBox.Size = New System.Drawing.Size(160, 20)
        Me.HostTextBox.TabIndex = 11
        '
        'PortTextBox
        '
        Me.PortTextBox.Location = New System.Drawing.Point(141, 106)
        Me.PortTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PortTextBox.MaxLength = 30
        Me.PortTextBox.Name = StringResources.Lookup(1276984878)
        Me.PortTextBox.Size = New System.Drawing.Size(160, 20)
        Me.PortTextBox.TabIndex = 9
        '
        'CatalogTextBox
        '
        Me.CatalogTextBox.Location = New System.Drawing.Point(141, 84)
        Me.CatalogTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CatalogTextBox.MaxLength = 30
        Me.CatalogTextBox.Name = StringResources.Lookup(1276984894)
        Me.CatalogTextBox.Size = New System.Drawing.Size(160, 20)
        Me.CatalogTextBox.TabIndex = 7
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Location = New System.Drawing.Point(141, 62)
        Me.PasswordTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PasswordTextBox.MaxLength = 30
        Me.PasswordTextBox.Name = StringResources.Lookup(1276984846)
        Me.PasswordTextBox.Size = New System.Drawing.Size(160, 20)
        Me.PasswordTextBox.TabIndex = 5
        '
        'DatabaseTextBox
        '
        Me.DatabaseTextBox.Location = New System.Drawing.Point(141, 40)
        Me.DatabaseTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DatabaseTextBox.MaxLength = 30
        Me.DatabaseTextBox.Name = StringResources.Lookup(1276984862)
        Me.DatabaseTextBox.Size = New System.Drawing.Size(160, 20)
        Me.DatabaseTextBox.TabIndex = 3
        '
        'ConnectionGroup
        '
        Me.ConnectionGroup.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ConnectionGroup.Controls.Add(Me.ProtocolComboBox)
        Me.ConnectionGroup.Controls.Add(Me.ProtocolLabel)
        Me.ConnectionGroup.Controls.Add(Me.DriverComboBox)
        Me.ConnectionGroup.Controls.Add(Me.EncodingComboBox)
        Me.ConnectionGroup.Controls.Add(Me.HostLabel)
        Me.ConnectionGroup.Controls.Add(Me.PortLabel)
        Me.ConnectionGroup.Controls.Add(Me.UserLabel)
        Me.ConnectionGroup.Controls.Add(Me.PasswordLabel)
        Me.ConnectionGroup.Location = New System.Drawing.Point(15, 233)
        Me.ConnectionGroup.Name = StringResources.Lookup(1276984942)
        Me.ConnectionGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ConnectionGroup.Size = New System.Drawing.Size(583, 94)
        Me.ConnectionGroup.TabIndex = 21
        Me.ConnectionGroup.TabStop = False
        Me.ConnectionGroup.Text = StringResources.Lookup(1276984902)
        '
        'ProtocolComboBox
        '
        Me.ProtocolComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProtocolComboBox.Location = New System.Drawing.Point(217, 63)
        Me.ProtocolComboBox.Margin = New System.Windows.Forms.Padding(1, 6, 3, 6)
        Me.ProtocolComboBox.Name = StringResources.Lookup(1276985255)
        Me.ProtocolComboBox.Size = New System.Drawing.Size(316, 21)
        Me.ProtocolComboBox.TabIndex = 26
        '
        'ProtocolLabel
        '
        Me.ProtocolLabel.AutoSize = True
        Me.ProtocolLabel.Location = New System.Drawing.Point(45, 66)
        Me.ProtocolLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ProtocolLabel.Name = StringResources.Lookup(1276985274)
        Me.ProtocolLabel.Size = New System.Drawing.Size(169, 13)
        Me.ProtocolLabel.TabIndex = 25
        Me.ProtocolLabel.Text = StringResources.Lookup(1276985225)
        Me.ProtocolLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DriverComboBox
        '
        Me.DriverComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DriverComboBox.Location = New System.Drawing.Point(96, 18)
        Me.DriverComboBox.Margin = New System.Windows.Forms.Padding(1, 12, 1, 1)
        Me.DriverComboBox.Name = StringResources.Lookup(1276985328)
        Me.DriverComboBox.Size = New System.Drawing.Size(43, 21)
        Me.DriverComboBox.TabIndex = 1
        '
        'EncodingComboBox
        '
        Me.EncodingComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncodingComboBox.Location = New System.Drawing.Point(96, 41)
        Me.EncodingComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.EncodingComboBox.Name = StringResources.Lookup(1276985296)
        Me.EncodingComboBox.Size = New System.Drawing.Size(43, 21)
        Me.EncodingComboBox.TabIndex = 4
        '
        'HostLabel
        '
        Me.HostLabel.AutoSize = True
        Me.HostLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.HostLabel.Location = New System.Drawing.Point(162, 44)
        Me.HostLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HostLabel.Name = StringResources.Lookup(1276823838)
        Me.HostLabel.Size = New System.Drawing.Size(339, 13)
        Me.HostLabel.TabIndex = 5
        Me.HostLabel.Text = StringResources.Lookup(1276985140)
        '
        'PortLabel
        '
        Me.PortLabel.AutoSize = True
        Me.PortLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.PortLabel.Location = New System.Drawing.Point(162, 21)
        Me.PortLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PortLabel.Name = StringResources.Lookup(1276826385)
        Me.PortLabel.Size = New System.Drawing.Size(235, 13)
        Me.PortLabel.TabIndex = 2
        Me.PortLabel.Text = StringResources.Lookup(1276985212)
        '
        'UserLabel
        '
        Me.UserLabel.AutoSize = True
        Me.UserLabel.Location = New System.Drawing.Point(28, 44)
        Me.UserLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.UserLabel.Name = StringResources.Lookup(1276984497)
        Me.UserLabel.Size = New System.Drawing.Size(67, 13)
        Me.UserLabel.TabIndex = 3
        Me.UserLabel.Text = StringResources.Lookup(1276984469)
        Me.UserLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.Location = New System.Drawing.Point(55, 21)
        Me.PasswordLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PasswordLabel.Name = StringResources.Lookup(1276984555)
        Me.PasswordLabel.Size = New System.Drawing.Size(40, 13)
        Me.PasswordLabel.TabIndex = 0
        Me.PasswordLabel.Text = StringResources.Lookup(1276984523)
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TimeoutTextBox
        '
        Me.TimeoutTextBox.CaracterEspecialPermitir = String.Empty
        Me.TimeoutTextBox.Location = New System.Drawing.Point(523, 18)
        Me.TimeoutTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TimeoutTextBox.MaxLength = 6
        Me.TimeoutTextBox.Name = StringResources.Lookup(1276984532)
        Me.TimeoutTextBox.Size = New System.Drawing.Size(82, 20)
        Me.TimeoutTextBox.TabIndex = 13
        Me.TimeoutTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'TimeoutLabel
        '
        Me.TimeoutLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.TimeoutLabel.Location = New System.Drawing.Point(323, 62)
        Me.TimeoutLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TimeoutLabel.Name = StringResources.Lookup(1276984363)
        Me.TimeoutLabel.Size = New System.Drawing.Size(282, 90)
        Me.TimeoutLabel.TabIndex = 16
        Me.TimeoutLabel.Text = resources.GetString(StringResources.Lookup(1276984382))
        Me.TimeoutLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SizeLabel
        '
        Me.SizeLabel.AutoSize = True
        Me.SizeLabel.Location = New System.Drawing.Point(48, 131)
        Me.SizeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SizeLabel.Name = StringResources.Lookup(1276984342)
        Me.SizeLabel.Size = New System.Drawing.Size(92, 13)
        Me.SizeLabel.TabIndex = 10
        Me.SizeLabel.Text = StringResources.Lookup(1276984422)
        Me.SizeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LimitLabel
        '
        Me.LimitLabel.AutoSize = True
        Me.LimitLabel.Location = New System.Drawing.Point(48, 109)
        Me.LimitLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.LimitLabel.Name = StringResources.Lookup(1276984446)
        Me.LimitLabel.Size = New System.Drawing.Size(92, 13)
        Me.LimitLabel.TabIndex = 8
        Me.LimitLabel.Text = StringResources.Lookup(1276984398)
        Me.LimitLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PageLabel
        '
        Me.PageLabel.AutoSize = True
        Me.PageLabel.Location = New System.Drawing.Point(48, 87)
        Me.PageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PageLabel.Name = StringResources.Lookup(1276984742)
        Me.PageLabel.Size = New System.Drawing.Size(92, 13)
        Me.PageLabel.TabIndex = 6
        Me.PageLabel.Text = StringResources.Lookup(1276984758)
        Me.PageLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OrderLabel
        '
        Me.OrderLabel.AutoSize = True
        Me.OrderLabel.Location = New System.Drawing.Point(48, 65)
        Me.OrderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.OrderLabel.Name = StringResources.Lookup(1276984718)
        Me.OrderLabel.Size = New System.Drawing.Size(92, 13)
        Me.OrderLabel.TabIndex = 4
        Me.OrderLabel.Text = StringResources.Lookup(1276984734)
        Me.OrderLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilterLabel
        '
        Me.FilterLabel.AutoSize = True
        Me.FilterLabel.Location = New System.Drawing.Point(48, 43)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = StringResources.Lookup(1276984822)
        Me.FilterLabel.Size = New System.Drawing.Size(92, 13)
        Me.FilterLabel.TabIndex = 2
        Me.FilterLabel.Text = StringResources.Lookup(1276984774)
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PluginsTab
        '
        Me.PluginsTab.Controls.Add(Me.EntriesList)
        Me.PluginsTab.Controls.Add(Me.PluginsFilterGroup)
        Me.PluginsTab.Location = New System.Drawing.Point(4, 22)
        Me.PluginsTab.Name = StringResources.Lookup(1276822231)
        Me.PluginsTab.Size = New System.Drawing.Size(616, 413)
        Me.PluginsTab.TabIndex = 1
        Me.PluginsTab.Text = StringResources.Lookup(1276641681)
        '
        'EntriesList
        '
        Me.EntriesList.CheckBoxes = True
        Me.EntriesList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EntriesList.HideSelection = False
        Me.EntriesList.LabelEdit = True
        Me.EntriesList.Location = New System.Drawing.Point(0, 44)
        Me.EntriesList.Name = StringResources.Lookup(1276984798)
        Me.EntriesList.Size = New System.Drawing.Size(616, 369)
        Me.EntriesList.TabIndex = 1
        Me.EntriesList.UseCompatibleStateImageBehavior = False
        '
        'PluginsFilterGroup
        '
        Me.PluginsFilterGroup.Controls.Add(Me.PluginsFilterLabel)
        Me.PluginsFilterGroup.Controls.Add(Me.PluginsFilterTextBox)
        Me.PluginsFilterGroup.Dock = System.Windows.Forms.DockStyle.Top
        Me.PluginsFilterGroup.Location = New System.Drawing.Point(0, 0)
        Me.PluginsFilterGroup.Name = StringResources.Lookup(1276984631)
        Me.PluginsFilterGroup.Size = New System.Drawing.Size(616, 44)
        Me.PluginsFilterGroup.TabIndex = 0
        Me.PluginsFilterGroup.TabStop = False
        '
        'PluginsFilterLabel
        '
        Me.PluginsFilterLabel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.PluginsFilterLabel.AutoSize = True
        Me.PluginsFilterLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.PluginsFilterLabel.Location = New System.Drawing.Point(262, 20)
        Me.PluginsFilterLabel.Name = StringResources.Lookup(1276984590)
        Me.PluginsFilterLabel.Size = New System.Drawing.Size(120, 13)
        Me.PluginsFilterLabel.TabIndex = 0
        Me.PluginsFilterLabel.Text = StringResources.Lookup(1276984603)
        '
        'PluginsFilterTextBox
        '
        Me.PluginsFilterTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.PluginsFilterTextBox.CaracterEspecialPermitir = String.Empty
        Me.PluginsFilterTextBox.Location = New System.Drawing.Point(386, 17)
        Me.PluginsFilterTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PluginsFilterTextBox.MaxLength = 50
        Me.PluginsFilterTextBox.Name = StringResources.Lookup(1276984692)
        Me.PluginsFilterTextBox.Size = New System.Drawing.Size(164, 20)
        Me.PluginsFilterTextBox.TabIndex = 1
        Me.PluginsFilterTextBox.TipoDados = NORRARA.Visual.TiposDados.Texto
        '
        'MappingTab
        '
        Me.MappingTab.Controls.Add(Me.MappingGroup)
        Me.MappingTab.Location = New System.Drawing.Point(4, 22)
        Me.MappingTab.Name = StringResources.Lookup(1276821662)
        Me.MappingTab.Size = New System.Drawing.Size(616, 413)
        Me.MappingTab.TabIndex = 2
        Me.MappingTab.Text = StringResources.Lookup(1276888350)
        '
        'MappingGroup
        '
        Me.MappingGroup.Controls.Add(Me.ExportPathButton)
        Me.MappingGroup.Controls.Add(Me.ExportPathTextBox)
        Me.MappingGroup.Controls.Add(Me.ExportPathLabel)
        Me.MappingGroup.Controls.Add(Me.BackupPathButton)
        Me.MappingGroup.Controls.Add(Me.BackupPathTextBox)
        Me.MappingGroup.Controls.Add(Me.BackupPathLabel)
        Me.MappingGroup.Controls.Add(Me.BrowseButton)
        Me.MappingGroup.Controls.Add(Me.PluginPathTextBox)
        Me.MappingGroup.Controls.Add(Me.DebugCheck)
        Me.MappingGroup.Controls.Add(Me.VerboseCheck)
        Me.MappingGroup.Controls.Add(Me.LogPathTextBox)
        Me.MappingGroup.Controls.Add(Me.ClearLogButton)
        Me.MappingGroup.Controls.Add(Me.CacheCheck)
        Me.MappingGroup.Controls.Add(Me.CompressCheck)
        Me.MappingGroup.Controls.Add(Me.ApplyButton)
        Me.MappingGroup.Controls.Add(Me.SearchTextBox)
        Me.MappingGroup.Controls.Add(Me.PluginPathLabel)
        Me.MappingGroup.Controls.Add(Me.SourceLabel)
        Me.MappingGroup.Controls.Add(Me.TargetLabel)
        Me.MappingGroup.Controls.Add(Me.SearchLabel)
        Me.MappingGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MappingGroup.Location = New System.Drawing.Point(0, 0)
        Me.MappingGroup.Name = StringResources.Lookup(1276950392)
        Me.MappingGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.MappingGroup.Size = New System.Drawing.Size(616, 413)
        Me.MappingGroup.TabIndex = 0
        Me.MappingGroup.TabStop = False
        '
        'ExportPathTextBox
        '
        Me.ExportPathTextBox.Location = New System.Drawing.Point(129, 315)
        Me.ExportPathTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ExportPathTextBox.MaxLength = 254
        Me.ExportPathTextBox.Name = StringResources.Lookup(1276984655)
        Me.ExportPathTextBox.Size = New System.Drawing.Size(388, 20)
        Me.ExportPathTextBox.TabIndex = 18
        Me.ExportPathTextBox.Visible = False
        '
        'ExportPathLabel
        '
        Me.ExportPathLabel.AutoSize = True
        Me.ExportPathLabel.Location = New System.Drawing.Point(22, 318)
        Me.ExportPathLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ExportPathLabel.Name = StringResources.Lookup(1276983978)
        Me.ExportPathLabel.Size = New System.Drawing.Size(104, 13)
        Me.ExportPathLabel.TabIndex = 17
        Me.ExportPathLabel.Text = StringResources.Lookup(1276983937)
        Me.ExportPathLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ExportPathLabel.Visible = False
        '
        'BackupPathTextBox
        '
        Me.BackupPathTextBox.Location = New System.Drawing.Point(129, 293)
        Me.BackupPathTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.BackupPathTextBox.MaxLength = 254
        Me.BackupPathTextBox.Name = StringResources.Lookup(1276983964)
        Me.BackupPathTextBox.Size = New System.Drawing.Size(388, 20)
        Me.BackupPathTextBox.TabIndex = 15
        Me.BackupPathTextBox.Visible = False
        '
        'BackupPathLabel
        '
        Me.BackupPathLabel.AutoSize = True
        Me.BackupPathLabel.Location = New System.Drawing.Point(22, 296)
        Me.BackupPathLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BackupPathLabel.Name = StringResources.Lookup(1276984059)
        Me.BackupPathLabel.Size = New System.Drawing.Size(104, 13)
        Me.BackupPathLabel.TabIndex = 14
        Me.BackupPathLabel.Text = StringResources.Lookup(1276984022)
        Me.BackupPathLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.BackupPathLabel.Visible = False
        '
        'PluginPathTextBox
        '
        Me.PluginPathTextBox.Location = New System.Drawing.Point(129, 271)
        Me.PluginPathTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PluginPathTextBox.MaxLength = 254
        Me.PluginPathTextBox.Name = StringResources.Lookup(1276983853)
        Me.PluginPathTextBox.Size = New System.Drawing.Size(388, 20)
        Me.PluginPathTextBox.TabIndex = 12
        Me.PluginPathTextBox.Visible = False
        '
        'DebugCheck
        '
        Me.DebugCheck.AutoSize = True
        Me.DebugCheck.Location = New System.Drawing.Point(27, 210)
        Me.DebugCheck.Name = StringResources.Lookup(1276983816)
        Me.DebugCheck.Size = New System.Drawing.Size(556, 17)
        Me.DebugCheck.TabIndex = 6
        Me.DebugCheck.Text = StringResources.Lookup(1276983914)
        Me.DebugCheck.Visible = False
        '
        'VerboseCheck
        '
        Me.VerboseCheck.AutoSize = True
        Me.VerboseCheck.Location = New System.Drawing.Point(27, 228)
        Me.VerboseCheck.Name = StringResources.Lookup(1276984223)
        Me.VerboseCheck.Size = New System.Drawing.Size(550, 17)
        Me.VerboseCheck.TabIndex = 7
        Me.VerboseCheck.Text = StringResources.Lookup(1276984312)
        Me.VerboseCheck.Visible = False
        '
        'LogPathTextBox
        '
        Me.LogPathTextBox.Location = New System.Drawing.Point(129, 249)
        Me.LogPathTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.LogPathTextBox.MaxLength = 254
        Me.LogPathTextBox.Name = StringResources.Lookup(1276984175)
        Me.LogPathTextBox.Size = New System.Drawing.Size(388, 20)
        Me.LogPathTextBox.TabIndex = 9
        Me.LogPathTextBox.Visible = False
        '
        'CacheCheck
        '
        Me.CacheCheck.AutoSize = True
        Me.CacheCheck.Location = New System.Drawing.Point(9, 192)
        Me.CacheCheck.Name = StringResources.Lookup(1276984132)
        Me.CacheCheck.Size = New System.Drawing.Size(564, 17)
        Me.CacheCheck.TabIndex = 5
        Me.CacheCheck.Text = StringResources.Lookup(1276983462)
        Me.CacheCheck.Visible = False
        '
        'CompressCheck
        '
        Me.CompressCheck.AutoSize = True
        Me.CompressCheck.Location = New System.Drawing.Point(9, 15)
        Me.CompressCheck.Name = StringResources.Lookup(1276983508)
        Me.CompressCheck.Size = New System.Drawing.Size(239, 17)
        Me.CompressCheck.TabIndex = 0
        Me.CompressCheck.Text = StringResources.Lookup(1276983353)
        '
        'PluginPathLabel
        '
        Me.PluginPathLabel.AutoSize = True
        Me.PluginPathLabel.Location = New System.Drawing.Point(22, 274)
        Me.PluginPathLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PluginPathLabel.Name = StringResources.Lookup(1276983407)
        Me.PluginPathLabel.Size = New System.Drawing.Size(104, 13)
        Me.PluginPathLabel.TabIndex = 11
        Me.PluginPathLabel.Text = StringResources.Lookup(1276983370)
        Me.PluginPathLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.PluginPathLabel.Visible = False
        '
        'SourceLabel
        '
        Me.SourceLabel.AutoSize = True
        Me.SourceLabel.Location = New System.Drawing.Point(22, 252)
        Me.SourceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SourceLabel.Name = StringResources.Lookup(1276983713)
        Me.SourceLabel.Size = New System.Drawing.Size(104, 13)
        Me.SourceLabel.TabIndex = 8
        Me.SourceLabel.Text = StringResources.Lookup(1276983742)
        Me.SourceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.SourceLabel.Visible = False
        '
        'TargetLabel
        '
        Me.TargetLabel.Location = New System.Drawing.Point(129, 60)
        Me.TargetLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TargetLabel.Name = StringResources.Lookup(1276983701)
        Me.TargetLabel.Size = New System.Drawing.Size(385, 40)
        Me.TargetLabel.TabIndex = 4
        Me.TargetLabel.Text = StringResources.Lookup(1276983799)
        '
        'SearchLabel
        '
        Me.SearchLabel.AutoSize = True
        Me.SearchLabel.Location = New System.Drawing.Point(14, 39)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchLabel.Name = StringResources.Lookup(1276987009)
        Me.SearchLabel.Size = New System.Drawing.Size(112, 13)
        Me.SearchLabel.TabIndex = 1
        Me.SearchLabel.Text = StringResources.Lookup(1276987036)
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OptionsTab
        '
        Me.OptionsTab.Controls.Add(Me.OptionsGroup)
        Me.OptionsTab.Location = New System.Drawing.Point(4, 22)
        Me.OptionsTab.Name = StringResources.Lookup(1276950496)
        Me.OptionsTab.Size = New System.Drawing.Size(616, 413)
        Me.OptionsTab.TabIndex = 3
        Me.OptionsTab.Text = StringResources.Lookup(1276987128)
        '
        'OptionsGroup
        '
        Me.OptionsGroup.AutoSize = True
        Me.OptionsGroup.Controls.Add(Me.FooterTextBox)
        Me.OptionsGroup.Controls.Add(Me.FooterLabel)
        Me.OptionsGroup.Controls.Add(Me.ProfileNoteLabel)
        Me.OptionsGroup.Controls.Add(Me.ProfileLabel)
        Me.OptionsGroup.Controls.Add(Me.ProfileComboBox)
        Me.OptionsGroup.Controls.Add(Me.ConfirmCheck)
        Me.OptionsGroup.Controls.Add(Me.WarnCheck)
        Me.OptionsGroup.Controls.Add(Me.MapCheck)
        Me.OptionsGroup.Controls.Add(Me.MapButton)
        Me.OptionsGroup.Controls.Add(Me.SyncCheck)
        Me.OptionsGroup.Controls.Add(Me.ReadOnlyCheck)
        Me.OptionsGroup.Controls.Add(Me.KeyTextBox)
        Me.OptionsGroup.Controls.Add(Me.KeyCheck)
        Me.OptionsGroup.Controls.Add(Me.FirstValueTextBox)
        Me.OptionsGroup.Controls.Add(Me.SyncValueTextBox)
        Me.OptionsGroup.Controls.Add(Me.FirstRangeFromTextBox)
        Me.OptionsGroup.Controls.Add(Me.SecondRangeFromTextBox)
        Me.OptionsGroup.Controls.Add(Me.FirstRangeToTextBox)
        Me.OptionsGroup.Controls.Add(Me.SecondRangeToTextBox)
        Me.OptionsGroup.Controls.Add(Me.ThirdRangeFromTextBox)
        Me.OptionsGroup.Controls.Add(Me.FourthRangeFromTextBox)
        Me.OptionsGroup.Controls.Add(Me.SecondValueTextBox)
        Me.OptionsGroup.Controls.Add(Me.FourthRangeToTextBox)
        Me.OptionsGroup.Controls.Add(Me.ThirdRangeToTextBox)
        Me.OptionsGroup.Controls.Add(Me.SecondValueLabel)
        Me.OptionsGroup.Controls.Add(Me.ThirdRangeLabel)
        Me.OptionsGroup.Controls.Add(Me.FourthRangeLabel)
        Me.OptionsGroup.Controls.Add(Me.ToHeaderLabel)
        Me.OptionsGroup.Controls.Add(Me.FromHeaderLabel)
        Me.OptionsGroup.Controls.Add(Me.SecondRangeLabel)
        Me.OptionsGroup.Controls.Add(Me.FirstRangeLabel)
        Me.OptionsGroup.Controls.Add(Me.SyncValueLabel)
        Me.OptionsGroup.Controls.Add(Me.FirstValueLabel)
        Me.OptionsGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionsGroup.Location = New System.Drawing.Point(0, 0)
        Me.OptionsGroup.Name = StringResources.Lookup(1276987093)
        Me.OptionsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.OptionsGroup.Size = New System.Drawing.Size(616, 413)
        Me.OptionsGroup.TabIndex = 0
        Me.OptionsGroup.TabStop = False
        '
        'FooterTextBox
        '
        Me.FooterTextBox.Location = New System.Drawing.Point(27, 370)
        Me.FooterTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FooterTextBox.MaxLength = 60
        Me.FooterTextBox.Name = StringResources.Lookup(1276986923)
        Me.FooterTextBox.Size = New System.Drawing.Size(541, 20)
        Me.FooterTextBox.TabIndex = 32
        '
        'FooterLabel
        '
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.Location = New System.Drawing.Point(27, 356)
        Me.FooterLabel.Margin = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.FooterLabel.Name = StringResources.Lookup(1276986880)
        Me.FooterLabel.Size = New System.Drawing.Size(492, 13)
        Me.FooterLabel.TabIndex = 31
        Me.FooterLabel.Text = StringResources.Lookup(1276986893)
        Me.FooterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProfileNoteLabel
        '
        Me.ProfileNoteLabel.AutoSize = True
        Me.ProfileNoteLabel.Location = New System.Drawing.Point(30, 318)
        Me.ProfileNoteLabel.Name = StringResources.Lookup(1276987315)
        Me.ProfileNoteLabel.Size = New System.Drawing.Size(543, 26)
        Me.ProfileNoteLabel.TabIndex = 30
        Me.ProfileNoteLabel.Text = StringResources.Lookup(1276987324)
        '
        'ProfileLabel
        '
        Me.ProfileLabel.AutoSize = True
        Me.ProfileLabel.Location = New System.Drawing.Point(27, 282)
        Me.ProfileLabel.Margin = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.ProfileLabel.Name = StringResources.Lookup(1276987244)
        Me.ProfileLabel.Size = New System.Drawing.Size(148, 13)
        Me.ProfileLabel.TabIndex = 28
        Me.ProfileLabel.Text = StringResources.Lookup(1276987257)
        Me.ProfileLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProfileComboBox
        '
        Me.ProfileComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProfileComboBox.Location = New System.Drawing.Point(27, 296)
        Me.ProfileComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ProfileComboBox.Name = StringResources.Lookup(1276987231)
        Me.ProfileComboBox.Size = New System.Drawing.Size(541, 21)
        Me.ProfileComboBox.TabIndex = 29
        '
        'ConfirmCheck
        '
        Me.ConfirmCheck.AutoSize = True
        Me.ConfirmCheck.Location = New System.Drawing.Point(27, 250)
        Me.ConfirmCheck.Name = StringResources.Lookup(1276986548)
        Me.ConfirmCheck.Size = New System.Drawing.Size(341, 17)
        Me.ConfirmCheck.TabIndex = 27
        Me.ConfirmCheck.Text = StringResources.Lookup(1276986511)
        '
        'MapCheck
        '
        Me.MapCheck.AutoSize = True
        Me.MapCheck.Location = New System.Drawing.Point(27, 204)
        Me.MapCheck.Name = StringResources.Lookup(1276986583)
        Me.MapCheck.Size = New System.Drawing.Size(256, 17)
        Me.MapCheck.TabIndex = 25
        Me.MapCheck.Text = StringResources.Lookup(1276986422)
        '
        'MapButton
        '
        Me.MapButton.AutoSize = True
        Me.MapButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MapButton.Location = New System.Drawing.Point(104, 79)
        Me.MapButton.Name = StringResources.Lookup(1276986472)
        Me.MapButton.Size = New System.Drawing.Size(107, 23)
        Me.MapButton.TabIndex = 18
        Me.MapButton.TabStop = False
        Me.MapButton.Text = StringResources.Lookup(1276986433)
        '
        'SyncCheck
        '
        Me.SyncCheck.AutoSize = True
        Me.SyncCheck.Location = New System.Drawing.Point(27, 183)
        Me.SyncCheck.Name = StringResources.Lookup(1276986460)
        Me.SyncCheck.Size = New System.Drawing.Size(228, 17)
        Me.SyncCheck.TabIndex = 22
        Me.SyncCheck.Text = StringResources.Lookup(1276986808)
        '
        'ReadOnlyCheck
        '
        Me.ReadOnlyCheck.AutoSize = True
        Me.ReadOnlyCheck.Location = New System.Drawing.Point(27, 138)
        Me.ReadOnlyCheck.Name = StringResources.Lookup(1276986858)
        Me.ReadOnlyCheck.Size = New System.Drawing.Size(464, 17)
        Me.ReadOnlyCheck.TabIndex = 20
        Me.ReadOnlyCheck.Text = StringResources.Lookup(1276986878)
        '
        'KeyTextBox
        '
        Me.KeyTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.KeyTextBox.Location = New System.Drawing.Point(45, 156)
        Me.KeyTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.KeyTextBox.MaxLength = 120
        Me.KeyTextBox.Name = StringResources.Lookup(1276986655)
        Me.KeyTextBox.Size = New System.Drawing.Size(522, 20)
        Me.KeyTextBox.TabIndex = 21
        '
        'KeyCheck
        '
        Me.KeyCheck.AutoSize = True
        Me.KeyCheck.Location = New System.Drawing.Point(27, 117)
        Me.KeyCheck.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.KeyCheck.Name = StringResources.Lookup(1276986739)
        Me.KeyCheck.Size = New System.Drawing.Size(188, 17)
        Me.KeyCheck.TabIndex = 19
        Me.KeyCheck.Text = StringResources.Lookup(1276986688)
        '
        'FirstValueTextBox
        '
        Me.FirstValueTextBox.CaracterEspecialPermitir = String.Empty
        Me.FirstValueTextBox.Location = New System.Drawing.Point(129, 27)
        Me.FirstValueTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FirstValueTextBox.MaxLength = 6
        Me.FirstValueTextBox.Name = StringResources.Lookup(1276986021)
        Me.FirstValueTextBox.Size = New System.Drawing.Size(82, 20)
        Me.FirstValueTextBox.TabIndex = 1
        Me.FirstValueTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'SyncValueTextBox
        '
        Me.SyncValueTextBox.CaracterEspecialPermitir = String.Empty
        Me.SyncValueTextBox.Location = New System.Drawing.Point(486, 181)
        Me.SyncValueTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SyncValueTextBox.MaxLength = 6
        Me.SyncValueTextBox.Name = StringResources.Lookup(1276986042)
        Me.SyncValueTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SyncValueTextBox.TabIndex = 24
        Me.SyncValueTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'FirstRangeFromTextBox
        '
        Me.FirstRangeFromTextBox.CaracterEspecialPermitir = String.Empty
        Me.FirstRangeFromTextBox.Location = New System.Drawing.Point(402, 27)
        Me.FirstRangeFromTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FirstRangeFromTextBox.MaxLength = 6
        Me.FirstRangeFromTextBox.Name = StringResources.Lookup(1276986003)
        Me.FirstRangeFromTextBox.Size = New System.Drawing.Size(82, 20)
        Me.FirstRangeFromTextBox.TabIndex = 7
        Me.FirstRangeFromTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'SecondRangeFromTextBox
        '
        Me.SecondRangeFromTextBox.CaracterEspecialPermitir = String.Empty
        Me.SecondRangeFromTextBox.Location = New System.Drawing.Point(402, 49)
        Me.SecondRangeFromTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondRangeFromTextBox.MaxLength = 6
        Me.SecondRangeFromTextBox.Name = StringResources.Lookup(1276986080)
        Me.SecondRangeFromTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondRangeFromTextBox.TabIndex = 10
        Me.SecondRangeFromTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'FirstRangeToTextBox
        '
        Me.FirstRangeToTextBox.CaracterEspecialPermitir = String.Empty
        Me.FirstRangeToTextBox.Location = New System.Drawing.Point(486, 27)
        Me.FirstRangeToTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FirstRangeToTextBox.MaxLength = 6
        Me.FirstRangeToTextBox.Name = StringResources.Lookup(1276986100)
        Me.FirstRangeToTextBox.Size = New System.Drawing.Size(82, 20)
        Me.FirstRangeToTextBox.TabIndex = 8
        Me.FirstRangeToTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'SecondRangeToTextBox
        '
        Me.SecondRangeToTextBox.CaracterEspecialPermitir = String.Empty
        Me.SecondRangeToTextBox.Location = New System.Drawing.Point(486, 49)
        Me.SecondRangeToTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondRangeToTextBox.MaxLength = 6
        Me.SecondRangeToTextBox.Name = StringResources.Lookup(1276986056)
        Me.SecondRangeToTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondRangeToTextBox.TabIndex = 11
        Me.SecondRangeToTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'ThirdRangeFromTextBox
        '
        Me.ThirdRangeFromTextBox.CaracterEspecialPermitir = String.Empty
        Me.ThirdRangeFromTextBox.Location = New System.Drawing.Point(402, 71)
        Me.ThirdRangeFromTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ThirdRangeFromTextBox.MaxLength = 6
        Me.ThirdRangeFromTextBox.Name = StringResources.Lookup(1276985891)
        Me.ThirdRangeFromTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ThirdRangeFromTextBox.TabIndex = 13
        Me.ThirdRangeFromTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'FourthRangeFromTextBox
        '
        Me.FourthRangeFromTextBox.CaracterEspecialPermitir = String.Empty
        Me.FourthRangeFromTextBox.Location = New System.Drawing.Point(402, 93)
        Me.FourthRangeFromTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FourthRangeFromTextBox.MaxLength = 6
        Me.FourthRangeFromTextBox.Name = StringResources.Lookup(1276985905)
        Me.FourthRangeFromTextBox.Size = New System.Drawing.Size(82, 20)
        Me.FourthRangeFromTextBox.TabIndex = 16
        Me.FourthRangeFromTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'SecondValueTextBox
        '
        Me.SecondValueTextBox.CaracterEspecialPermitir = String.Empty
        Me.SecondValueTextBox.Location = New System.Drawing.Point(129, 49)
        Me.SecondValueTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondValueTextBox.MaxLength = 6
        Me.SecondValueTextBox.Name = StringResources.Lookup(1276985863)
        Me.SecondValueTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondValueTextBox.TabIndex = 3
        Me.SecondValueTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'FourthRangeToTextBox
        '
        Me.FourthRangeToTextBox.CaracterEspecialPermitir = String.Empty
        Me.FourthRangeToTextBox.Location = New System.Drawing.Point(486, 93)
        Me.FourthRangeToTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FourthRangeToTextBox.MaxLength = 6
        Me.FourthRangeToTextBox.Name = StringResources.Lookup(1276985880)
        Me.FourthRangeToTextBox.Size = New System.Drawing.Size(82, 20)
        Me.FourthRangeToTextBox.TabIndex = 17
        Me.FourthRangeToTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'ThirdRangeToTextBox
        '
        Me.ThirdRangeToTextBox.CaracterEspecialPermitir = String.Empty
        Me.ThirdRangeToTextBox.Location = New System.Drawing.Point(486, 71)
        Me.ThirdRangeToTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ThirdRangeToTextBox.MaxLength = 6
        Me.ThirdRangeToTextBox.Name = StringResources.Lookup(1276985965)
        Me.ThirdRangeToTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ThirdRangeToTextBox.TabIndex = 14
        Me.ThirdRangeToTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'SecondValueLabel
        '
        Me.SecondValueLabel.AutoSize = True
        Me.SecondValueLabel.Location = New System.Drawing.Point(17, 52)
        Me.SecondValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondValueLabel.Name = StringResources.Lookup(1276985926)
        Me.SecondValueLabel.Size = New System.Drawing.Size(111, 13)
        Me.SecondValueLabel.TabIndex = 2
        Me.SecondValueLabel.Text = StringResources.Lookup(1276985947)
        Me.SecondValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ToHeaderLabel
        '
        Me.ToHeaderLabel.AutoSize = True
        Me.ToHeaderLabel.Location = New System.Drawing.Point(495, 12)
        Me.ToHeaderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ToHeaderLabel.Name = StringResources.Lookup(1276986289)
        Me.ToHeaderLabel.Size = New System.Drawing.Size(65, 13)
        Me.ToHeaderLabel.TabIndex = 5
        Me.ToHeaderLabel.Text = StringResources.Lookup(1276986245)
        Me.ToHeaderLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FromHeaderLabel
        '
        Me.FromHeaderLabel.AutoSize = True
        Me.FromHeaderLabel.Location = New System.Drawing.Point(417, 12)
        Me.FromHeaderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FromHeaderLabel.Name = StringResources.Lookup(1276986266)
        Me.FromHeaderLabel.Size = New System.Drawing.Size(51, 13)
        Me.FromHeaderLabel.TabIndex = 4
        Me.FromHeaderLabel.Text = StringResources.Lookup(1276986347)
        Me.FromHeaderLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SecondRangeLabel
        '
        Me.SecondRangeLabel.AutoSize = True
        Me.SecondRangeLabel.Location = New System.Drawing.Point(286, 52)
        Me.SecondRangeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondRangeLabel.Name = StringResources.Lookup(1276986362)
        Me.SecondRangeLabel.Size = New System.Drawing.Size(115, 13)
        Me.SecondRangeLabel.TabIndex = 9
        Me.SecondRangeLabel.Text = StringResources.Lookup(1276986318)
        Me.SecondRangeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FirstRangeLabel
        '
        Me.FirstRangeLabel.AutoSize = True
        Me.FirstRangeLabel.Location = New System.Drawing.Point(308, 30)
        Me.FirstRangeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstRangeLabel.Name = StringResources.Lookup(1276986149)
        Me.FirstRangeLabel.Size = New System.Drawing.Size(93, 13)
        Me.FirstRangeLabel.TabIndex = 6
        Me.FirstRangeLabel.Text = StringResources.Lookup(1276986170)
        Me.FirstRangeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SyncValueLabel
        '
        Me.SyncValueLabel.AutoSize = True
        Me.SyncValueLabel.Location = New System.Drawing.Point(293, 184)
        Me.SyncValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SyncValueLabel.Name = StringResources.Lookup(1276986130)
        Me.SyncValueLabel.Size = New System.Drawing.Size(191, 13)
        Me.SyncValueLabel.TabIndex = 23
        Me.SyncValueLabel.Text = StringResources.Lookup(1276986219)
        Me.SyncValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FirstValueLabel
        '
        Me.FirstValueLabel.AutoSize = True
        Me.FirstValueLabel.Location = New System.Drawing.Point(30, 30)
        Me.FirstValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstValueLabel.Name = StringResources.Lookup(1276986192)
        Me.FirstValueLabel.Size = New System.Drawing.Size(98, 13)
        Me.FirstValueLabel.TabIndex = 0
        Me.FirstValueLabel.Text = StringResources.Lookup(1276985505)
        Me.FirstValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GridTab
        '
        Me.GridTab.Controls.Add(Me.CellsGrid)
        Me.GridTab.Location = New System.Drawing.Point(4, 22)
        Me.GridTab.Name = StringResources.Lookup(1276950370)
        Me.GridTab.Size = New System.Drawing.Size(616, 413)
        Me.GridTab.TabIndex = 4
        Me.GridTab.Text = StringResources.Lookup(1276985529)
        '
        'CellsGrid
        '
        Me.CellsGrid.AllowInsertRemoveRows = False
        Me.CellsGrid.AllowMenus = False
        Me.CellsGrid.AllowMoveRows = False
        Me.CellsGrid.AllowSort = False
        Me.CellsGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.CellsGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.CellsGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CellsGrid.IsReady = True
        Me.CellsGrid.Location = New System.Drawing.Point(0, 0)
        Me.CellsGrid.Name = StringResources.Lookup(1276985494)
        Me.CellsGrid.ReadOnly = False
        Me.CellsGrid.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.CellsGrid.Size = New System.Drawing.Size(616, 413)
        Me.CellsGrid.TabIndex = 0
        '
        'AccountTab
        '
        Me.AccountTab.Controls.Add(Me.AccountGroup)
        Me.AccountTab.Location = New System.Drawing.Point(4, 22)
        Me.AccountTab.Name = StringResources.Lookup(1276985575)
        Me.AccountTab.Size = New System.Drawing.Size(616, 413)
        Me.AccountTab.TabIndex = 5
        Me.AccountTab.Text = StringResources.Lookup(1276652657)
        '
        'AccountGroup
        '
        Me.AccountGroup.Controls.Add(Me.IdentificationGroup)
        Me.AccountGroup.Controls.Add(Me.OptionsPanel)
        Me.AccountGroup.Controls.Add(Me.StatusGroup)
        Me.AccountGroup.Controls.Add(Me.ServerGroup)
        Me.AccountGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AccountGroup.Location = New System.Drawing.Point(0, 0)
        Me.AccountGroup.Name = StringResources.Lookup(1276985597)
        Me.AccountGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.AccountGroup.Size = New System.Drawing.Size(616, 413)
        Me.AccountGroup.TabIndex = 0
        Me.AccountGroup.TabStop = False
        '
        'IdentificationGroup
        '
        Me.IdentificationGroup.Controls.Add(Me.IdentifierTextBox)
        Me.IdentificationGroup.Controls.Add(Me.IdentifierLabel)
        Me.IdentificationGroup.Controls.Add(Me.NumberTextBox)
        Me.IdentificationGroup.Controls.Add(Me.NumberLabel)
        Me.IdentificationGroup.Location = New System.Drawing.Point(14, 186)
        Me.IdentificationGroup.Name = StringResources.Lookup(1276985553)
        Me.IdentificationGroup.Size = New System.Drawing.Size(322, 73)
        Me.IdentificationGroup.TabIndex = 2
        Me.IdentificationGroup.TabStop = False
        Me.IdentificationGroup.Text = StringResources.Lookup(1276985379)
        '
        'IdentifierTextBox
        '
        Me.IdentifierTextBox.Location = New System.Drawing.Point(108, 39)
        Me.IdentifierTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.IdentifierTextBox.MaxLength = 36
        Me.IdentifierTextBox.Name = StringResources.Lookup(1276985391)
        Me.IdentifierTextBox.Size = New System.Drawing.Size(204, 20)
        Me.IdentifierTextBox.TabIndex = 3
        '
        'NumberTextBox
        '
        Me.NumberTextBox.Location = New System.Drawing.Point(108, 17)
        Me.NumberTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NumberTextBox.MaxLength = 6
        Me.NumberTextBox.Name = StringResources.Lookup(1276985400)
        Me.NumberTextBox.Size = New System.Drawing.Size(204, 20)
        Me.NumberTextBox.TabIndex = 1
        '
        'OptionsPanel
        '
        Me.OptionsPanel.Controls.Add(Me.FirstOptionCheck)
        Me.OptionsPanel.Controls.Add(Me.SecondOptionCheck)
        Me.OptionsPanel.Controls.Add(Me.ThirdOptionCheck)
        Me.OptionsPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.OptionsPanel.Location = New System.Drawing.Point(351, 190)
        Me.OptionsPanel.Name = StringResources.Lookup(1276899621)
        Me.OptionsPanel.Size = New System.Drawing.Size(235, 69)
        Me.OptionsPanel.TabIndex = 3
        '
        'FirstOptionCheck
        '
        Me.FirstOptionCheck.AutoSize = True
        Me.FirstOptionCheck.Location = New System.Drawing.Point(1, 1)
        Me.FirstOptionCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.FirstOptionCheck.Name = StringResources.Lookup(1276985358)
        Me.FirstOptionCheck.Size = New System.Drawing.Size(213, 17)
        Me.FirstOptionCheck.TabIndex = 1
        Me.FirstOptionCheck.Text = StringResources.Lookup(1276985455)
        '
        'SecondOptionCheck
        '
        Me.SecondOptionCheck.AutoSize = True
        Me.SecondOptionCheck.Location = New System.Drawing.Point(1, 20)
        Me.SecondOptionCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondOptionCheck.Name = StringResources.Lookup(1276985428)
        Me.SecondOptionCheck.Size = New System.Drawing.Size(220, 17)
        Me.SecondOptionCheck.TabIndex = 2
        Me.SecondOptionCheck.Text = StringResources.Lookup(1276985786)
        '
        'ThirdOptionCheck
        '
        Me.ThirdOptionCheck.AutoSize = True
        Me.ThirdOptionCheck.Location = New System.Drawing.Point(1, 39)
        Me.ThirdOptionCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.ThirdOptionCheck.Name = StringResources.Lookup(1276985824)
        Me.ThirdOptionCheck.Size = New System.Drawing.Size(220, 17)
        Me.ThirdOptionCheck.TabIndex = 0
        Me.ThirdOptionCheck.Text = StringResources.Lookup(1276985798)
        '
        'StatusGroup
        '
        Me.StatusGroup.Controls.Add(Me.StatusRefreshButton)
        Me.StatusGroup.Controls.Add(Me.StatusTestButton)
        Me.StatusGroup.Controls.Add(Me.StatusTextBox)
        Me.StatusGroup.Location = New System.Drawing.Point(342, 15)
        Me.StatusGroup.Name = StringResources.Lookup(1276985644)
        Me.StatusGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.StatusGroup.Size = New System.Drawing.Size(266, 164)
        Me.StatusGroup.TabIndex = 1
        Me.StatusGroup.TabStop = False
        Me.StatusGroup.Text = StringResources.Lookup(1276985604)
        '
        'StatusRefreshButton
        '
        Me.StatusRefreshButton.AutoSize = True
        Me.StatusRefreshButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.StatusRefreshButton.Location = New System.Drawing.Point(135, 132)
        Me.StatusRefreshButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.StatusRefreshButton.Name = StringResources.Lookup(1276985704)
        Me.StatusRefreshButton.Size = New System.Drawing.Size(110, 24)
        Me.StatusRefreshButton.TabIndex = 2
        Me.StatusRefreshButton.TabStop = False
        Me.StatusRefreshButton.Text = StringResources.Lookup(1276985674)
        '
        'StatusTestButton
        '
        Me.StatusTestButton.AutoSize = True
        Me.StatusTestButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.StatusTestButton.Location = New System.Drawing.Point(9, 132)
        Me.StatusTestButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.StatusTestButton.Name = StringResources.Lookup(1276989091)
        Me.StatusTestButton.Size = New System.Drawing.Size(120, 24)
        Me.StatusTestButton.TabIndex = 1
        Me.StatusTestButton.Text = StringResources.Lookup(1276989058)
        '
        'StatusTextBox
        '
        Me.StatusTextBox.Location = New System.Drawing.Point(9, 18)
        Me.StatusTextBox.MaxLength = 0
        Me.StatusTextBox.Multiline = True
        Me.StatusTextBox.Name = StringResources.Lookup(1276989087)
        Me.StatusTextBox.ReadOnly = True
        Me.StatusTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.StatusTextBox.Size = New System.Drawing.Size(249, 109)
        Me.StatusTextBox.TabIndex = 0
        Me.StatusTextBox.TabStop = False
        '
        'ServerGroup
        '
        Me.ServerGroup.Controls.Add(Me.ServerEnabledCheck)
        Me.ServerGroup.Controls.Add(Me.ServerUserLink)
        Me.ServerGroup.Controls.Add(Me.ServerUserTextBox)
        Me.ServerGroup.Controls.Add(Me.ServerModeComboBox)
        Me.ServerGroup.Controls.Add(Me.ServerAddressTextBox)
        Me.ServerGroup.Controls.Add(Me.ServerPathTextBox)
        Me.ServerGroup.Controls.Add(Me.ServerPasswordTextBox)
        Me.ServerGroup.Controls.Add(Me.ServerModeLabel)
        Me.ServerGroup.Controls.Add(Me.ServerAddressLabel)
        Me.ServerGroup.Controls.Add(Me.ServerPathLabel)
        Me.ServerGroup.Controls.Add(Me.ServerPasswordLabel)
        Me.ServerGroup.Location = New System.Drawing.Point(14, 15)
        Me.ServerGroup.Name = StringResources.Lookup(1276989175)
        Me.ServerGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ServerGroup.Size = New System.Drawing.Size(322, 164)
        Me.ServerGroup.TabIndex = 0
        Me.ServerGroup.TabStop = False
        Me.ServerGroup.Text = StringResources.Lookup(1276989126)
        '
        'ServerEnabledCheck
        '
        Me.ServerEnabledCheck.AutoSize = True
        Me.ServerEnabledCheck.Location = New System.Drawing.Point(108, 20)
        Me.ServerEnabledCheck.Name = StringResources.Lookup(1276988970)
        Me.ServerEnabledCheck.Size = New System.Drawing.Size(153, 17)
        Me.ServerEnabledCheck.TabIndex = 0
        Me.ServerEnabledCheck.Text = StringResources.Lookup(1276988931)
        '
        'ServerUserLink
        '
        Me.ServerUserLink.AutoSize = True
        Me.ServerUserLink.Location = New System.Drawing.Point(16, 88)
        Me.ServerUserLink.Name = StringResources.Lookup(1276949754)
        Me.ServerUserLink.Size = New System.Drawing.Size(92, 13)
        Me.ServerUserLink.TabIndex = 5
        Me.ServerUserLink.TabStop = True
        Me.ServerUserLink.Text = StringResources.Lookup(1276989026)
        '
        'ServerUserTextBox
        '
        Me.ServerUserTextBox.Location = New System.Drawing.Point(108, 85)
        Me.ServerUserTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ServerUserTextBox.MaxLength = 80
        Me.ServerUserTextBox.Name = StringResources.Lookup(1276949516)
        Me.ServerUserTextBox.Size = New System.Drawing.Size(204, 20)
        Me.ServerUserTextBox.TabIndex = 6
        '
        'ServerModeComboBox
        '
        Me.ServerModeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ServerModeComboBox.Location = New System.Drawing.Point(108, 129)
        Me.ServerModeComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ServerModeComboBox.Name = StringResources.Lookup(1276949945)
        Me.ServerModeComboBox.Size = New System.Drawing.Size(76, 21)
        Me.ServerModeComboBox.TabIndex = 10
        '
        'ServerAddressTextBox
        '
        Me.ServerAddressTextBox.Location = New System.Drawing.Point(108, 41)
        Me.ServerAddressTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ServerAddressTextBox.MaxLength = 254
        Me.ServerAddressTextBox.Name = StringResources.Lookup(1276950006)
        Me.ServerAddressTextBox.Size = New System.Drawing.Size(204, 20)
        Me.ServerAddressTextBox.TabIndex = 2
        '
        'ServerPathTextBox
        '
        Me.ServerPathTextBox.Location = New System.Drawing.Point(108, 63)
        Me.ServerPathTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ServerPathTextBox.MaxLength = 254
        Me.ServerPathTextBox.Name = StringResources.Lookup(1276949977)
        Me.ServerPathTextBox.Size = New System.Drawing.Size(204, 20)
        Me.ServerPathTextBox.TabIndex = 4
        '
        'ServerPasswordTextBox
        '
        Me.ServerPasswordTextBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ServerPasswordTextBox.Location = New System.Drawing.Point(108, 107)
        Me.ServerPasswordTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ServerPasswordTextBox.MaxLength = 254
        Me.ServerPasswordTextBox.Name = StringResources.Lookup(1276949957)
        Me.ServerPasswordTextBox.PasswordChar = "*"c
        Me.ServerPasswordTextBox.Size = New System.Drawing.Size(204, 20)
        Me.ServerPasswordTextBox.TabIndex = 8
        '
        'ServerModeLabel
        '
        Me.ServerModeLabel.AutoSize = True
        Me.ServerModeLabel.Location = New System.Drawing.Point(42, 132)
        Me.ServerModeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ServerModeLabel.Name = StringResources.Lookup(1276949901)
        Me.ServerModeLabel.Size = New System.Drawing.Size(65, 13)
        Me.ServerModeLabel.TabIndex = 9
        Me.ServerModeLabel.Text = StringResources.Lookup(1276949985)
        Me.ServerModeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ServerAddressLabel
        '
        Me.ServerAddressLabel.AutoSize = True
        Me.ServerAddressLabel.Location = New System.Drawing.Point(28, 44)
        Me.ServerAddressLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ServerAddressLabel.Name = StringResources.Lookup(1276949590)
        Me.ServerAddressLabel.Size = New System.Drawing.Size(79, 13)
        Me.ServerAddressLabel.TabIndex = 1
        Me.ServerAddressLabel.Text = StringResources.Lookup(1276949925)
        Me.ServerAddressLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ServerPathLabel
        '
        Me.ServerPathLabel.AutoSize = True
        Me.ServerPathLabel.Location = New System.Drawing.Point(16, 66)
        Me.ServerPathLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ServerPathLabel.Name = StringResources.Lookup(1276949604)
        Me.ServerPathLabel.Size = New System.Drawing.Size(89, 13)
        Me.ServerPathLabel.TabIndex = 3
        Me.ServerPathLabel.Text = StringResources.Lookup(1276949630)
        Me.ServerPathLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ServerPasswordLabel
        '
        Me.ServerPasswordLabel.AutoSize = True
        Me.ServerPasswordLabel.Location = New System.Drawing.Point(16, 110)
        Me.ServerPasswordLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ServerPasswordLabel.Name = StringResources.Lookup(1276949542)
        Me.ServerPasswordLabel.Size = New System.Drawing.Size(91, 13)
        Me.ServerPasswordLabel.TabIndex = 7
        Me.ServerPasswordLabel.Text = StringResources.Lookup(1276949562)
        Me.ServerPasswordLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FormatTab
        '
        Me.FormatTab.Controls.Add(Me.FormatGroup)
        Me.FormatTab.Location = New System.Drawing.Point(4, 22)
        Me.FormatTab.Name = StringResources.Lookup(1276989048)
        Me.FormatTab.Padding = New System.Windows.Forms.Padding(3)
        Me.FormatTab.Size = New System.Drawing.Size(616, 413)
        Me.FormatTab.TabIndex = 8
        Me.FormatTab.Text = StringResources.Lookup(1276653497)
        '
        'FormatGroup
        '
        Me.FormatGroup.Controls.Add(Me.LanguageLabel)
        Me.FormatGroup.Controls.Add(Me.LanguageComboBox)
        Me.FormatGroup.Controls.Add(Me.TimeFormatLabel)
        Me.FormatGroup.Controls.Add(Me.TimeFormatComboBox)
        Me.FormatGroup.Controls.Add(Me.DateFormatNoteLabel)
        Me.FormatGroup.Controls.Add(Me.DateFormatLabel)
        Me.FormatGroup.Controls.Add(Me.DateFormatComboBox)
        Me.FormatGroup.Controls.Add(Me.CurrencyNoteLabel)
        Me.FormatGroup.Controls.Add(Me.CurrencyLink)
        Me.FormatGroup.Controls.Add(Me.CurrencyLabel)
        Me.FormatGroup.Controls.Add(Me.CurrencyComboBox)
        Me.FormatGroup.Controls.Add(Me.DecimalsTextBox)
        Me.FormatGroup.Controls.Add(Me.DecimalsLabel)
        Me.FormatGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormatGroup.Location = New System.Drawing.Point(3, 3)
        Me.FormatGroup.Name = StringResources.Lookup(1276989004)
        Me.FormatGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FormatGroup.Size = New System.Drawing.Size(610, 407)
        Me.FormatGroup.TabIndex = 2
        Me.FormatGroup.TabStop = False
        '
        'DateFormatNoteLabel
        '
        Me.DateFormatNoteLabel.AutoSize = True
        Me.DateFormatNoteLabel.Location = New System.Drawing.Point(202, 120)
        Me.DateFormatNoteLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateFormatNoteLabel.Name = StringResources.Lookup(1276989344)
        Me.DateFormatNoteLabel.Size = New System.Drawing.Size(328, 26)
        Me.DateFormatNoteLabel.TabIndex = 8
        Me.DateFormatNoteLabel.Text = StringResources.Lookup(1276989357)
        '
        'DateFormatLabel
        '
        Me.DateFormatLabel.AutoSize = True
        Me.DateFormatLabel.Location = New System.Drawing.Point(72, 101)
        Me.DateFormatLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateFormatLabel.Name = StringResources.Lookup(1276989238)
        Me.DateFormatLabel.Size = New System.Drawing.Size(132, 13)
        Me.DateFormatLabel.TabIndex = 6
        Me.DateFormatLabel.Text = StringResources.Lookup(1276989199)
        Me.DateFormatLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateFormatComboBox
        '
        Me.DateFormatComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateFormatComboBox.FormattingEnabled = True
        Me.DateFormatComboBox.Location = New System.Drawing.Point(205, 98)
        Me.DateFormatComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DateFormatComboBox.Name = StringResources.Lookup(1276989295)
        Me.DateFormatComboBox.Size = New System.Drawing.Size(288, 21)
        Me.DateFormatComboBox.TabIndex = 7
        '
        'CurrencyNoteLabel
        '
        Me.CurrencyNoteLabel.AutoSize = True
        Me.CurrencyNoteLabel.Location = New System.Drawing.Point(202, 58)
        Me.CurrencyNoteLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CurrencyNoteLabel.Name = StringResources.Lookup(1276989252)
        Me.CurrencyNoteLabel.Size = New System.Drawing.Size(345, 26)
        Me.CurrencyNoteLabel.TabIndex = 5
        Me.CurrencyNoteLabel.Text = StringResources.Lookup(1276989265)
        '
        'CurrencyLink
        '
        Me.CurrencyLink.AutoSize = True
        Me.CurrencyLink.Location = New System.Drawing.Point(499, 39)
        Me.CurrencyLink.Name = StringResources.Lookup(1276988449)
        Me.CurrencyLink.Size = New System.Drawing.Size(58, 13)
        Me.CurrencyLink.TabIndex = 4
        Me.CurrencyLink.TabStop = True
        Me.CurrencyLink.Text = StringResources.Lookup(1276988417)
        '
        'CurrencyLabel
        '
        Me.CurrencyLabel.AutoSize = True
        Me.CurrencyLabel.Location = New System.Drawing.Point(55, 39)
        Me.CurrencyLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CurrencyLabel.Name = StringResources.Lookup(1276988438)
        Me.CurrencyLabel.Size = New System.Drawing.Size(149, 13)
        Me.CurrencyLabel.TabIndex = 2
        Me.CurrencyLabel.Text = StringResources.Lookup(1276988530)
        Me.CurrencyLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CurrencyComboBox
        '
        Me.CurrencyComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CurrencyComboBox.FormattingEnabled = True
        Me.CurrencyComboBox.Location = New System.Drawing.Point(205, 36)
        Me.CurrencyComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CurrencyComboBox.Name = StringResources.Lookup(1276988503)
        Me.CurrencyComboBox.Size = New System.Drawing.Size(288, 21)
        Me.CurrencyComboBox.TabIndex = 3
        '
        'DecimalsTextBox
        '
        Me.DecimalsTextBox.CaracterEspecialPermitir = String.Empty
        Me.DecimalsTextBox.Location = New System.Drawing.Point(205, 14)
        Me.DecimalsTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DecimalsTextBox.MaxLength = 9
        Me.DecimalsTextBox.Name = StringResources.Lookup(1276988851)
        Me.DecimalsTextBox.Size = New System.Drawing.Size(82, 20)
        Me.DecimalsTextBox.TabIndex = 1
        Me.DecimalsTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'DecimalsLabel
        '
        Me.DecimalsLabel.AutoSize = True
        Me.DecimalsLabel.Location = New System.Drawing.Point(8, 17)
        Me.DecimalsLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DecimalsLabel.Name = StringResources.Lookup(1276988822)
        Me.DecimalsLabel.Size = New System.Drawing.Size(196, 13)
        Me.DecimalsLabel.TabIndex = 0
        Me.DecimalsLabel.Text = StringResources.Lookup(1276988917)
        Me.DecimalsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameColumn
        '
        Me.NameColumn.Name = StringResources.Lookup(1276988706)
        Me.NameColumn.Text = StringResources.Lookup(1276652557)
        Me.NameColumn.Width = 4410
        '
        'ValueColumn
        '
        Me.ValueColumn.Name = StringResources.Lookup(1276988683)
        Me.ValueColumn.Text = StringResources.Lookup(1276650324)
        Me.ValueColumn.Width = 3528
        '
        'IconList
        '
        Me.IconList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.IconList.ImageSize = New System.Drawing.Size(16, 16)
        Me.IconList.TransparentColor = System.Drawing.Color.Transparent
        '
        'ButtonsGroup
        '
        Me.ButtonsGroup.Controls.Add(Me.OkButton)
        Me.ButtonsGroup.Controls.Add(Me.CancelFormButton)
        Me.ButtonsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsGroup.Location = New System.Drawing.Point(0, 439)
        Me.ButtonsGroup.Name = StringResources.Lookup(1276820286)
        Me.ButtonsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonsGroup.Size = New System.Drawing.Size(624, 42)
        Me.ButtonsGroup.TabIndex = 0
        Me.ButtonsGroup.TabStop = False
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.OkButton.AutoSize = True
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.Location = New System.Drawing.Point(495, 12)
        Me.OkButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.OkButton.Name = StringResources.Lookup(1276899272)
        Me.OkButton.Size = New System.Drawing.Size(60, 24)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = StringResources.Lookup(1276988784)
        '
        'CancelFormButton
        '
        Me.CancelFormButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelFormButton.Location = New System.Drawing.Point(558, 12)
        Me.CancelFormButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CancelFormButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CancelFormButton.Name = StringResources.Lookup(1276899322)
        Me.CancelFormButton.TabIndex = 1
        '
        'TimeFormatLabel
        '
        Me.TimeFormatLabel.AutoSize = True
        Me.TimeFormatLabel.Location = New System.Drawing.Point(51, 150)
        Me.TimeFormatLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TimeFormatLabel.Name = StringResources.Lookup(1276988798)
        Me.TimeFormatLabel.Size = New System.Drawing.Size(153, 13)
        Me.TimeFormatLabel.TabIndex = 9
        Me.TimeFormatLabel.Text = StringResources.Lookup(1276988760)
        Me.TimeFormatLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TimeFormatComboBox
        '
        Me.TimeFormatComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TimeFormatComboBox.FormattingEnabled = True
        Me.TimeFormatComboBox.Location = New System.Drawing.Point(205, 147)
        Me.TimeFormatComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TimeFormatComboBox.Name = StringResources.Lookup(1276988095)
        Me.TimeFormatComboBox.Size = New System.Drawing.Size(288, 21)
        Me.TimeFormatComboBox.TabIndex = 10
        '
        'LanguageLabel
        '
        Me.LanguageLabel.AutoSize = True
        Me.LanguageLabel.Location = New System.Drawing.Point(52, 173)
        Me.LanguageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.LanguageLabel.Name = StringResources.Lookup(1276988057)
        Me.LanguageLabel.Size = New System.Drawing.Size(152, 13)
        Me.LanguageLabel.TabIndex = 11
        Me.LanguageLabel.Text = StringResources.Lookup(1276988155)
        Me.LanguageLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LanguageComboBox
        '
        Me.LanguageComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LanguageComboBox.FormattingEnabled = True
        Me.LanguageComboBox.Location = New System.Drawing.Point(205, 170)
        Me.LanguageComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.LanguageComboBox.Name = StringResources.Lookup(1276988126)
        Me.LanguageComboBox.Size = New System.Drawing.Size(288, 21)
        Me.LanguageComboBox.TabIndex = 12
        '
        'SettingsForm
        '
        Me.AcceptButton = Me.OkButton
        Me.CancelButton = Me.CancelFormButton
        Me.ClientSize = New System.Drawing.Size(624, 481)
        Me.Controls.Add(Me.SettingsTabs)
        Me.Controls.Add(Me.ButtonsGroup)
        Me.Icon = CType(resources.GetObject(StringResources.Lookup(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(638, 514)
        Me.Name = StringResources.Lookup(1276987960)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.Lookup(1276672291)
        Me.SettingsTabs.ResumeLayout(False)
        Me.LogTab.ResumeLayout(False)
        Me.AdvancedGroup.ResumeLayout(False)
        Me.AdvancedGroup.PerformLayout()
        Me.GeneralGroup.ResumeLayout(False)
        Me.GeneralGroup.PerformLayout()
        Me.ConnectionGroup.ResumeLayout(False)
        Me.ConnectionGroup.PerformLayout()
        Me.PluginsTab.ResumeLayout(False)
        Me.PluginsFilterGroup.ResumeLayout(False)
        Me.PluginsFilterGroup.PerformLayout()
        Me.MappingTab.ResumeLayout(False)
        Me.MappingGroup.ResumeLayout(False)
        Me.MappingGroup.PerformLayout()
        Me.OptionsTab.ResumeLayout(False)
        Me.OptionsTab.PerformLayout()
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        Me.GridTab.ResumeLayout(False)
        CType(Me.CellsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AccountTab.ResumeLayout(False)
        Me.AccountGroup.ResumeLayout(False)
        Me.IdentificationGroup.ResumeLayout(False)
        Me.IdentificationGroup.PerformLayout()
        Me.OptionsPanel.ResumeLayout(False)
        Me.OptionsPanel.PerformLayout()
        Me.StatusGroup.ResumeLayout(False)
        Me.StatusGroup.PerformLayout()
        Me.ServerGroup.ResumeLayout(False)
        Me.ServerGroup.PerformLayout()
        Me.FormatTab.ResumeLayout(False)
        Me.FormatGroup.ResumeLayout(False)
        Me.FormatGroup.PerformLayout()
        Me.ButtonsGroup.ResumeLayout(False)
        Me.ButtonsGroup.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

#End Region

End Class
