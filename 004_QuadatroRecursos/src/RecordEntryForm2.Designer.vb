<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEntryForm2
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

    Public Tips As System.Windows.Forms.ToolTip
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents LookupSeq As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SeqDescription As System.Windows.Forms.TextBox
    Friend WithEvents AmountText As System.Windows.Forms.TextBox
    Friend WithEvents LookupProduct As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ReferenceDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents CustomerName As System.Windows.Forms.TextBox
    Friend WithEvents LookupCustomer As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CustomerCode As NORRARA.Visual.TextBox
    Friend WithEvents NoteCode As System.Windows.Forms.TextBox
    Friend WithEvents LookupCategory As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CategoryCode As NORRARA.Visual.TextBox
    Friend WithEvents ItemDescription As System.Windows.Forms.TextBox
    Friend WithEvents LookupItem As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ItemCode As NORRARA.Visual.TextBox
    Friend WithEvents TotalText As NORRARA.Visual.TextBox
    Friend WithEvents DateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents NotesText As System.Windows.Forms.TextBox
    Friend WithEvents TabDetails As System.Windows.Forms.TabPage
    Friend WithEvents ItemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents TabItems As System.Windows.Forms.TabPage
    Friend WithEvents Tabs As System.Windows.Forms.TabControl
    Friend WithEvents MenuButton As System.Windows.Forms.Button
    Friend WithEvents BlockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ActionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents HiddenDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents CodeExtra As NORRARA.Visual.TextBox
    Friend WithEvents SeqCode As NORRARA.Visual.TextBox
    Friend WithEvents CaptionDate As System.Windows.Forms.Label
    Friend WithEvents LinkSeq As NORRARA.Visual.LinkLabel
    Friend WithEvents LinkCategory As NORRARA.Visual.LinkLabel
    Friend WithEvents CaptionDesc As System.Windows.Forms.Label
    Friend WithEvents CaptionAmount As System.Windows.Forms.Label
    Friend WithEvents CaptionDateFrom As System.Windows.Forms.Label
    Friend WithEvents CaptionDateTo As System.Windows.Forms.Label
    Friend WithEvents CaptionMode As System.Windows.Forms.Label
    Friend WithEvents CaptionReference As System.Windows.Forms.Label
    Friend WithEvents LinkCustomer As NORRARA.Visual.LinkLabel
    Friend WithEvents LinkProduct As NORRARA.Visual.LinkLabel
    Friend WithEvents LinkNote As NORRARA.Visual.LinkLabel
    Friend WithEvents CaptionTotal As System.Windows.Forms.Label
    Friend WithEvents CaptionFinal As System.Windows.Forms.Label
    Friend WithEvents CaptionSum As System.Windows.Forms.Label
    Friend WithEvents CaptionBalance As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEntryForm2))
        Me.Tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuButton = New System.Windows.Forms.Button()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.LookupSeq = New NORRARA.Visual.ButtonPesqRapida()
        Me.SeqDescription = New System.Windows.Forms.TextBox()
        Me.AmountText = New System.Windows.Forms.TextBox()
        Me.LookupProduct = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.ReferenceDate = New System.Windows.Forms.DateTimePicker()
        Me.CustomerName = New System.Windows.Forms.TextBox()
        Me.LookupCustomer = New NORRARA.Visual.ButtonPesqRapida()
        Me.CustomerCode = New NORRARA.Visual.TextBox()
        Me.NoteCode = New System.Windows.Forms.TextBox()
        Me.LookupCategory = New NORRARA.Visual.ButtonPesqRapida()
        Me.CategoryCode = New NORRARA.Visual.TextBox()
        Me.ItemDescription = New System.Windows.Forms.TextBox()
        Me.LookupItem = New NORRARA.Visual.ButtonPesqRapida()
        Me.ItemCode = New NORRARA.Visual.TextBox()
        Me.TotalText = New NORRARA.Visual.TextBox()
        Me.DateFrom = New System.Windows.Forms.DateTimePicker()
        Me.DateTo = New System.Windows.Forms.DateTimePicker()
        Me.Tabs = New System.Windows.Forms.TabControl()
        Me.TabDetails = New System.Windows.Forms.TabPage()
        Me.NotesText = New System.Windows.Forms.TextBox()
        Me.TabItems = New System.Windows.Forms.TabPage()
        Me.ItemsGrid = New NORRARA.Visual.FlexGrid()
        Me.ActionsGroup = New System.Windows.Forms.GroupBox()
        Me.BlockButton = New NORRARA.Visual.ButtonBloquear()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.HiddenDate = New System.Windows.Forms.DateTimePicker()
        Me.CodeExtra = New NORRARA.Visual.TextBox()
        Me.SeqCode = New NORRARA.Visual.TextBox()
        Me.CaptionDate = New System.Windows.Forms.Label()
        Me.LinkSeq = New NORRARA.Visual.LinkLabel()
        Me.LinkCategory = New NORRARA.Visual.LinkLabel()
        Me.CaptionDesc = New System.Windows.Forms.Label()
        Me.CaptionAmount = New System.Windows.Forms.Label()
        Me.CaptionDateFrom = New System.Windows.Forms.Label()
        Me.CaptionDateTo = New System.Windows.Forms.Label()
        Me.CaptionMode = New System.Windows.Forms.Label()
        Me.CaptionReference = New System.Windows.Forms.Label()
        Me.LinkCustomer = New NORRARA.Visual.LinkLabel()
        Me.LinkProduct = New NORRARA.Visual.LinkLabel()
        Me.LinkNote = New NORRARA.Visual.LinkLabel()
        Me.CaptionTotal = New System.Windows.Forms.Label()
        Me.CaptionFinal = New System.Windows.Forms.Label()
        Me.CaptionSum = New System.Windows.Forms.Label()
        Me.CaptionBalance = New System.Windows.Forms.Label()
        Me.Tabs.SuspendLayout()
        Me.TabDetails.SuspendLayout()
        Me.TabItems.SuspendLayout()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionsGroup.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuButton
        '
        Me.MenuButton.AutoSize = True
        Me.MenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MenuButton.Location = New System.Drawing.Point(228, 12)
        Me.MenuButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.MenuButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.MenuButton.Name = StringResources.GetCachedString(1276942837)
        Me.MenuButton.Size = New System.Drawing.Size(62, 24)
        Me.MenuButton.TabIndex = 34
        Me.MenuButton.TabStop = False
        Me.MenuButton.Text = StringResources.GetCachedString(1276942788)
        '
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(447, 96)
        Me.StatusCombo.Name = StringResources.GetCachedString(1276821538)
        Me.StatusCombo.Size = New System.Drawing.Size(163, 21)
        Me.StatusCombo.TabIndex = 15
        '
        'LookupSeq
        '
        Me.LookupSeq.Location = New System.Drawing.Point(183, 75)
        Me.LookupSeq.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupSeq.Name = StringResources.GetCachedString(1276505256)
        Me.LookupSeq.TabIndex = 11
        Me.LookupSeq.TabStop = False
        '
        'SeqDescription
        '
        Me.SeqDescription.Location = New System.Drawing.Point(204, 75)
        Me.SeqDescription.MaxLength = 0
        Me.SeqDescription.Name = StringResources.GetCachedString(1276505219)
        Me.SeqDescription.ReadOnly = True
        Me.SeqDescription.Size = New System.Drawing.Size(406, 19)
        Me.SeqDescription.TabIndex = 12
        Me.SeqDescription.TabStop = False
        '
        'AmountText
        '
        Me.AmountText.Location = New System.Drawing.Point(261, 117)
        Me.AmountText.MaxLength = 10
        Me.AmountText.Name = StringResources.GetCachedString(1276517901)
        Me.AmountText.Size = New System.Drawing.Size(82, 19)
        Me.AmountText.TabIndex = 17
        Me.AmountText.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LookupProduct
        '
        Me.LookupProduct.Location = New System.Drawing.Point(183, 12)
        Me.LookupProduct.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupProduct.Name = StringResources.GetCachedString(1275792291)
        Me.LookupProduct.TabIndex = 1
        Me.LookupProduct.TabStop = False
        '
        'CodeBox
        '
        Me.CodeBox.Location = New System.Drawing.Point(99, 12)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = StringResources.GetCachedString(1276823272)
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 0
        Me.CodeBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'ReferenceDate
        '
        Me.ReferenceDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.ReferenceDate.Location = New System.Drawing.Point(99, 96)
        Me.ReferenceDate.Name = StringResources.GetCachedString(1275792314)
        Me.ReferenceDate.Size = New System.Drawing.Size(82, 20)
        Me.ReferenceDate.TabIndex = 13
        '
        'CustomerName
        '
        Me.CustomerName.Location = New System.Drawing.Point(204, 54)
        Me.CustomerName.MaxLength = 0
        Me.CustomerName.Name = StringResources.GetCachedString(1275792264)
        Me.CustomerName.ReadOnly = True
        Me.CustomerName.Size = New System.Drawing.Size(406, 19)
        Me.CustomerName.TabIndex = 9
        Me.CustomerName.TabStop = False
        '
        'LookupCustomer
        '
        Me.LookupCustomer.Location = New System.Drawing.Point(183, 54)
        Me.LookupCustomer.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupCustomer.Name = StringResources.GetCachedString(1275791911)
        Me.LookupCustomer.TabIndex = 8
        Me.LookupCustomer.TabStop = False
        '
        'CustomerCode
        '
        Me.CustomerCode.Location = New System.Drawing.Point(99, 54)
        Me.CustomerCode.MaxLength = 10
        Me.CustomerCode.Name = StringResources.GetCachedString(1276630857)
        Me.CustomerCode.Size = New System.Drawing.Size(82, 20)
        Me.CustomerCode.TabIndex = 7
        Me.CustomerCode.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'NoteCode
        '
        Me.NoteCode.Location = New System.Drawing.Point(204, 138)
        Me.NoteCode.MaxLength = 0
        Me.NoteCode.Name = StringResources.GetCachedString(1276516185)
        Me.NoteCode.ReadOnly = True
        Me.NoteCode.Size = New System.Drawing.Size(244, 19)
        Me.NoteCode.TabIndex = 20
        Me.NoteCode.TabStop = False
        '
        'LookupCategory
        '
        Me.LookupCategory.Location = New System.Drawing.Point(183, 138)
        Me.LookupCategory.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupCategory.Name = StringResources.GetCachedString(1276508644)
        Me.LookupCategory.TabIndex = 19
        Me.LookupCategory.TabStop = False
        '
        'CategoryCode
        '
        Me.CategoryCode.Location = New System.Drawing.Point(99, 138)
        Me.CategoryCode.MaxLength = 10
        Me.CategoryCode.Name = StringResources.GetCachedString(1276505337)
        Me.CategoryCode.Size = New System.Drawing.Size(82, 20)
        Me.CategoryCode.TabIndex = 18
        Me.CategoryCode.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'ItemDescription
        '
        Me.ItemDescription.Location = New System.Drawing.Point(204, 33)
        Me.ItemDescription.MaxLength = 0
        Me.ItemDescription.Multiline = True
        Me.ItemDescription.Name = StringResources.GetCachedString(1276822047)
        Me.ItemDescription.ReadOnly = True
        Me.ItemDescription.Size = New System.Drawing.Size(406, 19)
        Me.ItemDescription.TabIndex = 6
        Me.ItemDescription.TabStop = False
        '
        'LookupItem
        '
        Me.LookupItem.Location = New System.Drawing.Point(183, 33)
        Me.LookupItem.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupItem.Name = StringResources.GetCachedString(1276822132)
        Me.LookupItem.TabIndex = 5
        Me.LookupItem.TabStop = False
        '
        'ItemCode
        '
        Me.ItemCode.Location = New System.Drawing.Point(99, 33)
        Me.ItemCode.MaxLength = 10
        Me.ItemCode.Name = StringResources.GetCachedString(1276822098)
        Me.ItemCode.Size = New System.Drawing.Size(82, 20)
        Me.ItemCode.TabIndex = 4
        Me.ItemCode.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'TotalText
        '
        Me.TotalText.Location = New System.Drawing.Point(261, 96)
        Me.TotalText.MaxLength = 10
        Me.TotalText.Name = StringResources.GetCachedString(1276824258)
        Me.TotalText.Size = New System.Drawing.Size(82, 20)
        Me.TotalText.TabIndex = 14
        Me.TotalText.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'DateFrom
        '
        Me.DateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateFrom.Location = New System.Drawing.Point(426, 12)
        Me.DateFrom.Name = StringResources.GetCachedString(1276822415)
        Me.DateFrom.Size = New System.Drawing.Size(82, 20)
        Me.DateFrom.TabIndex = 2
        '
        'DateTo
        '
        Me.DateTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTo.Location = New System.Drawing.Point(528, 12)
        Me.DateTo.Name = StringResources.GetCachedString(1276821594)
        Me.DateTo.Size = New System.Drawing.Size(82, 20)
        Me.DateTo.TabIndex = 3
        '
        'Tabs
        '
        Me.Tabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tabs.Controls.Add(Me.TabDetails)
        Me.Tabs.Controls.Add(Me.TabItems)
        Me.Tabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.Tabs.Location = New System.Drawing.Point(6, 177)
        Me.Tabs.Name = StringResources.GetCachedString(1276822858)
        Me.Tabs.SelectedIndex = 1
        Me.Tabs.Size = New System.Drawing.Size(698, 194)
        Me.Tabs.TabIndex = 22
        '
        'TabDetails
        '
        Me.TabDetails.Controls.Add(Me.NotesText)
        Me.TabDetails.Location = New System.Drawing.Point(4, 22)
        Me.TabDetails.Name = StringResources.GetCachedString(1276822874)
        Me.TabDetails.Size = New System.Drawing.Size(690, 168)
        Me.TabDetails.TabIndex = 0
        Me.TabDetails.Text = StringResources.GetCachedString(1275792287)
        '
        'NotesText
        '
        Me.NotesText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotesText.Location = New System.Drawing.Point(0, 0)
        Me.NotesText.MaxLength = 0
        Me.NotesText.Multiline = True
        Me.NotesText.Name = StringResources.GetCachedString(1276820269)
        Me.NotesText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesText.Size = New System.Drawing.Size(690, 168)
        Me.NotesText.TabIndex = 23
        '
        'TabItems
        '
        Me.TabItems.Controls.Add(Me.ItemsGrid)
        Me.TabItems.Location = New System.Drawing.Point(4, 22)
        Me.TabItems.Name = StringResources.GetCachedString(1276822231)
        Me.TabItems.Size = New System.Drawing.Size(690, 197)
        Me.TabItems.TabIndex = 1
        Me.TabItems.Text = StringResources.GetCachedString(1275792365)
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AutoRedraw = True
        Me.ItemsGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemsGrid.Location = New System.Drawing.Point(0, 0)
        Me.ItemsGrid.Name = StringResources.GetCachedString(1276518998)
        Me.ItemsGrid.ShowLineNumbers = True
        Me.ItemsGrid.Size = New System.Drawing.Size(690, 197)
        Me.ItemsGrid.TabIndex = 25
        '
        'ActionsGroup
        '
        Me.ActionsGroup.Controls.Add(Me.MenuButton)
        Me.ActionsGroup.Controls.Add(Me.BlockButton)
        Me.ActionsGroup.Controls.Add(Me.PreviewButton)
        Me.ActionsGroup.Controls.Add(Me.PrintButton)
        Me.ActionsGroup.Controls.Add(Me.LastButton)
        Me.ActionsGroup.Controls.Add(Me.NextButton)
        Me.ActionsGroup.Controls.Add(Me.PreviousButton)
        Me.ActionsGroup.Controls.Add(Me.FirstButton)
        Me.ActionsGroup.Controls.Add(Me.DeleteButton)
        Me.ActionsGroup.Controls.Add(Me.NewButton)
        Me.ActionsGroup.Controls.Add(Me.SaveButton)
        Me.ActionsGroup.Controls.Add(Me.CloseButton)
        Me.ActionsGroup.Controls.Add(Me.StatusFlag)
        Me.ActionsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionsGroup.Location = New System.Drawing.Point(0, 377)
        Me.ActionsGroup.Name = StringResources.GetCachedString(1276820286)
        Me.ActionsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ActionsGroup.Size = New System.Drawing.Size(709, 42)
        Me.ActionsGroup.TabIndex = 26
        Me.ActionsGroup.TabStop = False
        '
        'BlockButton
        '
        Me.BlockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.BlockButton.Location = New System.Drawing.Point(171, 12)
        Me.BlockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BlockButton.Name = StringResources.GetCachedString(1276644096)
        Me.BlockButton.TabIndex = 33
        Me.BlockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PreviewButton.TabIndex = 32
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 31
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 30
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 29
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 28
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 27
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(581, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 37
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(455, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 35
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(518, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 36
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(644, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 38
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 39
        Me.StatusFlag.TabStop = False
        '
        'HiddenDate
        '
        Me.HiddenDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.HiddenDate.Location = New System.Drawing.Point(99, 117)
        Me.HiddenDate.Name = StringResources.GetCachedString(1276518013)
        Me.HiddenDate.Size = New System.Drawing.Size(82, 20)
        Me.HiddenDate.TabIndex = 16
        Me.HiddenDate.Visible = False
        '
        'CodeExtra
        '
        Me.CodeExtra.Location = New System.Drawing.Point(528, 138)
        Me.CodeExtra.MaxLength = 10
        Me.CodeExtra.Name = StringResources.GetCachedString(1275792332)
        Me.CodeExtra.Size = New System.Drawing.Size(82, 20)
        Me.CodeExtra.TabIndex = 21
        Me.CodeExtra.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'SeqCode
        '
        Me.SeqCode.Location = New System.Drawing.Point(99, 75)
        Me.SeqCode.MaxLength = 10
        Me.SeqCode.Name = StringResources.GetCachedString(1276505464)
        Me.SeqCode.Size = New System.Drawing.Size(82, 20)
        Me.SeqCode.TabIndex = 10
        Me.SeqCode.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'CaptionDate
        '
        Me.CaptionDate.Location = New System.Drawing.Point(384, 96)
        Me.CaptionDate.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionDate.Name = StringResources.GetCachedString(1276821790)
        Me.CaptionDate.Size = New System.Drawing.Size(58, 19)
        Me.CaptionDate.TabIndex = 52
        Me.CaptionDate.Text = StringResources.GetCachedString(1276821868)
        Me.CaptionDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkSeq
        '
        Me.LinkSeq.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkSeq.Location = New System.Drawing.Point(12, 75)
        Me.LinkSeq.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkSeq.Name = StringResources.GetCachedString(1276504708)
        Me.LinkSeq.Size = New System.Drawing.Size(82, 19)
        Me.LinkSeq.TabIndex = 51
        Me.LinkSeq.Text = StringResources.GetCachedString(1276504730)
        Me.LinkSeq.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkCategory
        '
        Me.LinkCategory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkCategory.Location = New System.Drawing.Point(450, 138)
        Me.LinkCategory.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkCategory.Name = StringResources.GetCachedString(1275792348)
        Me.LinkCategory.Size = New System.Drawing.Size(73, 16)
        Me.LinkCategory.TabIndex = 50
        Me.LinkCategory.Text = StringResources.GetCachedString(1275792172)
        Me.LinkCategory.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CaptionDesc
        '
        Me.CaptionDesc.Location = New System.Drawing.Point(183, 120)
        Me.CaptionDesc.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionDesc.Name = StringResources.GetCachedString(1276518324)
        Me.CaptionDesc.Size = New System.Drawing.Size(73, 19)
        Me.CaptionDesc.TabIndex = 49
        Me.CaptionDesc.Text = StringResources.GetCachedString(1276507442)
        Me.CaptionDesc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CaptionAmount
        '
        Me.CaptionAmount.Location = New System.Drawing.Point(-3, 117)
        Me.CaptionAmount.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionAmount.Name = StringResources.GetCachedString(1276517970)
        Me.CaptionAmount.Size = New System.Drawing.Size(97, 19)
        Me.CaptionAmount.TabIndex = 48
        Me.CaptionAmount.Text = StringResources.GetCachedString(1276518307)
        Me.CaptionAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CaptionAmount.Visible = False
        '
        'CaptionDateFrom
        '
        Me.CaptionDateFrom.Location = New System.Drawing.Point(492, 15)
        Me.CaptionDateFrom.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionDateFrom.Name = StringResources.GetCachedString(1275792188)
        Me.CaptionDateFrom.Size = New System.Drawing.Size(52, 16)
        Me.CaptionDateFrom.TabIndex = 47
        Me.CaptionDateFrom.Text = StringResources.GetCachedString(1275792137)
        Me.CaptionDateFrom.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CaptionDateTo
        '
        Me.CaptionDateTo.Location = New System.Drawing.Point(330, 12)
        Me.CaptionDateTo.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionDateTo.Name = StringResources.GetCachedString(1276823838)
        Me.CaptionDateTo.Size = New System.Drawing.Size(91, 16)
        Me.CaptionDateTo.TabIndex = 46
        Me.CaptionDateTo.Text = StringResources.GetCachedString(1275792151)
        Me.CaptionDateTo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CaptionMode
        '
        Me.CaptionMode.AutoSize = True
        Me.CaptionMode.Location = New System.Drawing.Point(51, 12)
        Me.CaptionMode.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionMode.Name = StringResources.GetCachedString(1276823463)
        Me.CaptionMode.Size = New System.Drawing.Size(44, 13)
        Me.CaptionMode.TabIndex = 45
        Me.CaptionMode.Text = StringResources.GetCachedString(1276823479)
        Me.CaptionMode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CaptionReference
        '
        Me.CaptionReference.Location = New System.Drawing.Point(3, 96)
        Me.CaptionReference.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionReference.Name = StringResources.GetCachedString(1275792229)
        Me.CaptionReference.Size = New System.Drawing.Size(91, 16)
        Me.CaptionReference.TabIndex = 44
        Me.CaptionReference.Text = StringResources.GetCachedString(1276921529)
        Me.CaptionReference.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkCustomer
        '
        Me.LinkCustomer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkCustomer.Location = New System.Drawing.Point(51, 54)
        Me.LinkCustomer.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkCustomer.Name = StringResources.GetCachedString(1276630197)
        Me.LinkCustomer.Size = New System.Drawing.Size(43, 19)
        Me.LinkCustomer.TabIndex = 43
        Me.LinkCustomer.Text = StringResources.GetCachedString(1276630148)
        Me.LinkCustomer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkProduct
        '
        Me.LinkProduct.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkProduct.Location = New System.Drawing.Point(27, 138)
        Me.LinkProduct.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkProduct.Name = StringResources.GetCachedString(1276498170)
        Me.LinkProduct.Size = New System.Drawing.Size(67, 19)
        Me.LinkProduct.TabIndex = 42
        Me.LinkProduct.Text = StringResources.GetCachedString(1276870083)
        Me.LinkProduct.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkNote
        '
        Me.LinkNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkNote.Location = New System.Drawing.Point(21, 33)
        Me.LinkNote.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkNote.Name = StringResources.GetCachedString(1276822488)
        Me.LinkNote.Size = New System.Drawing.Size(73, 16)
        Me.LinkNote.TabIndex = 41
        Me.LinkNote.Text = StringResources.GetCachedString(1276825204)
        Me.LinkNote.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CaptionTotal
        '
        Me.CaptionTotal.Location = New System.Drawing.Point(3, 267)
        Me.CaptionTotal.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionTotal.Name = StringResources.GetCachedString(1276823821)
        Me.CaptionTotal.Size = New System.Drawing.Size(109, 16)
        Me.CaptionTotal.TabIndex = 40
        Me.CaptionTotal.Text = StringResources.GetCachedString(1276672639)
        '
        'CaptionFinal
        '
        Me.CaptionFinal.Location = New System.Drawing.Point(207, 96)
        Me.CaptionFinal.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionFinal.Name = StringResources.GetCachedString(1276824179)
        Me.CaptionFinal.Size = New System.Drawing.Size(49, 16)
        Me.CaptionFinal.TabIndex = 39
        Me.CaptionFinal.Text = StringResources.GetCachedString(1276651479)
        Me.CaptionFinal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CaptionSum
        '
        Me.CaptionSum.AutoSize = True
        Me.CaptionSum.Location = New System.Drawing.Point(96, 161)
        Me.CaptionSum.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionSum.Name = StringResources.GetCachedString(1275792249)
        Me.CaptionSum.Size = New System.Drawing.Size(16, 13)
        Me.CaptionSum.TabIndex = 53
        Me.CaptionSum.Text = StringResources.GetCachedString(1276822033)
        Me.CaptionSum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CaptionBalance
        '
        Me.CaptionBalance.AutoSize = True
        Me.CaptionBalance.Location = New System.Drawing.Point(290, 161)
        Me.CaptionBalance.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionBalance.Name = StringResources.GetCachedString(1275792207)
        Me.CaptionBalance.Size = New System.Drawing.Size(16, 13)
        Me.CaptionBalance.TabIndex = 54
        Me.CaptionBalance.Text = StringResources.GetCachedString(1276822033)
        Me.CaptionBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RecordEntryForm2
        '
        Me.ClientSize = New System.Drawing.Size(709, 419)
        Me.Controls.Add(Me.CaptionBalance)
        Me.Controls.Add(Me.CaptionSum)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.LookupSeq)
        Me.Controls.Add(Me.SeqDescription)
        Me.Controls.Add(Me.AmountText)
        Me.Controls.Add(Me.LookupProduct)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.ReferenceDate)
        Me.Controls.Add(Me.CustomerName)
        Me.Controls.Add(Me.LookupCustomer)
        Me.Controls.Add(Me.CustomerCode)
        Me.Controls.Add(Me.NoteCode)
        Me.Controls.Add(Me.LookupCategory)
        Me.Controls.Add(Me.CategoryCode)
        Me.Controls.Add(Me.ItemDescription)
        Me.Controls.Add(Me.LookupItem)
        Me.Controls.Add(Me.ItemCode)
        Me.Controls.Add(Me.TotalText)
        Me.Controls.Add(Me.DateFrom)
        Me.Controls.Add(Me.DateTo)
        Me.Controls.Add(Me.Tabs)
        Me.Controls.Add(Me.ActionsGroup)
        Me.Controls.Add(Me.HiddenDate)
        Me.Controls.Add(Me.CodeExtra)
        Me.Controls.Add(Me.SeqCode)
        Me.Controls.Add(Me.CaptionDate)
        Me.Controls.Add(Me.LinkSeq)
        Me.Controls.Add(Me.LinkCategory)
        Me.Controls.Add(Me.CaptionDesc)
        Me.Controls.Add(Me.CaptionAmount)
        Me.Controls.Add(Me.CaptionDateFrom)
        Me.Controls.Add(Me.CaptionDateTo)
        Me.Controls.Add(Me.CaptionMode)
        Me.Controls.Add(Me.CaptionReference)
        Me.Controls.Add(Me.LinkCustomer)
        Me.Controls.Add(Me.LinkProduct)
        Me.Controls.Add(Me.LinkNote)
        Me.Controls.Add(Me.CaptionTotal)
        Me.Controls.Add(Me.CaptionFinal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1275791522)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275791547)
        Me.Tabs.ResumeLayout(False)
        Me.TabDetails.ResumeLayout(False)
        Me.TabItems.ResumeLayout(False)
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionsGroup.ResumeLayout(False)
        Me.ActionsGroup.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
