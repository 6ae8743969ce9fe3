<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemEntryForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents WarnCheck As NORRARA.Visual.CheckBox
    Friend WithEvents SyncCheck As NORRARA.Visual.CheckBox
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents AmountBox As NORRARA.Visual.TextBox
    Friend WithEvents LookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents LookupNameBox As System.Windows.Forms.TextBox
    Friend WithEvents NameLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ItemNameBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ItemCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ReferenceBox As NORRARA.Visual.TextBox
    Friend WithEvents HiddenMemoBox As System.Windows.Forms.TextBox
    Friend WithEvents HiddenPanelGroup As System.Windows.Forms.GroupBox
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents NotesTab As System.Windows.Forms.TabPage
    Friend WithEvents ObservationsBox As System.Windows.Forms.TextBox
    Friend WithEvents EditNotesButton As System.Windows.Forms.Button
    Friend WithEvents ObservationsTab As System.Windows.Forms.TabPage
    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents PriceBox As NORRARA.Visual.TextBox
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents UnitLabel As System.Windows.Forms.Label
    Friend WithEvents PriceGroup As System.Windows.Forms.GroupBox
    Friend WithEvents AliquotBox As NORRARA.Visual.TextBox
    Friend WithEvents CostBox As NORRARA.Visual.TextBox
    Friend WithEvents MarginBox As NORRARA.Visual.TextBox
    Friend WithEvents BarcodeBox As NORRARA.Visual.TextBox
    Friend WithEvents BarcodeLabel As System.Windows.Forms.Label
    Friend WithEvents ReferenceLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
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
    Friend WithEvents ToolbarGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ItemLabel As System.Windows.Forms.Label
    Friend WithEvents NameValueLabel As System.Windows.Forms.Label
    Friend WithEvents RegistryLabel As System.Windows.Forms.Label
    Friend WithEvents OpenRecordLink As NORRARA.Visual.LinkLabel
    Friend WithEvents OpenItemLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CodeCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemEntryForm))
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.EditNotesButton = New System.Windows.Forms.Button()
        Me.ItemLabel = New System.Windows.Forms.Label()
        Me.CodeCaptionLabel = New System.Windows.Forms.Label()
        Me.WarnCheck = New NORRARA.Visual.CheckBox()
        Me.SyncCheck = New NORRARA.Visual.CheckBox()
        Me.NameBox = New System.Windows.Forms.TextBox()
        Me.AmountBox = New NORRARA.Visual.TextBox()
        Me.LookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.LookupNameBox = New System.Windows.Forms.TextBox()
        Me.NameLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.ItemNameBox = New System.Windows.Forms.TextBox()
        Me.CodeLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ItemCodeBox = New NORRARA.Visual.TextBox()
        Me.ReferenceBox = New NORRARA.Visual.TextBox()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.NotesTab = New System.Windows.Forms.TabPage()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.ObservationsTab = New System.Windows.Forms.TabPage()
        Me.ObservationsBox = New System.Windows.Forms.TextBox()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.PriceGroup = New System.Windows.Forms.GroupBox()
        Me.DatePicker = New System.Windows.Forms.DateTimePicker()
        Me.PriceBox = New NORRARA.Visual.TextBox()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.UnitLabel = New System.Windows.Forms.Label()
        Me.AliquotBox = New NORRARA.Visual.TextBox()
        Me.CostBox = New NORRARA.Visual.TextBox()
        Me.MarginBox = New NORRARA.Visual.TextBox()
        Me.BarcodeBox = New NORRARA.Visual.TextBox()
        Me.BarcodeLabel = New System.Windows.Forms.Label()
        Me.ReferenceLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.HiddenMemoBox = New System.Windows.Forms.TextBox()
        Me.HiddenPanelGroup = New System.Windows.Forms.GroupBox()
        Me.ToolbarGroup = New System.Windows.Forms.GroupBox()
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
        Me.NameValueLabel = New System.Windows.Forms.Label()
        Me.RegistryLabel = New System.Windows.Forms.Label()
        Me.OpenRecordLink = New NORRARA.Visual.LinkLabel()
        Me.OpenItemLink = New NORRARA.Visual.LinkLabel()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.MainTabs.SuspendLayout()
        Me.NotesTab.SuspendLayout()
        Me.ObservationsTab.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.DetailsGroup.SuspendLayout()
        Me.PriceGroup.SuspendLayout()
        Me.ToolbarGroup.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EditNotesButton
        '
        Me.EditNotesButton.Location = New System.Drawing.Point(558, 3)
        Me.EditNotesButton.Name = StringResources.GetCachedString(1275596870)
        Me.EditNotesButton.Size = New System.Drawing.Size(24, 24)
        Me.EditNotesButton.TabIndex = 13
        Me.Hints.SetToolTip(Me.EditNotesButton, StringResources.GetCachedString(1277099074))
        '
        'ItemLabel
        '
        Me.ItemLabel.AutoSize = True
        Me.ItemLabel.Location = New System.Drawing.Point(59, 81)
        Me.ItemLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemLabel.Name = StringResources.GetCachedString(1276819582)
        Me.ItemLabel.Size = New System.Drawing.Size(61, 13)
        Me.ItemLabel.TabIndex = 14
        Me.ItemLabel.Text = StringResources.GetCachedString(1276271132)
        Me.ItemLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Hints.SetToolTip(Me.ItemLabel, StringResources.GetCachedString(1275596891))
        '
        'CodeCaptionLabel
        '
        Me.CodeCaptionLabel.AutoSize = True
        Me.CodeCaptionLabel.Location = New System.Drawing.Point(55, 59)
        Me.CodeCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeCaptionLabel.Name = StringResources.GetCachedString(1276827273)
        Me.CodeCaptionLabel.Size = New System.Drawing.Size(65, 13)
        Me.CodeCaptionLabel.TabIndex = 8
        Me.CodeCaptionLabel.Text = StringResources.GetCachedString(1276827293)
        Me.CodeCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Hints.SetToolTip(Me.CodeCaptionLabel, StringResources.GetCachedString(1275597198))
        '
        'WarnCheck
        '
        Me.WarnCheck.AutoSize = True
        Me.WarnCheck.Location = New System.Drawing.Point(123, 102)
        Me.WarnCheck.Margin = New System.Windows.Forms.Padding(1, 3, 1, 1)
        Me.WarnCheck.Name = StringResources.GetCachedString(1277029907)
        Me.WarnCheck.Size = New System.Drawing.Size(262, 17)
        Me.WarnCheck.TabIndex = 16
        Me.WarnCheck.Text = StringResources.GetCachedString(1275597250)
        '
        'SyncCheck
        '
        Me.SyncCheck.AutoSize = True
        Me.SyncCheck.Location = New System.Drawing.Point(123, 121)
        Me.SyncCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.SyncCheck.Name = StringResources.GetCachedString(1275597115)
        Me.SyncCheck.Size = New System.Drawing.Size(139, 17)
        Me.SyncCheck.TabIndex = 17
        Me.SyncCheck.Text = StringResources.GetCachedString(1275597083)
        '
        'NameBox
        '
        Me.NameBox.Location = New System.Drawing.Point(123, 78)
        Me.NameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameBox.MaxLength = 60
        Me.NameBox.Name = StringResources.GetCachedString(1276819506)
        Me.NameBox.Size = New System.Drawing.Size(412, 20)
        Me.NameBox.TabIndex = 15
        '
        'AmountBox
        '
        Me.AmountBox.CaracterEspecialPermitir = ""
        Me.AmountBox.Location = New System.Drawing.Point(453, 56)
        Me.AmountBox.Margin = New System.Windows.Forms.Padding(1)
        Me.AmountBox.MaxLength = 10
        Me.AmountBox.Name = StringResources.GetCachedString(1275597173)
        Me.AmountBox.Size = New System.Drawing.Size(82, 20)
        Me.AmountBox.TabIndex = 12
        Me.AmountBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'LookupButton
        '
        Me.LookupButton.Location = New System.Drawing.Point(266, 55)
        Me.LookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupButton.Name = StringResources.GetCachedString(1275597132)
        Me.LookupButton.TabIndex = 10
        Me.LookupButton.TabStop = False
        '
        'LookupNameBox
        '
        Me.LookupNameBox.Location = New System.Drawing.Point(250, 12)
        Me.LookupNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.LookupNameBox.MaxLength = 0
        Me.LookupNameBox.Name = StringResources.GetCachedString(1276953739)
        Me.LookupNameBox.ReadOnly = True
        Me.LookupNameBox.Size = New System.Drawing.Size(357, 20)
        Me.LookupNameBox.TabIndex = 3
        Me.LookupNameBox.TabStop = False
        '
        'NameLookupButton
        '
        Me.NameLookupButton.Location = New System.Drawing.Point(227, 11)
        Me.NameLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLookupButton.Name = StringResources.GetCachedString(1276953756)
        Me.NameLookupButton.TabIndex = 2
        Me.NameLookupButton.TabStop = False
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = ""
        Me.CodeBox.Location = New System.Drawing.Point(123, 12)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox.MaxLength = 13
        Me.CodeBox.Name = StringResources.GetCachedString(1276953846)
        Me.CodeBox.Size = New System.Drawing.Size(103, 20)
        Me.CodeBox.TabIndex = 1
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ItemNameBox
        '
        Me.ItemNameBox.Location = New System.Drawing.Point(229, 34)
        Me.ItemNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ItemNameBox.MaxLength = 0
        Me.ItemNameBox.Name = StringResources.GetCachedString(1276823226)
        Me.ItemNameBox.ReadOnly = True
        Me.ItemNameBox.Size = New System.Drawing.Size(378, 20)
        Me.ItemNameBox.TabIndex = 7
        Me.ItemNameBox.TabStop = False
        '
        'CodeLookupButton
        '
        Me.CodeLookupButton.Location = New System.Drawing.Point(206, 33)
        Me.CodeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupButton.Name = StringResources.GetCachedString(1276823203)
        Me.CodeLookupButton.TabIndex = 6
        Me.CodeLookupButton.TabStop = False
        '
        'ItemCodeBox
        '
        Me.ItemCodeBox.CaracterEspecialPermitir = ""
        Me.ItemCodeBox.Location = New System.Drawing.Point(123, 34)
        Me.ItemCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ItemCodeBox.MaxLength = 10
        Me.ItemCodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.ItemCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ItemCodeBox.TabIndex = 5
        Me.ItemCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ReferenceBox
        '
        Me.ReferenceBox.CaracterEspecialPermitir = ""
        Me.ReferenceBox.Location = New System.Drawing.Point(123, 56)
        Me.ReferenceBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ReferenceBox.MaxLength = 20
        Me.ReferenceBox.Name = StringResources.GetCachedString(1276823672)
        Me.ReferenceBox.Size = New System.Drawing.Size(142, 20)
        Me.ReferenceBox.TabIndex = 9
        Me.ReferenceBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.NotesTab)
        Me.MainTabs.Controls.Add(Me.ObservationsTab)
        Me.MainTabs.Controls.Add(Me.DetailsTab)
        Me.MainTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabs.Location = New System.Drawing.Point(3, 142)
        Me.MainTabs.Name = StringResources.GetCachedString(1276822858)
        Me.MainTabs.SelectedIndex = 2
        Me.MainTabs.Size = New System.Drawing.Size(610, 221)
        Me.MainTabs.TabIndex = 18
        '
        'NotesTab
        '
        Me.NotesTab.Controls.Add(Me.NotesBox)
        Me.NotesTab.Location = New System.Drawing.Point(4, 22)
        Me.NotesTab.Name = StringResources.GetCachedString(1276822874)
        Me.NotesTab.Size = New System.Drawing.Size(602, 195)
        Me.NotesTab.TabIndex = 0
        Me.NotesTab.Text = StringResources.GetCachedString(1276672639)
        '
        'NotesBox
        '
        Me.NotesBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotesBox.Location = New System.Drawing.Point(0, 0)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(602, 195)
        Me.NotesBox.TabIndex = 11
        '
        'ObservationsTab
        '
        Me.ObservationsTab.Controls.Add(Me.EditNotesButton)
        Me.ObservationsTab.Controls.Add(Me.ObservationsBox)
        Me.ObservationsTab.Location = New System.Drawing.Point(4, 22)
        Me.ObservationsTab.Name = StringResources.GetCachedString(1276822231)
        Me.ObservationsTab.Size = New System.Drawing.Size(602, 195)
        Me.ObservationsTab.TabIndex = 1
        Me.ObservationsTab.Text = StringResources.GetCachedString(1275600550)
        '
        'ObservationsBox
        '
        Me.ObservationsBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObservationsBox.Font = New System.Drawing.Font(StringResources.GetCachedString(1276486518), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ObservationsBox.Location = New System.Drawing.Point(0, 0)
        Me.ObservationsBox.MaxLength = 0
        Me.ObservationsBox.Multiline = True
        Me.ObservationsBox.Name = StringResources.GetCachedString(1275600573)
        Me.ObservationsBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ObservationsBox.Size = New System.Drawing.Size(602, 195)
        Me.ObservationsBox.TabIndex = 12
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.DetailsGroup)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 22)
        Me.DetailsTab.Name = StringResources.GetCachedString(1276821662)
        Me.DetailsTab.Size = New System.Drawing.Size(602, 195)
        Me.DetailsTab.TabIndex = 2
        Me.DetailsTab.Text = StringResources.GetCachedString(1276657527)
        '
        'DetailsGroup
        '
        Me.DetailsGroup.AutoSize = True
        Me.DetailsGroup.Controls.Add(Me.PriceGroup)
        Me.DetailsGroup.Controls.Add(Me.AliquotBox)
        Me.DetailsGroup.Controls.Add(Me.CostBox)
        Me.DetailsGroup.Controls.Add(Me.MarginBox)
        Me.DetailsGroup.Controls.Add(Me.BarcodeBox)
        Me.DetailsGroup.Controls.Add(Me.BarcodeLabel)
        Me.DetailsGroup.Controls.Add(Me.ReferenceLabel)
        Me.DetailsGroup.Controls.Add(Me.CodeLabel)
        Me.DetailsGroup.Controls.Add(Me.NotesLabel)
        Me.DetailsGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailsGroup.Location = New System.Drawing.Point(0, 0)
        Me.DetailsGroup.Name = StringResources.GetCachedString(1275600534)
        Me.DetailsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.DetailsGroup.Size = New System.Drawing.Size(602, 195)
        Me.DetailsGroup.TabIndex = 0
        Me.DetailsGroup.TabStop = False
        '
        'PriceGroup
        '
        Me.PriceGroup.Controls.Add(Me.DatePicker)
        Me.PriceGroup.Controls.Add(Me.PriceBox)
        Me.PriceGroup.Controls.Add(Me.DateLabel)
        Me.PriceGroup.Controls.Add(Me.UnitLabel)
        Me.PriceGroup.Location = New System.Drawing.Point(333, 109)
        Me.PriceGroup.Name = StringResources.GetCachedString(1275600615)
        Me.PriceGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.PriceGroup.Size = New System.Drawing.Size(247, 76)
        Me.PriceGroup.TabIndex = 8
        Me.PriceGroup.TabStop = False
        Me.PriceGroup.Text = StringResources.GetCachedString(1275600633)
        '
        'DatePicker
        '
        Me.DatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DatePicker.Location = New System.Drawing.Point(149, 42)
        Me.DatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.DatePicker.Name = StringResources.GetCachedString(1275600604)
        Me.DatePicker.Size = New System.Drawing.Size(82, 20)
        Me.DatePicker.TabIndex = 3
        '
        'PriceBox
        '
        Me.PriceBox.CaracterEspecialPermitir = ""
        Me.PriceBox.Location = New System.Drawing.Point(149, 21)
        Me.PriceBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PriceBox.MaxLength = 10
        Me.PriceBox.Name = StringResources.GetCachedString(1275600443)
        Me.PriceBox.Size = New System.Drawing.Size(82, 20)
        Me.PriceBox.TabIndex = 1
        Me.PriceBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(78, 24)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(1)
        Me.DateLabel.Name = StringResources.GetCachedString(1275600408)
        Me.DateLabel.Size = New System.Drawing.Size(68, 13)
        Me.DateLabel.TabIndex = 0
        Me.DateLabel.Text = StringResources.GetCachedString(1277100940)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UnitLabel
        '
        Me.UnitLabel.AutoSize = True
        Me.UnitLabel.Location = New System.Drawing.Point(110, 48)
        Me.UnitLabel.Margin = New System.Windows.Forms.Padding(1)
        Me.UnitLabel.Name = StringResources.GetCachedString(1275600505)
        Me.UnitLabel.Size = New System.Drawing.Size(36, 13)
        Me.UnitLabel.TabIndex = 2
        Me.UnitLabel.Text = StringResources.GetCachedString(1275600468)
        Me.UnitLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AliquotBox
        '
        Me.AliquotBox.CaracterEspecialPermitir = ""
        Me.AliquotBox.Location = New System.Drawing.Point(116, 59)
        Me.AliquotBox.Margin = New System.Windows.Forms.Padding(1)
        Me.AliquotBox.MaxLength = 3
        Me.AliquotBox.Name = StringResources.GetCachedString(1275600801)
        Me.AliquotBox.Size = New System.Drawing.Size(40, 20)
        Me.AliquotBox.TabIndex = 5
        Me.AliquotBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'CostBox
        '
        Me.CostBox.CaracterEspecialPermitir = ""
        Me.CostBox.Location = New System.Drawing.Point(116, 15)
        Me.CostBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CostBox.MaxLength = 10
        Me.CostBox.Name = StringResources.GetCachedString(1275600826)
        Me.CostBox.Size = New System.Drawing.Size(82, 20)
        Me.CostBox.TabIndex = 1
        Me.CostBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'MarginBox
        '
        Me.MarginBox.CaracterEspecialPermitir = ""
        Me.MarginBox.Location = New System.Drawing.Point(116, 37)
        Me.MarginBox.Margin = New System.Windows.Forms.Padding(1)
        Me.MarginBox.MaxLength = 10
        Me.MarginBox.Name = StringResources.GetCachedString(1275600782)
        Me.MarginBox.Size = New System.Drawing.Size(82, 20)
        Me.MarginBox.TabIndex = 3
        Me.MarginBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'BarcodeBox
        '
        Me.BarcodeBox.CaracterEspecialPermitir = ""
        Me.BarcodeBox.Location = New System.Drawing.Point(425, 15)
        Me.BarcodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.BarcodeBox.MaxLength = 13
        Me.BarcodeBox.Name = StringResources.GetCachedString(1275600864)
        Me.BarcodeBox.Size = New System.Drawing.Size(103, 20)
        Me.BarcodeBox.TabIndex = 7
        Me.BarcodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'BarcodeLabel
        '
        Me.BarcodeLabel.AutoSize = True
        Me.BarcodeLabel.Location = New System.Drawing.Point(329, 18)
        Me.BarcodeLabel.Margin = New System.Windows.Forms.Padding(1)
        Me.BarcodeLabel.Name = StringResources.GetCachedString(1275600890)
        Me.BarcodeLabel.Size = New System.Drawing.Size(94, 13)
        Me.BarcodeLabel.TabIndex = 6
        Me.BarcodeLabel.Text = StringResources.GetCachedString(1275600844)
        Me.BarcodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReferenceLabel
        '
        Me.ReferenceLabel.AutoSize = True
        Me.ReferenceLabel.Location = New System.Drawing.Point(46, 40)
        Me.ReferenceLabel.Margin = New System.Windows.Forms.Padding(1)
        Me.ReferenceLabel.Name = StringResources.GetCachedString(1275600677)
        Me.ReferenceLabel.Size = New System.Drawing.Size(67, 13)
        Me.ReferenceLabel.TabIndex = 2
        Me.ReferenceLabel.Text = StringResources.GetCachedString(1275600703)
        Me.ReferenceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(47, 18)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeLabel.Name = StringResources.GetCachedString(1275600659)
        Me.CodeLabel.Size = New System.Drawing.Size(66, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = StringResources.GetCachedString(1275600743)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(12, 62)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesLabel.Name = StringResources.GetCachedString(1275600757)
        Me.NotesLabel.Size = New System.Drawing.Size(101, 13)
        Me.NotesLabel.TabIndex = 4
        Me.NotesLabel.Text = StringResources.GetCachedString(1275600718)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HiddenMemoBox
        '
        Me.HiddenMemoBox.Location = New System.Drawing.Point(-4994, 24)
        Me.HiddenMemoBox.MaxLength = 0
        Me.HiddenMemoBox.Multiline = True
        Me.HiddenMemoBox.Name = StringResources.GetCachedString(1275600037)
        Me.HiddenMemoBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HiddenMemoBox.Size = New System.Drawing.Size(265, 124)
        Me.HiddenMemoBox.TabIndex = 40
        '
        'HiddenPanelGroup
        '
        Me.HiddenPanelGroup.Location = New System.Drawing.Point(-4997, 18)
        Me.HiddenPanelGroup.Name = StringResources.GetCachedString(1277008803)
        Me.HiddenPanelGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.HiddenPanelGroup.Size = New System.Drawing.Size(562, 250)
        Me.HiddenPanelGroup.TabIndex = 39
        Me.HiddenPanelGroup.TabStop = False
        '
        'ToolbarGroup
        '
        Me.ToolbarGroup.Controls.Add(Me.CloseButton)
        Me.ToolbarGroup.Controls.Add(Me.SaveButton)
        Me.ToolbarGroup.Controls.Add(Me.NewButton)
        Me.ToolbarGroup.Controls.Add(Me.DeleteButton)
        Me.ToolbarGroup.Controls.Add(Me.FirstButton)
        Me.ToolbarGroup.Controls.Add(Me.PreviousButton)
        Me.ToolbarGroup.Controls.Add(Me.NextButton)
        Me.ToolbarGroup.Controls.Add(Me.LastButton)
        Me.ToolbarGroup.Controls.Add(Me.PrintButton)
        Me.ToolbarGroup.Controls.Add(Me.PrintPreviewButton)
        Me.ToolbarGroup.Controls.Add(Me.LockButton)
        Me.ToolbarGroup.Controls.Add(Me.StatusFlag)
        Me.ToolbarGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolbarGroup.Location = New System.Drawing.Point(0, 367)
        Me.ToolbarGroup.Name = StringResources.GetCachedString(1276820286)
        Me.ToolbarGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolbarGroup.Size = New System.Drawing.Size(617, 42)
        Me.ToolbarGroup.TabIndex = 19
        Me.ToolbarGroup.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(552, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 10
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(426, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 8
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(363, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 7
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(489, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 9
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 5
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 6
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 34
        Me.StatusFlag.TabStop = False
        '
        'NameValueLabel
        '
        Me.NameValueLabel.AutoSize = True
        Me.NameValueLabel.Location = New System.Drawing.Point(536, 59)
        Me.NameValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameValueLabel.Name = StringResources.GetCachedString(1276632913)
        Me.NameValueLabel.Size = New System.Drawing.Size(16, 13)
        Me.NameValueLabel.TabIndex = 13
        Me.NameValueLabel.Text = StringResources.GetCachedString(1276822033)
        '
        'RegistryLabel
        '
        Me.RegistryLabel.AutoSize = True
        Me.RegistryLabel.Location = New System.Drawing.Point(374, 59)
        Me.RegistryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RegistryLabel.Name = StringResources.GetCachedString(1276982863)
        Me.RegistryLabel.Size = New System.Drawing.Size(76, 13)
        Me.RegistryLabel.TabIndex = 11
        Me.RegistryLabel.Text = StringResources.GetCachedString(1275600049)
        Me.RegistryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OpenRecordLink
        '
        Me.OpenRecordLink.AutoSize = True
        Me.OpenRecordLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.OpenRecordLink.Location = New System.Drawing.Point(22, 15)
        Me.OpenRecordLink.Margin = New System.Windows.Forms.Padding(0)
        Me.OpenRecordLink.Name = StringResources.GetCachedString(1276953644)
        Me.OpenRecordLink.Size = New System.Drawing.Size(98, 13)
        Me.OpenRecordLink.TabIndex = 0
        Me.OpenRecordLink.Text = StringResources.GetCachedString(1276953661)
        Me.OpenRecordLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OpenItemLink
        '
        Me.OpenItemLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.OpenItemLink.Location = New System.Drawing.Point(-55, 35)
        Me.OpenItemLink.Margin = New System.Windows.Forms.Padding(0)
        Me.OpenItemLink.Name = StringResources.GetCachedString(1276823151)
        Me.OpenItemLink.Size = New System.Drawing.Size(175, 19)
        Me.OpenItemLink.TabIndex = 4
        Me.OpenItemLink.Text = StringResources.GetCachedString(1276685264)
        Me.OpenItemLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.HintLabel.Location = New System.Drawing.Point(266, 126)
        Me.HintLabel.Name = StringResources.GetCachedString(1275600008)
        Me.HintLabel.Size = New System.Drawing.Size(311, 13)
        Me.HintLabel.TabIndex = 20
        Me.HintLabel.Text = StringResources.GetCachedString(1275600107)
        '
        'ItemEntryForm
        '
        Me.ClientSize = New System.Drawing.Size(617, 409)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.WarnCheck)
        Me.Controls.Add(Me.SyncCheck)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.AmountBox)
        Me.Controls.Add(Me.LookupButton)
        Me.Controls.Add(Me.LookupNameBox)
        Me.Controls.Add(Me.NameLookupButton)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.ItemNameBox)
        Me.Controls.Add(Me.CodeLookupButton)
        Me.Controls.Add(Me.ItemCodeBox)
        Me.Controls.Add(Me.ReferenceBox)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.ToolbarGroup)
        Me.Controls.Add(Me.ItemLabel)
        Me.Controls.Add(Me.NameValueLabel)
        Me.Controls.Add(Me.RegistryLabel)
        Me.Controls.Add(Me.OpenRecordLink)
        Me.Controls.Add(Me.OpenItemLink)
        Me.Controls.Add(Me.CodeCaptionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1275599913)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277130483)
        Me.MainTabs.ResumeLayout(False)
        Me.NotesTab.ResumeLayout(False)
        Me.NotesTab.PerformLayout()
        Me.ObservationsTab.ResumeLayout(False)
        Me.ObservationsTab.PerformLayout()
        Me.DetailsTab.ResumeLayout(False)
        Me.DetailsTab.PerformLayout()
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        Me.PriceGroup.ResumeLayout(False)
        Me.PriceGroup.PerformLayout()
        Me.ToolbarGroup.ResumeLayout(False)
        Me.ToolbarGroup.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
