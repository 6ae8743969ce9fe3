<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class MovementEditForm
    Inherits System.Windows.Forms.Form

    'O Form substitui o método Dispose para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public HintProvider As System.Windows.Forms.ToolTip
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NameSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondaryNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondaryNameSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondaryCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents PrimaryCodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents PrimaryCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ItemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents ItemsTab As System.Windows.Forms.TabPage
    Friend WithEvents ObservationsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ObservationsTab As System.Windows.Forms.TabPage
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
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
    Friend WithEvents LockCheckBox As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents RecordLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents SecondaryCodeLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents ThirdNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ThirdNameSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ThirdCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ThirdCodeLinkLabel As NORRARA.Visual.LinkLabel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MovementEditForm))
        Me.HintProvider = New System.Windows.Forms.ToolTip(Me.components)
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.NameSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.SecondaryNameTextBox = New System.Windows.Forms.TextBox()
        Me.SecondaryNameSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondaryCodeTextBox = New NORRARA.Visual.TextBox()
        Me.PrimaryCodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.PrimaryCodeTextBox = New NORRARA.Visual.TextBox()
        Me.DatePicker = New System.Windows.Forms.DateTimePicker()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.ItemsTab = New System.Windows.Forms.TabPage()
        Me.ItemsGrid = New NORRARA.Visual.FlexGrid()
        Me.ObservationsTab = New System.Windows.Forms.TabPage()
        Me.ObservationsTextBox = New System.Windows.Forms.TextBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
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
        Me.LockCheckBox = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.RecordLabel = New System.Windows.Forms.Label()
        Me.CodeLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.SecondaryCodeLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.CaptionLabel = New System.Windows.Forms.Label()
        Me.ThirdNameTextBox = New System.Windows.Forms.TextBox()
        Me.ThirdNameSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ThirdCodeTextBox = New NORRARA.Visual.TextBox()
        Me.ThirdCodeLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.MainTabControl.SuspendLayout()
        Me.ItemsTab.SuspendLayout()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ObservationsTab.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(192, 54)
        Me.NameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameTextBox.MaxLength = 0
        Me.NameTextBox.Name = StringResources.GetCachedString(1276822047)
        Me.NameTextBox.ReadOnly = True
        Me.NameTextBox.Size = New System.Drawing.Size(425, 20)
        Me.NameTextBox.TabIndex = 12
        Me.NameTextBox.TabStop = False
        '
        'NameSearchButton
        '
        Me.NameSearchButton.Location = New System.Drawing.Point(170, 53)
        Me.NameSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NameSearchButton.Name = StringResources.GetCachedString(1276822132)
        Me.NameSearchButton.TabIndex = 11
        Me.NameSearchButton.TabStop = False
        '
        'CodeTextBox
        '
        Me.CodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.CodeTextBox.Location = New System.Drawing.Point(87, 54)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = StringResources.GetCachedString(1276822098)
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 10
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Codigo
        '
        'SecondaryNameTextBox
        '
        Me.SecondaryNameTextBox.Location = New System.Drawing.Point(192, 32)
        Me.SecondaryNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryNameTextBox.MaxLength = 0
        Me.SecondaryNameTextBox.Name = StringResources.GetCachedString(1275798824)
        Me.SecondaryNameTextBox.ReadOnly = True
        Me.SecondaryNameTextBox.Size = New System.Drawing.Size(425, 20)
        Me.SecondaryNameTextBox.TabIndex = 8
        Me.SecondaryNameTextBox.TabStop = False
        '
        'SecondaryNameSearchButton
        '
        Me.SecondaryNameSearchButton.Location = New System.Drawing.Point(170, 31)
        Me.SecondaryNameSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryNameSearchButton.Name = StringResources.GetCachedString(1275798785)
        Me.SecondaryNameSearchButton.TabIndex = 7
        Me.SecondaryNameSearchButton.TabStop = False
        '
        'SecondaryCodeTextBox
        '
        Me.SecondaryCodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.SecondaryCodeTextBox.Location = New System.Drawing.Point(87, 32)
        Me.SecondaryCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryCodeTextBox.MaxLength = 10
        Me.SecondaryCodeTextBox.Name = StringResources.GetCachedString(1276955923)
        Me.SecondaryCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondaryCodeTextBox.TabIndex = 6
        Me.SecondaryCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Codigo
        '
        'PrimaryCodeSearchButton
        '
        Me.PrimaryCodeSearchButton.Location = New System.Drawing.Point(170, 9)
        Me.PrimaryCodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PrimaryCodeSearchButton.Name = StringResources.GetCachedString(1275798814)
        Me.PrimaryCodeSearchButton.TabIndex = 2
        Me.PrimaryCodeSearchButton.TabStop = False
        '
        'PrimaryCodeTextBox
        '
        Me.PrimaryCodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.PrimaryCodeTextBox.Location = New System.Drawing.Point(87, 10)
        Me.PrimaryCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PrimaryCodeTextBox.MaxLength = 10
        Me.PrimaryCodeTextBox.Name = StringResources.GetCachedString(1276823272)
        Me.PrimaryCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.PrimaryCodeTextBox.TabIndex = 1
        Me.PrimaryCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Codigo
        '
        'DatePicker
        '
        Me.DatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DatePicker.Location = New System.Drawing.Point(336, 10)
        Me.DatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.DatePicker.Name = StringResources.GetCachedString(1275798903)
        Me.DatePicker.Size = New System.Drawing.Size(82, 20)
        Me.DatePicker.TabIndex = 4
        '
        'MainTabControl
        '
        Me.MainTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainTabControl.Controls.Add(Me.ItemsTab)
        Me.MainTabControl.Controls.Add(Me.ObservationsTab)
        Me.MainTabControl.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabControl.Location = New System.Drawing.Point(6, 100)
        Me.MainTabControl.Name = StringResources.GetCachedString(1277098178)
        Me.MainTabControl.SelectedIndex = 0
        Me.MainTabControl.Size = New System.Drawing.Size(615, 296)
        Me.MainTabControl.TabIndex = 17
        '
        'ItemsTab
        '
        Me.ItemsTab.Controls.Add(Me.ItemsGrid)
        Me.ItemsTab.Location = New System.Drawing.Point(4, 22)
        Me.ItemsTab.Name = StringResources.GetCachedString(1276117046)
        Me.ItemsTab.Size = New System.Drawing.Size(607, 270)
        Me.ItemsTab.TabIndex = 0
        Me.ItemsTab.Text = StringResources.GetCachedString(1275798849)
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AllowMoveRows = False
        Me.ItemsGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemsGrid.Location = New System.Drawing.Point(0, 0)
        Me.ItemsGrid.Name = StringResources.GetCachedString(1277098028)
        Me.ItemsGrid.ShowLineNumbers = True
        Me.ItemsGrid.Size = New System.Drawing.Size(607, 270)
        Me.ItemsGrid.TabIndex = 11
        '
        'ObservationsTab
        '
        Me.ObservationsTab.Controls.Add(Me.ObservationsTextBox)
        Me.ObservationsTab.Location = New System.Drawing.Point(4, 22)
        Me.ObservationsTab.Name = StringResources.GetCachedString(1276117010)
        Me.ObservationsTab.Size = New System.Drawing.Size(607, 292)
        Me.ObservationsTab.TabIndex = 1
        Me.ObservationsTab.Text = StringResources.GetCachedString(1276672639)
        '
        'ObservationsTextBox
        '
        Me.ObservationsTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObservationsTextBox.Location = New System.Drawing.Point(0, 0)
        Me.ObservationsTextBox.MaxLength = 0
        Me.ObservationsTextBox.Multiline = True
        Me.ObservationsTextBox.Name = StringResources.GetCachedString(1276820269)
        Me.ObservationsTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ObservationsTextBox.Size = New System.Drawing.Size(607, 292)
        Me.ObservationsTextBox.TabIndex = 12
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.NewButton)
        Me.ButtonPanel.Controls.Add(Me.DeleteButton)
        Me.ButtonPanel.Controls.Add(Me.FirstButton)
        Me.ButtonPanel.Controls.Add(Me.PreviousButton)
        Me.ButtonPanel.Controls.Add(Me.NextButton)
        Me.ButtonPanel.Controls.Add(Me.LastButton)
        Me.ButtonPanel.Controls.Add(Me.PrintButton)
        Me.ButtonPanel.Controls.Add(Me.PrintPreviewButton)
        Me.ButtonPanel.Controls.Add(Me.LockCheckBox)
        Me.ButtonPanel.Controls.Add(Me.StatusFlag)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 402)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(627, 42)
        Me.ButtonPanel.TabIndex = 18
        Me.ButtonPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(555, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 24
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(429, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 22
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(366, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 21
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(492, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 23
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 14
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 15
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 16
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 17
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 18
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 19
        '
        'LockCheckBox
        '
        Me.LockCheckBox.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockCheckBox.Location = New System.Drawing.Point(171, 12)
        Me.LockCheckBox.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockCheckBox.Name = StringResources.GetCachedString(1276644096)
        Me.LockCheckBox.NaoDestacarBloqueado = False
        Me.LockCheckBox.TabIndex = 20
        Me.LockCheckBox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 25
        Me.StatusFlag.TabStop = False
        '
        'RecordLabel
        '
        Me.RecordLabel.AutoSize = True
        Me.RecordLabel.Location = New System.Drawing.Point(234, 13)
        Me.RecordLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RecordLabel.Name = StringResources.GetCachedString(1277095571)
        Me.RecordLabel.Size = New System.Drawing.Size(101, 13)
        Me.RecordLabel.TabIndex = 3
        Me.RecordLabel.Text = StringResources.GetCachedString(1275798181)
        Me.RecordLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLinkLabel
        '
        Me.CodeLinkLabel.AutoSize = True
        Me.CodeLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.CodeLinkLabel.Location = New System.Drawing.Point(22, 57)
        Me.CodeLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLinkLabel.Name = StringResources.GetCachedString(1276822488)
        Me.CodeLinkLabel.Size = New System.Drawing.Size(62, 13)
        Me.CodeLinkLabel.TabIndex = 9
        Me.CodeLinkLabel.Text = StringResources.GetCachedString(1276825204)
        Me.CodeLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondaryCodeLinkLabel
        '
        Me.SecondaryCodeLinkLabel.AutoSize = True
        Me.SecondaryCodeLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.SecondaryCodeLinkLabel.Location = New System.Drawing.Point(15, 35)
        Me.SecondaryCodeLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryCodeLinkLabel.Name = StringResources.GetCachedString(1276955233)
        Me.SecondaryCodeLinkLabel.Size = New System.Drawing.Size(69, 13)
        Me.SecondaryCodeLinkLabel.TabIndex = 5
        Me.SecondaryCodeLinkLabel.Text = StringResources.GetCachedString(1276923261)
        Me.SecondaryCodeLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CaptionLabel
        '
        Me.CaptionLabel.AutoSize = True
        Me.CaptionLabel.Location = New System.Drawing.Point(40, 13)
        Me.CaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionLabel.Name = StringResources.GetCachedString(1276823463)
        Me.CaptionLabel.Size = New System.Drawing.Size(44, 13)
        Me.CaptionLabel.TabIndex = 0
        Me.CaptionLabel.Text = StringResources.GetCachedString(1276823479)
        Me.CaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ThirdNameTextBox
        '
        Me.ThirdNameTextBox.Location = New System.Drawing.Point(192, 76)
        Me.ThirdNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ThirdNameTextBox.MaxLength = 0
        Me.ThirdNameTextBox.Name = StringResources.GetCachedString(1277009156)
        Me.ThirdNameTextBox.ReadOnly = True
        Me.ThirdNameTextBox.Size = New System.Drawing.Size(425, 20)
        Me.ThirdNameTextBox.TabIndex = 16
        Me.ThirdNameTextBox.TabStop = False
        '
        'ThirdNameSearchButton
        '
        Me.ThirdNameSearchButton.Location = New System.Drawing.Point(170, 75)
        Me.ThirdNameSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ThirdNameSearchButton.Name = StringResources.GetCachedString(1277009179)
        Me.ThirdNameSearchButton.TabIndex = 15
        Me.ThirdNameSearchButton.TabStop = False
        '
        'ThirdCodeTextBox
        '
        Me.ThirdCodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.ThirdCodeTextBox.Location = New System.Drawing.Point(87, 76)
        Me.ThirdCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ThirdCodeTextBox.MaxLength = 10
        Me.ThirdCodeTextBox.Name = StringResources.GetCachedString(1277009262)
        Me.ThirdCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ThirdCodeTextBox.TabIndex = 14
        Me.ThirdCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Codigo
        '
        'ThirdCodeLinkLabel
        '
        Me.ThirdCodeLinkLabel.AutoSize = True
        Me.ThirdCodeLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ThirdCodeLinkLabel.Location = New System.Drawing.Point(49, 79)
        Me.ThirdCodeLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ThirdCodeLinkLabel.Name = StringResources.GetCachedString(1277009273)
        Me.ThirdCodeLinkLabel.Size = New System.Drawing.Size(35, 13)
        Me.ThirdCodeLinkLabel.TabIndex = 13
        Me.ThirdCodeLinkLabel.Text = StringResources.GetCachedString(1276694838)
        Me.ThirdCodeLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MovementEditForm
        '
        Me.ClientSize = New System.Drawing.Size(627, 444)
        Me.Controls.Add(Me.ThirdNameTextBox)
        Me.Controls.Add(Me.ThirdNameSearchButton)
        Me.Controls.Add(Me.ThirdCodeTextBox)
        Me.Controls.Add(Me.ThirdCodeLinkLabel)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.NameSearchButton)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.SecondaryNameTextBox)
        Me.Controls.Add(Me.SecondaryNameSearchButton)
        Me.Controls.Add(Me.SecondaryCodeTextBox)
        Me.Controls.Add(Me.PrimaryCodeSearchButton)
        Me.Controls.Add(Me.PrimaryCodeTextBox)
        Me.Controls.Add(Me.DatePicker)
        Me.Controls.Add(Me.MainTabControl)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.RecordLabel)
        Me.Controls.Add(Me.CodeLinkLabel)
        Me.Controls.Add(Me.SecondaryCodeLinkLabel)
        Me.Controls.Add(Me.CaptionLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = StringResources.GetCachedString(1275798146)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275798169)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainTabControl.ResumeLayout(False)
        Me.ItemsTab.ResumeLayout(False)
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ObservationsTab.ResumeLayout(False)
        Me.ObservationsTab.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
