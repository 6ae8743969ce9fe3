<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class RecordForm11
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	'''<summary>Required method for Designer support - do not modify the contents of this method with the code editor.</summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm11))
		Me.HintTips = New System.Windows.Forms.ToolTip(Me.components)
		Me.MainTabs = New System.Windows.Forms.TabControl()
		Me.NotesTab = New System.Windows.Forms.TabPage()
		Me.NotesBox = New System.Windows.Forms.TextBox()
		Me.ItemsTab = New System.Windows.Forms.TabPage()
		Me.ItemsList = New System.Windows.Forms.CheckedListBox()
		Me.GridTab = New System.Windows.Forms.TabPage()
		Me.LinesGrid = New NORRARA.Visual.FlexGrid()
		Me.NameBox = New System.Windows.Forms.TextBox()
		Me.FaxBox = New System.Windows.Forms.TextBox()
		Me.SecondaryEmailBox = New System.Windows.Forms.TextBox()
		Me.PhoneBox = New System.Windows.Forms.TextBox()
		Me.MobileBox = New System.Windows.Forms.TextBox()
		Me.CodeBox = New NORRARA.Visual.TextBox()
		Me.SearchButton = New NORRARA.Visual.ButtonPesqRapida()
		Me.PrimaryEmailBox = New System.Windows.Forms.TextBox()
		Me.AddressBox = New System.Windows.Forms.TextBox()
		Me.ButtonBar = New System.Windows.Forms.GroupBox()
		Me.MenuButton = New System.Windows.Forms.Button()
		Me.LockCheckBox = New NORRARA.Visual.ButtonBloquear()
		Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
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
		Me.DatePicker = New System.Windows.Forms.DateTimePicker()
		Me.DateLabel = New System.Windows.Forms.Label()
		Me.NameLabel = New System.Windows.Forms.Label()
		Me.FaxLabel = New System.Windows.Forms.Label()
		Me.SecondaryEmailLink = New NORRARA.Visual.LinkLabel()
		Me.PhoneLabel = New System.Windows.Forms.Label()
		Me.MobileLabel = New System.Windows.Forms.Label()
		Me.CodeLabel = New System.Windows.Forms.Label()
		Me.PrimaryEmailLink = New NORRARA.Visual.LinkLabel()
		Me.AddressLabel = New System.Windows.Forms.Label()
		Me.CityBox = New System.Windows.Forms.TextBox()
		Me.DistrictBox = New System.Windows.Forms.TextBox()
		Me.CityLabel = New System.Windows.Forms.Label()
		Me.DistrictLabel = New System.Windows.Forms.Label()
		Me.MainTabs.SuspendLayout()
		Me.NotesTab.SuspendLayout()
		Me.ItemsTab.SuspendLayout()
		Me.GridTab.SuspendLayout()
		CType(Me.LinesGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ButtonBar.SuspendLayout()
		CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'MainTabs
		Me.MainTabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.MainTabs.Controls.Add(Me.NotesTab)
		Me.MainTabs.Controls.Add(Me.ItemsTab)
		Me.MainTabs.Controls.Add(Me.GridTab)
		Me.MainTabs.ItemSize = New System.Drawing.Size(42, 18)
		Me.MainTabs.Location = New System.Drawing.Point(6, 189)
		Me.MainTabs.Name = "MainTabs"
		Me.MainTabs.SelectedIndex = 0
		Me.MainTabs.Size = New System.Drawing.Size(600, 251)
		Me.MainTabs.TabIndex = 23
		'NotesTab
		Me.NotesTab.Controls.Add(Me.NotesBox)
		Me.NotesTab.Location = New System.Drawing.Point(4, 22)
		Me.NotesTab.Name = "NotesTab"
		Me.NotesTab.Size = New System.Drawing.Size(592, 225)
		Me.NotesTab.TabIndex = 0
		Me.NotesTab.Text = "Letra"
		'NotesBox
		Me.NotesBox.Dock = System.Windows.Forms.DockStyle.Fill
		Me.NotesBox.Location = New System.Drawing.Point(0, 0)
		Me.NotesBox.MaxLength = 0
		Me.NotesBox.Multiline = True
		Me.NotesBox.Name = "NotesBox"
		Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.NotesBox.Size = New System.Drawing.Size(592, 225)
		Me.NotesBox.TabIndex = 0
		'ItemsTab
		Me.ItemsTab.Controls.Add(Me.ItemsList)
		Me.ItemsTab.Location = New System.Drawing.Point(4, 22)
		Me.ItemsTab.Name = "ItemsTab"
		Me.ItemsTab.Size = New System.Drawing.Size(592, 225)
		Me.ItemsTab.TabIndex = 1
		Me.ItemsTab.Text = "Honras"
		'ItemsList
		Me.ItemsList.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ItemsList.Location = New System.Drawing.Point(0, 0)
		Me.ItemsList.Name = "ItemsList"
		Me.ItemsList.Size = New System.Drawing.Size(592, 225)
		Me.ItemsList.TabIndex = 19
		'GridTab
		Me.GridTab.Controls.Add(Me.LinesGrid)
		Me.GridTab.Location = New System.Drawing.Point(4, 22)
		Me.GridTab.Name = "GridTab"
		Me.GridTab.Size = New System.Drawing.Size(592, 225)
		Me.GridTab.TabIndex = 2
		Me.GridTab.Text = "Palavras Bloqueadas"
		'LinesGrid
		Me.LinesGrid.AllowMoveRows = False
		Me.LinesGrid.Dock = System.Windows.Forms.DockStyle.Fill
		Me.LinesGrid.Location = New System.Drawing.Point(0, 0)
		Me.LinesGrid.Name = "LinesGrid"
		Me.LinesGrid.ShowLineNumbers = True
		Me.LinesGrid.Size = New System.Drawing.Size(592, 225)
		Me.LinesGrid.TabIndex = 21
		'NameBox
		Me.NameBox.Location = New System.Drawing.Point(108, 54)
		Me.NameBox.Margin = New System.Windows.Forms.Padding(1)
		Me.NameBox.MaxLength = 40
		Me.NameBox.Name = "NameBox"
		Me.NameBox.Size = New System.Drawing.Size(313, 20)
		Me.NameBox.TabIndex = 6
		'FaxBox
		Me.FaxBox.Location = New System.Drawing.Point(489, 120)
		Me.FaxBox.Margin = New System.Windows.Forms.Padding(1)
		Me.FaxBox.MaxLength = 15
		Me.FaxBox.Name = "FaxBox"
		Me.FaxBox.Size = New System.Drawing.Size(112, 20)
		Me.FaxBox.TabIndex = 18
		'SecondaryEmailBox
		Me.SecondaryEmailBox.Location = New System.Drawing.Point(108, 164)
		Me.SecondaryEmailBox.Margin = New System.Windows.Forms.Padding(1)
		Me.SecondaryEmailBox.MaxLength = 254
		Me.SecondaryEmailBox.Name = "SecondaryEmailBox"
		Me.SecondaryEmailBox.Size = New System.Drawing.Size(493, 20)
		Me.SecondaryEmailBox.TabIndex = 22
		'PhoneBox
		Me.PhoneBox.Location = New System.Drawing.Point(108, 120)
		Me.PhoneBox.Margin = New System.Windows.Forms.Padding(1)
		Me.PhoneBox.MaxLength = 15
		Me.PhoneBox.Name = "PhoneBox"
		Me.PhoneBox.Size = New System.Drawing.Size(112, 20)
		Me.PhoneBox.TabIndex = 14
		'MobileBox
		Me.MobileBox.Location = New System.Drawing.Point(309, 120)
		Me.MobileBox.Margin = New System.Windows.Forms.Padding(1)
		Me.MobileBox.MaxLength = 15
		Me.MobileBox.Name = "MobileBox"
		Me.MobileBox.Size = New System.Drawing.Size(112, 20)
		Me.MobileBox.TabIndex = 16
		'CodeBox
		Me.CodeBox.CaracterEspecialPermitir = String.Empty
		Me.CodeBox.Location = New System.Drawing.Point(108, 10)
		Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
		Me.CodeBox.MaxLength = 10
		Me.CodeBox.Name = "CodeBox"
		Me.CodeBox.Size = New System.Drawing.Size(82, 20)
		Me.CodeBox.TabIndex = 1
		Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Ponto
		'SearchButton
		Me.SearchButton.Location = New System.Drawing.Point(191, 9)
		Me.SearchButton.Margin = New System.Windows.Forms.Padding(0)
		Me.SearchButton.Name = "SearchButton"
		Me.SearchButton.TabIndex = 2
		Me.SearchButton.TabStop = False
		'PrimaryEmailBox
		Me.PrimaryEmailBox.Location = New System.Drawing.Point(108, 142)
		Me.PrimaryEmailBox.Margin = New System.Windows.Forms.Padding(1)
		Me.PrimaryEmailBox.MaxLength = 254
		Me.PrimaryEmailBox.Name = "PrimaryEmailBox"
		Me.PrimaryEmailBox.Size = New System.Drawing.Size(493, 20)
		Me.PrimaryEmailBox.TabIndex = 20
		'AddressBox
		Me.AddressBox.Location = New System.Drawing.Point(108, 32)
		Me.AddressBox.Margin = New System.Windows.Forms.Padding(1)
		Me.AddressBox.MaxLength = 40
		Me.AddressBox.Name = "AddressBox"
		Me.AddressBox.Size = New System.Drawing.Size(493, 20)
		Me.AddressBox.TabIndex = 4
		'ButtonBar
		Me.ButtonBar.Controls.Add(Me.MenuButton)
		Me.ButtonBar.Controls.Add(Me.LockCheckBox)
		Me.ButtonBar.Controls.Add(Me.PrintPreviewButton)
		Me.ButtonBar.Controls.Add(Me.PrintButton)
		Me.ButtonBar.Controls.Add(Me.LastButton)
		Me.ButtonBar.Controls.Add(Me.NextButton)
		Me.ButtonBar.Controls.Add(Me.PreviousButton)
		Me.ButtonBar.Controls.Add(Me.FirstButton)
		Me.ButtonBar.Controls.Add(Me.DeleteButton)
		Me.ButtonBar.Controls.Add(Me.NewButton)
		Me.ButtonBar.Controls.Add(Me.SaveButton)
		Me.ButtonBar.Controls.Add(Me.CloseButton)
		Me.ButtonBar.Controls.Add(Me.StatusFlag)
		Me.ButtonBar.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ButtonBar.Location = New System.Drawing.Point(0, 439)
		Me.ButtonBar.Name = "ButtonBar"
		Me.ButtonBar.Padding = New System.Windows.Forms.Padding(0)
		Me.ButtonBar.Size = New System.Drawing.Size(611, 42)
		Me.ButtonBar.TabIndex = 24
		Me.ButtonBar.TabStop = False
		'MenuButton
		Me.MenuButton.AutoSize = True
		Me.MenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.MenuButton.Location = New System.Drawing.Point(228, 12)
		Me.MenuButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
		Me.MenuButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.MenuButton.Name = "MenuButton"
		Me.MenuButton.Size = New System.Drawing.Size(62, 24)
		Me.MenuButton.TabIndex = 7
		Me.MenuButton.TabStop = False
		Me.MenuButton.Text = "&Imprimir"
		'LockCheckBox
		Me.LockCheckBox.Appearance = System.Windows.Forms.Appearance.Button
		Me.LockCheckBox.Location = New System.Drawing.Point(171, 12)
		Me.LockCheckBox.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.LockCheckBox.Name = "LockCheckBox"
		Me.LockCheckBox.NaoDestacarBloqueado = False
		Me.LockCheckBox.TabIndex = 6
		Me.LockCheckBox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'PrintPreviewButton
		Me.PrintPreviewButton.Enabled = False
		Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
		Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.PrintPreviewButton.Name = "PrintPreviewButton"
		Me.PrintPreviewButton.TabIndex = 5
		'PrintButton
		Me.PrintButton.Enabled = False
		Me.PrintButton.Location = New System.Drawing.Point(117, 12)
		Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.PrintButton.Name = "PrintButton"
		Me.PrintButton.TabIndex = 4
		'LastButton
		Me.LastButton.Location = New System.Drawing.Point(87, 12)
		Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.LastButton.Name = "LastButton"
		Me.LastButton.TabIndex = 3
		'NextButton
		Me.NextButton.Location = New System.Drawing.Point(60, 12)
		Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.NextButton.Name = "NextButton"
		Me.NextButton.TabIndex = 2
		'PreviousButton
		Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
		Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.PreviousButton.Name = "PreviousButton"
		Me.PreviousButton.TabIndex = 1
		'FirstButton
		Me.FirstButton.Location = New System.Drawing.Point(6, 12)
		Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.FirstButton.Name = "FirstButton"
		Me.FirstButton.TabIndex = 0
		'DeleteButton
		Me.DeleteButton.Location = New System.Drawing.Point(483, 12)
		Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.DeleteButton.Name = "DeleteButton"
		Me.DeleteButton.TabIndex = 10
		'NewButton
		Me.NewButton.Location = New System.Drawing.Point(357, 12)
		Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.NewButton.Name = "NewButton"
		Me.NewButton.TabIndex = 8
		'SaveButton
		Me.SaveButton.Location = New System.Drawing.Point(420, 12)
		Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.SaveButton.Name = "SaveButton"
		Me.SaveButton.TabIndex = 9
		'CloseButton
		Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CloseButton.Location = New System.Drawing.Point(546, 12)
		Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.CloseButton.Name = "CloseButton"
		Me.CloseButton.TabIndex = 11
		'StatusFlag
		Me.StatusFlag.Disabled = False
		Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
		Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.StatusFlag.Name = "StatusFlag"
		Me.StatusFlag.TabIndex = 35
		Me.StatusFlag.TabStop = False
		'DatePicker
		Me.DatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.DatePicker.Location = New System.Drawing.Point(519, 54)
		Me.DatePicker.Margin = New System.Windows.Forms.Padding(1)
		Me.DatePicker.Name = "DatePicker"
		Me.DatePicker.Size = New System.Drawing.Size(82, 20)
		Me.DatePicker.TabIndex = 8
		'DateLabel
		Me.DateLabel.AutoSize = True
		Me.DateLabel.Location = New System.Drawing.Point(455, 57)
		Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.DateLabel.Name = "DateLabel"
		Me.DateLabel.Size = New System.Drawing.Size(63, 13)
		Me.DateLabel.TabIndex = 7
		Me.DateLabel.Text = "Falecimento:"
		Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'NameLabel
		Me.NameLabel.AutoSize = True
		Me.NameLabel.Location = New System.Drawing.Point(30, 57)
		Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.NameLabel.Name = "NameLabel"
		Me.NameLabel.Size = New System.Drawing.Size(77, 13)
		Me.NameLabel.TabIndex = 5
		Me.NameLabel.Text = "Aniversário Civil:"
		Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'FaxLabel
		Me.FaxLabel.AutoSize = True
		Me.FaxLabel.Location = New System.Drawing.Point(458, 123)
		Me.FaxLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.FaxLabel.Name = "FaxLabel"
		Me.FaxLabel.Size = New System.Drawing.Size(30, 13)
		Me.FaxLabel.TabIndex = 17
		Me.FaxLabel.Text = "Preço"
		Me.FaxLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'SecondaryEmailLink
		Me.SecondaryEmailLink.AutoSize = True
		Me.SecondaryEmailLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.SecondaryEmailLink.Location = New System.Drawing.Point(57, 167)
		Me.SecondaryEmailLink.Margin = New System.Windows.Forms.Padding(0)
		Me.SecondaryEmailLink.Name = "SecondaryEmailLink"
		Me.SecondaryEmailLink.Size = New System.Drawing.Size(50, 13)
		Me.SecondaryEmailLink.TabIndex = 21
		Me.SecondaryEmailLink.Text = "(Site):"
		Me.SecondaryEmailLink.TextAlign = System.Drawing.ContentAlignment.TopRight
		'PhoneLabel
		Me.PhoneLabel.AutoSize = True
		Me.PhoneLabel.Location = New System.Drawing.Point(61, 123)
		Me.PhoneLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.PhoneLabel.Name = "PhoneLabel"
		Me.PhoneLabel.Size = New System.Drawing.Size(46, 13)
		Me.PhoneLabel.TabIndex = 13
		Me.PhoneLabel.Text = "Telefone:"
		Me.PhoneLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'MobileLabel
		Me.MobileLabel.AutoSize = True
		Me.MobileLabel.Location = New System.Drawing.Point(262, 123)
		Me.MobileLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.MobileLabel.Name = "MobileLabel"
		Me.MobileLabel.Size = New System.Drawing.Size(46, 13)
		Me.MobileLabel.TabIndex = 15
		Me.MobileLabel.Text = "Contato:"
		Me.MobileLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'CodeLabel
		Me.CodeLabel.AutoSize = True
		Me.CodeLabel.Location = New System.Drawing.Point(67, 13)
		Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.CodeLabel.Name = "CodeLabel"
		Me.CodeLabel.Size = New System.Drawing.Size(40, 13)
		Me.CodeLabel.TabIndex = 0
		Me.CodeLabel.Text = "Código"
		Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'PrimaryEmailLink
		Me.PrimaryEmailLink.AutoSize = True
		Me.PrimaryEmailLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PrimaryEmailLink.Location = New System.Drawing.Point(57, 145)
		Me.PrimaryEmailLink.Margin = New System.Windows.Forms.Padding(0)
		Me.PrimaryEmailLink.Name = "PrimaryEmailLink"
		Me.PrimaryEmailLink.Size = New System.Drawing.Size(50, 13)
		Me.PrimaryEmailLink.TabIndex = 19
		Me.PrimaryEmailLink.Text = "(E-mail):"
		Me.PrimaryEmailLink.TextAlign = System.Drawing.ContentAlignment.TopRight
		'AddressLabel
		Me.AddressLabel.AutoSize = True
		Me.AddressLabel.Location = New System.Drawing.Point(72, 35)
		Me.AddressLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.AddressLabel.Name = "AddressLabel"
		Me.AddressLabel.Size = New System.Drawing.Size(35, 13)
		Me.AddressLabel.TabIndex = 3
		Me.AddressLabel.Text = "Razão"
		Me.AddressLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'CityBox
		Me.CityBox.Location = New System.Drawing.Point(108, 98)
		Me.CityBox.Margin = New System.Windows.Forms.Padding(1)
		Me.CityBox.MaxLength = 20
		Me.CityBox.Name = "CityBox"
		Me.CityBox.Size = New System.Drawing.Size(241, 20)
		Me.CityBox.TabIndex = 12
		'DistrictBox
		Me.DistrictBox.Location = New System.Drawing.Point(108, 76)
		Me.DistrictBox.Margin = New System.Windows.Forms.Padding(1)
		Me.DistrictBox.MaxLength = 20
		Me.DistrictBox.Name = "DistrictBox"
		Me.DistrictBox.Size = New System.Drawing.Size(241, 20)
		Me.DistrictBox.TabIndex = 10
		'CityLabel
		Me.CityLabel.AutoSize = True
		Me.CityLabel.Location = New System.Drawing.Point(69, 101)
		Me.CityLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.CityLabel.Name = "CityLabel"
		Me.CityLabel.Size = New System.Drawing.Size(38, 13)
		Me.CityLabel.TabIndex = 11
		Me.CityLabel.Text = "Cidade"
		'DistrictLabel
		Me.DistrictLabel.AutoSize = True
		Me.DistrictLabel.Location = New System.Drawing.Point(66, 79)
		Me.DistrictLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.DistrictLabel.Name = "DistrictLabel"
		Me.DistrictLabel.Size = New System.Drawing.Size(41, 13)
		Me.DistrictLabel.TabIndex = 9
		Me.DistrictLabel.Text = "Estado"
		'RecordForm11
		Me.ClientSize = New System.Drawing.Size(611, 481)
		Me.Controls.Add(Me.CityLabel)
		Me.Controls.Add(Me.DistrictLabel)
		Me.Controls.Add(Me.CityBox)
		Me.Controls.Add(Me.DistrictBox)
		Me.Controls.Add(Me.MainTabs)
		Me.Controls.Add(Me.NameBox)
		Me.Controls.Add(Me.FaxBox)
		Me.Controls.Add(Me.SecondaryEmailBox)
		Me.Controls.Add(Me.PhoneBox)
		Me.Controls.Add(Me.MobileBox)
		Me.Controls.Add(Me.CodeBox)
		Me.Controls.Add(Me.SearchButton)
		Me.Controls.Add(Me.PrimaryEmailBox)
		Me.Controls.Add(Me.AddressBox)
		Me.Controls.Add(Me.ButtonBar)
		Me.Controls.Add(Me.DatePicker)
		Me.Controls.Add(Me.DateLabel)
		Me.Controls.Add(Me.NameLabel)
		Me.Controls.Add(Me.FaxLabel)
		Me.Controls.Add(Me.SecondaryEmailLink)
		Me.Controls.Add(Me.PhoneLabel)
		Me.Controls.Add(Me.MobileLabel)
		Me.Controls.Add(Me.CodeLabel)
		Me.Controls.Add(Me.PrimaryEmailLink)
		Me.Controls.Add(Me.AddressLabel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.Name = "RecordForm11"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Produtos, Serviços e Honras Fúnebres"
		Me.MainTabs.ResumeLayout(False)
		Me.NotesTab.ResumeLayout(False)
		Me.NotesTab.PerformLayout()
		Me.ItemsTab.ResumeLayout(False)
		Me.GridTab.ResumeLayout(False)
		CType(Me.LinesGrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ButtonBar.ResumeLayout(False)
		Me.ButtonBar.PerformLayout()
		CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

#Region " Variaveis "

	Public HintTips As System.Windows.Forms.ToolTip
	Friend WithEvents NotesBox As System.Windows.Forms.TextBox
	Friend WithEvents NotesTab As System.Windows.Forms.TabPage
	Friend WithEvents ItemsList As System.Windows.Forms.CheckedListBox
	Friend WithEvents ItemsTab As System.Windows.Forms.TabPage
	Friend WithEvents LinesGrid As NORRARA.Visual.FlexGrid
	Friend WithEvents GridTab As System.Windows.Forms.TabPage
	Friend WithEvents MainTabs As System.Windows.Forms.TabControl
	Friend WithEvents NameBox As System.Windows.Forms.TextBox
	Friend WithEvents FaxBox As System.Windows.Forms.TextBox
	Friend WithEvents SecondaryEmailBox As System.Windows.Forms.TextBox
	Friend WithEvents PhoneBox As System.Windows.Forms.TextBox
	Friend WithEvents MobileBox As System.Windows.Forms.TextBox
	Friend WithEvents CodeBox As NORRARA.Visual.TextBox
	Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesqRapida
	Friend WithEvents PrimaryEmailBox As System.Windows.Forms.TextBox
	Friend WithEvents AddressBox As System.Windows.Forms.TextBox
	Friend WithEvents LockCheckBox As NORRARA.Visual.ButtonBloquear
	Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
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
	Friend WithEvents ButtonBar As System.Windows.Forms.GroupBox
	Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
	Friend WithEvents DateLabel As System.Windows.Forms.Label
	Friend WithEvents NameLabel As System.Windows.Forms.Label
	Friend WithEvents FaxLabel As System.Windows.Forms.Label
	Friend WithEvents SecondaryEmailLink As NORRARA.Visual.LinkLabel
	Friend WithEvents PhoneLabel As System.Windows.Forms.Label
	Friend WithEvents MobileLabel As System.Windows.Forms.Label
	Friend WithEvents CodeLabel As System.Windows.Forms.Label
	Friend WithEvents PrimaryEmailLink As NORRARA.Visual.LinkLabel
	Friend WithEvents AddressLabel As System.Windows.Forms.Label
	Friend WithEvents CityBox As System.Windows.Forms.TextBox
	Friend WithEvents DistrictBox As System.Windows.Forms.TextBox
	Friend WithEvents CityLabel As System.Windows.Forms.Label
	Friend WithEvents DistrictLabel As System.Windows.Forms.Label
	Friend WithEvents MenuButton As System.Windows.Forms.Button

#End Region

End Class
