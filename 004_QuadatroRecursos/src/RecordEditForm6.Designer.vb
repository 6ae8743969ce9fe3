<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class RecordEditForm6
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TimeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents FlagCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NameSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ParentCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ParentNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ParentSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents HourCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents HourSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ItemCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ItemGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents ItemsTab As System.Windows.Forms.TabPage
    Friend WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NotesTab As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents FooterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartTimePicker As NORRARA.Visual.DatePicker
    Friend WithEvents EndTimePicker As NORRARA.Visual.DatePicker
    Friend WithEvents EndTimeLabel As System.Windows.Forms.Label
    Friend WithEvents StartTimeLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents EndDateLabel As System.Windows.Forms.Label
    Friend WithEvents TimeCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents NameLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ParentLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CodeLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm6))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimeTextBox = New NORRARA.Visual.TextBox()
        Me.FlagCheckBox = New NORRARA.Visual.CheckBox()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.NameSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ParentCodeTextBox = New NORRARA.Visual.TextBox()
        Me.ParentNameTextBox = New System.Windows.Forms.TextBox()
        Me.ParentSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.HourCodeTextBox = New NORRARA.Visual.TextBox()
        Me.HourSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ItemCodeTextBox = New NORRARA.Visual.TextBox()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.ItemsTab = New System.Windows.Forms.TabPage()
        Me.ItemGrid = New NORRARA.Visual.FlexGrid()
        Me.NotesTab = New System.Windows.Forms.TabPage()
        Me.NotesTextBox = New System.Windows.Forms.TextBox()
        Me.FooterGroup = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.StartTimePicker = New NORRARA.Visual.DatePicker()
        Me.EndTimePicker = New NORRARA.Visual.DatePicker()
        Me.EndTimeLabel = New System.Windows.Forms.Label()
        Me.StartTimeLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.EndDateLabel = New System.Windows.Forms.Label()
        Me.TimeCaptionLabel = New System.Windows.Forms.Label()
        Me.NameLink = New NORRARA.Visual.LinkLabel()
        Me.ParentLink = New NORRARA.Visual.LinkLabel()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.ItemNameTextBox = New System.Windows.Forms.TextBox()
        Me.ItemSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.QuantityTextBox = New NORRARA.Visual.TextBox()
        Me.QuantityLink = New NORRARA.Visual.LinkLabel()
        Me.MainTabs.SuspendLayout()
        Me.ItemsTab.SuspendLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NotesTab.SuspendLayout()
        Me.FooterGroup.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TimeTextBox
        '
        Me.TimeTextBox.CaracterEspecialPermitir = ""
        Me.TimeTextBox.Location = New System.Drawing.Point(459, 100)
        Me.TimeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TimeTextBox.MaxLength = 10
        Me.TimeTextBox.Name = StringResources.GetCachedString(1275747254)
        Me.TimeTextBox.Size = New System.Drawing.Size(118, 20)
        Me.TimeTextBox.TabIndex = 21
        Me.TimeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'FlagCheckBox
        '
        Me.FlagCheckBox.AutoSize = True
        Me.FlagCheckBox.Location = New System.Drawing.Point(201, 15)
        Me.FlagCheckBox.Name = StringResources.GetCachedString(1275747209)
        Me.FlagCheckBox.Size = New System.Drawing.Size(166, 17)
        Me.FlagCheckBox.TabIndex = 3
        Me.FlagCheckBox.Text = StringResources.GetCachedString(1275747296)
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(198, 56)
        Me.NameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameTextBox.MaxLength = 0
        Me.NameTextBox.Name = StringResources.GetCachedString(1276822047)
        Me.NameTextBox.ReadOnly = True
        Me.NameTextBox.Size = New System.Drawing.Size(379, 20)
        Me.NameTextBox.TabIndex = 11
        Me.NameTextBox.TabStop = False
        '
        'NameSearchButton
        '
        Me.NameSearchButton.Location = New System.Drawing.Point(176, 55)
        Me.NameSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NameSearchButton.Name = StringResources.GetCachedString(1276822132)
        Me.NameSearchButton.TabIndex = 10
        Me.NameSearchButton.TabStop = False
        '
        'ParentCodeTextBox
        '
        Me.ParentCodeTextBox.CaracterEspecialPermitir = ""
        Me.ParentCodeTextBox.Location = New System.Drawing.Point(93, 56)
        Me.ParentCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ParentCodeTextBox.MaxLength = 10
        Me.ParentCodeTextBox.Name = StringResources.GetCachedString(1276822098)
        Me.ParentCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ParentCodeTextBox.TabIndex = 9
        Me.ParentCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ParentNameTextBox
        '
        Me.ParentNameTextBox.Location = New System.Drawing.Point(198, 34)
        Me.ParentNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ParentNameTextBox.MaxLength = 0
        Me.ParentNameTextBox.Name = StringResources.GetCachedString(1275729003)
        Me.ParentNameTextBox.ReadOnly = True
        Me.ParentNameTextBox.Size = New System.Drawing.Size(379, 20)
        Me.ParentNameTextBox.TabIndex = 7
        Me.ParentNameTextBox.TabStop = False
        '
        'ParentSearchButton
        '
        Me.ParentSearchButton.Location = New System.Drawing.Point(176, 33)
        Me.ParentSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ParentSearchButton.Name = StringResources.GetCachedString(1275729020)
        Me.ParentSearchButton.TabIndex = 6
        Me.ParentSearchButton.TabStop = False
        '
        'HourCodeTextBox
        '
        Me.HourCodeTextBox.CaracterEspecialPermitir = ""
        Me.HourCodeTextBox.Location = New System.Drawing.Point(93, 34)
        Me.HourCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.HourCodeTextBox.MaxLength = 10
        Me.HourCodeTextBox.Name = StringResources.GetCachedString(1276957768)
        Me.HourCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.HourCodeTextBox.TabIndex = 5
        Me.HourCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'HourSearchButton
        '
        Me.HourSearchButton.Location = New System.Drawing.Point(176, 11)
        Me.HourSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.HourSearchButton.Name = StringResources.GetCachedString(1275747264)
        Me.HourSearchButton.TabIndex = 2
        Me.HourSearchButton.TabStop = False
        '
        'ItemCodeTextBox
        '
        Me.ItemCodeTextBox.CaracterEspecialPermitir = ""
        Me.ItemCodeTextBox.Location = New System.Drawing.Point(93, 12)
        Me.ItemCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ItemCodeTextBox.MaxLength = 10
        Me.ItemCodeTextBox.Name = StringResources.GetCachedString(1276823272)
        Me.ItemCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ItemCodeTextBox.TabIndex = 1
        Me.ItemCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.ItemsTab)
        Me.MainTabs.Controls.Add(Me.NotesTab)
        Me.MainTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabs.Location = New System.Drawing.Point(6, 146)
        Me.MainTabs.Name = StringResources.GetCachedString(1277098178)
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New System.Drawing.Size(682, 287)
        Me.MainTabs.TabIndex = 26
        '
        'ItemsTab
        '
        Me.ItemsTab.Controls.Add(Me.ItemGrid)
        Me.ItemsTab.Location = New System.Drawing.Point(4, 22)
        Me.ItemsTab.Name = StringResources.GetCachedString(1276117046)
        Me.ItemsTab.Size = New System.Drawing.Size(674, 261)
        Me.ItemsTab.TabIndex = 0
        Me.ItemsTab.Text = StringResources.GetCachedString(1276668124)
        '
        'ItemGrid
        '
        Me.ItemGrid.AllowMoveRows = False
        Me.ItemGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemGrid.Location = New System.Drawing.Point(0, 0)
        Me.ItemGrid.Name = StringResources.GetCachedString(1277098028)
        Me.ItemGrid.ShowLineNumbers = True
        Me.ItemGrid.Size = New System.Drawing.Size(674, 261)
        Me.ItemGrid.TabIndex = 16
        '
        'NotesTab
        '
        Me.NotesTab.Controls.Add(Me.NotesTextBox)
        Me.NotesTab.Location = New System.Drawing.Point(4, 22)
        Me.NotesTab.Name = StringResources.GetCachedString(1276117010)
        Me.NotesTab.Size = New System.Drawing.Size(674, 285)
        Me.NotesTab.TabIndex = 1
        Me.NotesTab.Text = StringResources.GetCachedString(1276672639)
        '
        'NotesTextBox
        '
        Me.NotesTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotesTextBox.Location = New System.Drawing.Point(0, 0)
        Me.NotesTextBox.MaxLength = 0
        Me.NotesTextBox.Multiline = True
        Me.NotesTextBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesTextBox.Size = New System.Drawing.Size(674, 285)
        Me.NotesTextBox.TabIndex = 17
        '
        'FooterGroup
        '
        Me.FooterGroup.Controls.Add(Me.CloseButton)
        Me.FooterGroup.Controls.Add(Me.SaveButton)
        Me.FooterGroup.Controls.Add(Me.NewButton)
        Me.FooterGroup.Controls.Add(Me.DeleteButton)
        Me.FooterGroup.Controls.Add(Me.FirstButton)
        Me.FooterGroup.Controls.Add(Me.PreviousButton)
        Me.FooterGroup.Controls.Add(Me.NextButton)
        Me.FooterGroup.Controls.Add(Me.LastButton)
        Me.FooterGroup.Controls.Add(Me.PrintButton)
        Me.FooterGroup.Controls.Add(Me.PrintPreviewButton)
        Me.FooterGroup.Controls.Add(Me.LockButton)
        Me.FooterGroup.Controls.Add(Me.StatusFlag)
        Me.FooterGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterGroup.Location = New System.Drawing.Point(0, 433)
        Me.FooterGroup.Name = StringResources.GetCachedString(1276820286)
        Me.FooterGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FooterGroup.Size = New System.Drawing.Size(694, 42)
        Me.FooterGroup.TabIndex = 27
        Me.FooterGroup.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 29
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(502, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 27
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(439, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 26
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(565, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 28
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 19
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 20
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 21
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 22
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 23
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 24
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 25
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 30
        Me.StatusFlag.TabStop = False
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(93, 100)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 17
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(93, 78)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 13
        '
        'StartTimePicker
        '
        Me.StartTimePicker.CustomFormat = StringResources.GetCachedString(1276822428)
        Me.StartTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.StartTimePicker.Location = New System.Drawing.Point(261, 100)
        Me.StartTimePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartTimePicker.Name = StringResources.GetCachedString(1276821931)
        Me.StartTimePicker.Size = New System.Drawing.Size(52, 20)
        Me.StartTimePicker.TabIndex = 19
        '
        'EndTimePicker
        '
        Me.EndTimePicker.CustomFormat = StringResources.GetCachedString(1276822428)
        Me.EndTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.EndTimePicker.Location = New System.Drawing.Point(261, 78)
        Me.EndTimePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndTimePicker.Name = StringResources.GetCachedString(1276822504)
        Me.EndTimePicker.Size = New System.Drawing.Size(52, 20)
        Me.EndTimePicker.TabIndex = 15
        '
        'EndTimeLabel
        '
        Me.EndTimeLabel.AutoSize = True
        Me.EndTimeLabel.Location = New System.Drawing.Point(379, 103)
        Me.EndTimeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndTimeLabel.Name = StringResources.GetCachedString(1275747289)
        Me.EndTimeLabel.Size = New System.Drawing.Size(79, 13)
        Me.EndTimeLabel.TabIndex = 20
        Me.EndTimeLabel.Text = StringResources.GetCachedString(1275747120)
        Me.EndTimeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartTimeLabel
        '
        Me.StartTimeLabel.AutoSize = True
        Me.StartTimeLabel.Location = New System.Drawing.Point(35, 103)
        Me.StartTimeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartTimeLabel.Name = StringResources.GetCachedString(1276821989)
        Me.StartTimeLabel.Size = New System.Drawing.Size(55, 13)
        Me.StartTimeLabel.TabIndex = 16
        Me.StartTimeLabel.Text = StringResources.GetCachedString(1276828814)
        Me.StartTimeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartDateLabel
        '
        Me.StartDateLabel.AutoSize = True
        Me.StartDateLabel.Location = New System.Drawing.Point(30, 81)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = StringResources.GetCachedString(1276822351)
        Me.StartDateLabel.Size = New System.Drawing.Size(60, 13)
        Me.StartDateLabel.TabIndex = 12
        Me.StartDateLabel.Text = StringResources.GetCachedString(1276822364)
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EndDateLabel
        '
        Me.EndDateLabel.AutoSize = True
        Me.EndDateLabel.Location = New System.Drawing.Point(203, 103)
        Me.EndDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndDateLabel.Name = StringResources.GetCachedString(1275744610)
        Me.EndDateLabel.Size = New System.Drawing.Size(55, 13)
        Me.EndDateLabel.TabIndex = 18
        Me.EndDateLabel.Text = StringResources.GetCachedString(1275747083)
        Me.EndDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TimeCaptionLabel
        '
        Me.TimeCaptionLabel.AutoSize = True
        Me.TimeCaptionLabel.Location = New System.Drawing.Point(198, 81)
        Me.TimeCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TimeCaptionLabel.Name = StringResources.GetCachedString(1276822379)
        Me.TimeCaptionLabel.Size = New System.Drawing.Size(60, 13)
        Me.TimeCaptionLabel.TabIndex = 14
        Me.TimeCaptionLabel.Text = StringResources.GetCachedString(1276822392)
        Me.TimeCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLink
        '
        Me.NameLink.AutoSize = True
        Me.NameLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.NameLink.Location = New System.Drawing.Point(23, 59)
        Me.NameLink.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLink.Name = StringResources.GetCachedString(1276822488)
        Me.NameLink.Size = New System.Drawing.Size(68, 13)
        Me.NameLink.TabIndex = 8
        Me.NameLink.Text = StringResources.GetCachedString(1276822317)
        Me.NameLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ParentLink
        '
        Me.ParentLink.AutoSize = True
        Me.ParentLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ParentLink.Location = New System.Drawing.Point(43, 37)
        Me.ParentLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ParentLink.Name = StringResources.GetCachedString(1276957978)
        Me.ParentLink.Size = New System.Drawing.Size(48, 13)
        Me.ParentLink.TabIndex = 4
        Me.ParentLink.Text = StringResources.GetCachedString(1276846250)
        Me.ParentLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(47, 16)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276823463)
        Me.CodeLabel.Size = New System.Drawing.Size(44, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = StringResources.GetCachedString(1276823479)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemNameTextBox
        '
        Me.ItemNameTextBox.Location = New System.Drawing.Point(198, 122)
        Me.ItemNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ItemNameTextBox.MaxLength = 0
        Me.ItemNameTextBox.Name = StringResources.GetCachedString(1277009156)
        Me.ItemNameTextBox.ReadOnly = True
        Me.ItemNameTextBox.Size = New System.Drawing.Size(379, 20)
        Me.ItemNameTextBox.TabIndex = 25
        Me.ItemNameTextBox.TabStop = False
        '
        'ItemSearchButton
        '
        Me.ItemSearchButton.Location = New System.Drawing.Point(176, 121)
        Me.ItemSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemSearchButton.Name = StringResources.GetCachedString(1277009179)
        Me.ItemSearchButton.TabIndex = 24
        Me.ItemSearchButton.TabStop = False
        '
        'QuantityTextBox
        '
        Me.QuantityTextBox.CaracterEspecialPermitir = ""
        Me.QuantityTextBox.Location = New System.Drawing.Point(93, 122)
        Me.QuantityTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.QuantityTextBox.MaxLength = 10
        Me.QuantityTextBox.Name = StringResources.GetCachedString(1277009262)
        Me.QuantityTextBox.Size = New System.Drawing.Size(82, 20)
        Me.QuantityTextBox.TabIndex = 23
        Me.QuantityTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'QuantityLink
        '
        Me.QuantityLink.AutoSize = True
        Me.QuantityLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.QuantityLink.Location = New System.Drawing.Point(55, 125)
        Me.QuantityLink.Margin = New System.Windows.Forms.Padding(0)
        Me.QuantityLink.Name = StringResources.GetCachedString(1277009273)
        Me.QuantityLink.Size = New System.Drawing.Size(35, 13)
        Me.QuantityLink.TabIndex = 22
        Me.QuantityLink.Text = StringResources.GetCachedString(1276694838)
        Me.QuantityLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordEditForm6
        '
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.ItemNameTextBox)
        Me.Controls.Add(Me.ItemSearchButton)
        Me.Controls.Add(Me.QuantityTextBox)
        Me.Controls.Add(Me.QuantityLink)
        Me.Controls.Add(Me.TimeTextBox)
        Me.Controls.Add(Me.FlagCheckBox)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.NameSearchButton)
        Me.Controls.Add(Me.ParentCodeTextBox)
        Me.Controls.Add(Me.ParentNameTextBox)
        Me.Controls.Add(Me.ParentSearchButton)
        Me.Controls.Add(Me.HourCodeTextBox)
        Me.Controls.Add(Me.HourSearchButton)
        Me.Controls.Add(Me.ItemCodeTextBox)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.FooterGroup)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.StartTimePicker)
        Me.Controls.Add(Me.EndTimePicker)
        Me.Controls.Add(Me.EndTimeLabel)
        Me.Controls.Add(Me.StartTimeLabel)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.EndDateLabel)
        Me.Controls.Add(Me.TimeCaptionLabel)
        Me.Controls.Add(Me.NameLink)
        Me.Controls.Add(Me.ParentLink)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1275747096)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275747191)
        Me.MainTabs.ResumeLayout(False)
        Me.ItemsTab.ResumeLayout(False)
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NotesTab.ResumeLayout(False)
        Me.NotesTab.PerformLayout()
        Me.FooterGroup.ResumeLayout(False)
        Me.FooterGroup.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ItemNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ItemSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents QuantityTextBox As NORRARA.Visual.TextBox
    Friend WithEvents QuantityLink As NORRARA.Visual.LinkLabel
End Class
