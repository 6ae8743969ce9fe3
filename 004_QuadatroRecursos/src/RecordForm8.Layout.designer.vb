Partial Public NotInheritable Class RecordForm8
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm8))
        Me.Hint = New System.Windows.Forms.ToolTip(Me._components)
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.TxCod_Cliente = New NORRARA.Visual.TextBox()
        Me.SearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.NameBox = New System.Windows.Forms.TextBox()
        Me.ClientSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ClientBox = New NORRARA.Visual.TextBox()
        Me.ProductSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ProductBox = New NORRARA.Visual.TextBox()
        Me.DatePicker = New System.Windows.Forms.DateTimePicker()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.ItemGrid = New NORRARA.Visual.FlexGrid()
        Me.HistoryTab = New System.Windows.Forms.TabPage()
        Me.ObservationBox = New System.Windows.Forms.TextBox()
        Me.ExtraSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NoteBox = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New NORRARA.Visual.TextBox()
        Me.HelpLink = New NORRARA.Visual.LinkLabel()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.BtnGravar = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.BtnExcluir = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.AlertButton = New NORRARA.Visual.ButtonAlerta()
        Me.ReportLink = New NORRARA.Visual.LinkLabel()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.ExportLink = New NORRARA.Visual.LinkLabel()
        Me.TotalLabel = New System.Windows.Forms.Label()
        Me.GetCodeBox = New System.Windows.Forms.TextBox()
        Me.GetStatusLabel = New System.Windows.Forms.Label()
        Me.GetSearchBox = New NORRARA.Visual.TextBox()
        Me.GetQuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetSecondaryBox = New System.Windows.Forms.TextBox()
        Me.LinkLabel5 = New NORRARA.Visual.LinkLabel()
        Me.MainTabs.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HistoryTab.SuspendLayout()
        Me.DetailsGroup.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(683, 3)
        Me.OkButton.Name = "BtnImprimirMini"
        Me.OkButton.Size = New System.Drawing.Size(21, 21)
        Me.OkButton.TabIndex = 63
        Me.Hint.SetToolTip(Me.OkButton, "Imprimir tela")
        '
        'CancelButton
        '
        Me.CancelButton.AutoSize = True
        Me.CancelButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton.Location = New System.Drawing.Point(228, 12)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CancelButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CancelButton.Name = "InfoFlag"
        Me.CancelButton.Size = New System.Drawing.Size(62, 24)
        Me.CancelButton.TabIndex = 9
        Me.CancelButton.TabStop = False
        Me.CancelButton.Text = "DISPON"
        '
        'TxCod_Cliente
        '
        Me.TxCod_Cliente.CaracterEspecialPermitir = String.Empty
        Me.TxCod_Cliente.Location = New System.Drawing.Point(129, 54)
        Me.TxCod_Cliente.Margin = New System.Windows.Forms.Padding(1)
        Me.TxCod_Cliente.MaxLength = 10
        Me.TxCod_Cliente.Name = "TxCod_Cliente"
        Me.TxCod_Cliente.Size = New System.Drawing.Size(82, 20)
        Me.TxCod_Cliente.TabIndex = 13
        Me.TxCod_Cliente.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(212, 53)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchButton.Name = "ButtonPesqRapida1"
        Me.SearchButton.TabIndex = 14
        Me.SearchButton.TabStop = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(234, 54)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox2.MaxLength = 0
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(433, 20)
        Me.TextBox2.TabIndex = 15
        Me.TextBox2.TabStop = False
        '
        'NameBox
        '
        Me.NameBox.Location = New System.Drawing.Point(234, 32)
        Me.NameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameBox.MaxLength = 0
        Me.NameBox.Multiline = True
        Me.NameBox.Name = "TextBox1"
        Me.NameBox.ReadOnly = True
        Me.NameBox.Size = New System.Drawing.Size(433, 20)
        Me.NameBox.TabIndex = 11
        Me.NameBox.TabStop = False
        '
        'ClientSearchButton
        '
        Me.ClientSearchButton.Location = New System.Drawing.Point(212, 31)
        Me.ClientSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientSearchButton.Name = "Button_Pesq_NF_Saida"
        Me.ClientSearchButton.TabIndex = 10
        Me.ClientSearchButton.TabStop = False
        '
        'ClientBox
        '
        Me.ClientBox.CaracterEspecialPermitir = String.Empty
        Me.ClientBox.Location = New System.Drawing.Point(129, 32)
        Me.ClientBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ClientBox.MaxLength = 10
        Me.ClientBox.Name = "TxDoc_Venda_Sync"
        Me.ClientBox.Size = New System.Drawing.Size(82, 20)
        Me.ClientBox.TabIndex = 9
        Me.ClientBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ProductSearchButton
        '
        Me.ProductSearchButton.Location = New System.Drawing.Point(212, 9)
        Me.ProductSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductSearchButton.Name = "ButtonPesqRapida2"
        Me.ProductSearchButton.TabIndex = 3
        Me.ProductSearchButton.TabStop = False
        '
        'ProductBox
        '
        Me.ProductBox.CaracterEspecialPermitir = String.Empty
        Me.ProductBox.Location = New System.Drawing.Point(129, 10)
        Me.ProductBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ProductBox.MaxLength = 10
        Me.ProductBox.Name = "TextBox3"
        Me.ProductBox.Size = New System.Drawing.Size(82, 20)
        Me.ProductBox.TabIndex = 2
        Me.ProductBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'DatePicker
        '
        Me.DatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DatePicker.Location = New System.Drawing.Point(364, 10)
        Me.DatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.DatePicker.Name = "TxData_Vcto"
        Me.DatePicker.Size = New System.Drawing.Size(82, 20)
        Me.DatePicker.TabIndex = 5
        '
        'MainTabs
        '
        Me.MainTabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainTabs.Controls.Add(Me.DetailsTab)
        Me.MainTabs.Controls.Add(Me.HistoryTab)
        Me.MainTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabs.Location = New System.Drawing.Point(6, 122)
        Me.MainTabs.Name = "TabControl1"
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New System.Drawing.Size(732, 356)
        Me.MainTabs.TabIndex = 24
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.ItemGrid)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 22)
        Me.DetailsTab.Name = "TabPage_Itens"
        Me.DetailsTab.Size = New System.Drawing.Size(724, 330)
        Me.DetailsTab.TabIndex = 0
        Me.DetailsTab.Text = "Itens"
        '
        'ItemGrid
        '
        Me.ItemGrid.AllowMoveRows = False
        Me.ItemGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemGrid.Location = New System.Drawing.Point(0, 0)
        Me.ItemGrid.Name = "FlexGrid1"
        Me.ItemGrid.ShowLineNumbers = True
        Me.ItemGrid.Size = New System.Drawing.Size(724, 330)
        Me.ItemGrid.TabIndex = 0
        '
        'HistoryTab
        '
        Me.HistoryTab.Controls.Add(Me.OkButton)
        Me.HistoryTab.Controls.Add(Me.ObservationBox)
        Me.HistoryTab.Location = New System.Drawing.Point(4, 22)
        Me.HistoryTab.Name = "TabPage1"
        Me.HistoryTab.Size = New System.Drawing.Size(724, 330)
        Me.HistoryTab.TabIndex = 3
        Me.HistoryTab.Text = "Histórico"
        '
        'ObservationBox
        '
        Me.ObservationBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObservationBox.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ObservationBox.Location = New System.Drawing.Point(0, 0)
        Me.ObservationBox.MaxLength = 0
        Me.ObservationBox.Multiline = True
        Me.ObservationBox.Name = "TextBox7"
        Me.ObservationBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ObservationBox.Size = New System.Drawing.Size(724, 330)
        Me.ObservationBox.TabIndex = 0
        '
        'ExtraSearchButton
        '
        Me.ExtraSearchButton.Location = New System.Drawing.Point(212, 75)
        Me.ExtraSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraSearchButton.Name = "ButtonPesqRapida3"
        Me.ExtraSearchButton.TabIndex = 18
        Me.ExtraSearchButton.TabStop = False
        '
        'NoteBox
        '
        Me.NoteBox.Location = New System.Drawing.Point(234, 76)
        Me.NoteBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NoteBox.MaxLength = 0
        Me.NoteBox.Name = "TextBox4"
        Me.NoteBox.ReadOnly = True
        Me.NoteBox.Size = New System.Drawing.Size(433, 20)
        Me.NoteBox.TabIndex = 19
        Me.NoteBox.TabStop = False
        '
        'TextBox5
        '
        Me.TextBox5.CaracterEspecialPermitir = String.Empty
        Me.TextBox5.Location = New System.Drawing.Point(129, 76)
        Me.TextBox5.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox5.MaxLength = 10
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(82, 20)
        Me.TextBox5.TabIndex = 17
        Me.TextBox5.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'HelpLink
        '
        Me.HelpLink.AutoSize = True
        Me.HelpLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpLink.Location = New System.Drawing.Point(42, 79)
        Me.HelpLink.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLink.Name = "LinkLabel3"
        Me.HelpLink.Size = New System.Drawing.Size(83, 13)
        Me.HelpLink.TabIndex = 16
        Me.HelpLink.Text = "Fornecido por:"
        Me.HelpLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DetailsGroup
        '
        Me.DetailsGroup.Controls.Add(Me.CancelButton)
        Me.DetailsGroup.Controls.Add(Me.LockButton)
        Me.DetailsGroup.Controls.Add(Me.CloseButton)
        Me.DetailsGroup.Controls.Add(Me.BtnGravar)
        Me.DetailsGroup.Controls.Add(Me.NewButton)
        Me.DetailsGroup.Controls.Add(Me.BtnExcluir)
        Me.DetailsGroup.Controls.Add(Me.FirstButton)
        Me.DetailsGroup.Controls.Add(Me.PreviousButton)
        Me.DetailsGroup.Controls.Add(Me.NextButton)
        Me.DetailsGroup.Controls.Add(Me.LastButton)
        Me.DetailsGroup.Controls.Add(Me.PrintButton)
        Me.DetailsGroup.Controls.Add(Me.PrintPreviewButton)
        Me.DetailsGroup.Controls.Add(Me.StatusFlag)
        Me.DetailsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DetailsGroup.Location = New System.Drawing.Point(0, 480)
        Me.DetailsGroup.Name = "GroupBox1"
        Me.DetailsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.DetailsGroup.Size = New System.Drawing.Size(742, 42)
        Me.DetailsGroup.TabIndex = 25
        Me.DetailsGroup.TabStop = False
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = "CheckBox2"
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 8
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(677, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "BtnFechar"
        Me.CloseButton.TabIndex = 1
        '
        'BtnGravar
        '
        Me.BtnGravar.Location = New System.Drawing.Point(551, 12)
        Me.BtnGravar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnGravar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BtnGravar.Name = "BtnGravar"
        Me.BtnGravar.TabIndex = 11
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(488, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = "BtnNovo"
        Me.NewButton.TabIndex = 10
        '
        'BtnExcluir
        '
        Me.BtnExcluir.Location = New System.Drawing.Point(614, 12)
        Me.BtnExcluir.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnExcluir.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BtnExcluir.Name = "BtnExcluir"
        Me.BtnExcluir.TabIndex = 0
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = "BtnPrimeiro"
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = "BtnAnterior"
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = "BtnProximo"
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = "BtnUltimo"
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = "BtnImprimir"
        Me.PrintButton.TabIndex = 6
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = "BtnVisualizar"
        Me.PrintPreviewButton.TabIndex = 7
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = "Bloqueio"
        Me.StatusFlag.TabIndex = 79
        Me.StatusFlag.TabStop = False
        '
        'AlertButton
        '
        Me.AlertButton.Location = New System.Drawing.Point(0, 0)
        Me.AlertButton.Name = "tb_Quavavia_Log_Mov"
        Me.AlertButton.TabIndex = 0
        Me.AlertButton.TabStop = False
        Me.AlertButton.Visible = False
        '
        'ReportLink
        '
        Me.ReportLink.AutoSize = True
        Me.ReportLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReportLink.Location = New System.Drawing.Point(57, 57)
        Me.ReportLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportLink.Name = "LinkLabel1"
        Me.ReportLink.Size = New System.Drawing.Size(68, 13)
        Me.ReportLink.TabIndex = 12
        Me.ReportLink.Text = "Faturado para:"
        Me.ReportLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(288, 13)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "Label17"
        Me.CodeLabel.Size = New System.Drawing.Size(72, 13)
        Me.CodeLabel.TabIndex = 4
        Me.CodeLabel.Text = "Data Vencto..:"
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExportLink
        '
        Me.ExportLink.AutoSize = True
        Me.ExportLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ExportLink.Location = New System.Drawing.Point(86, 35)
        Me.ExportLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ExportLink.Name = "LinkLabel11"
        Me.ExportLink.Size = New System.Drawing.Size(39, 13)
        Me.ExportLink.TabIndex = 8
        Me.ExportLink.Text = "OC Com:"
        Me.ExportLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TotalLabel
        '
        Me.TotalLabel.AutoSize = True
        Me.TotalLabel.Location = New System.Drawing.Point(81, 13)
        Me.TotalLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TotalLabel.Name = "Label13"
        Me.TotalLabel.Size = New System.Drawing.Size(44, 13)
        Me.TotalLabel.TabIndex = 1
        Me.TotalLabel.Text = "Doc/Nº:"
        Me.TotalLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetCodeBox
        '
        Me.GetCodeBox.Location = New System.Drawing.Point(585, 9)
        Me.GetCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetCodeBox.MaxLength = 10
        Me.GetCodeBox.Name = "TxData_Lancto"
        Me.GetCodeBox.ReadOnly = True
        Me.GetCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.GetCodeBox.TabIndex = 7
        Me.GetCodeBox.TabStop = False
        Me.GetCodeBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GetStatusLabel
        '
        Me.GetStatusLabel.AutoSize = True
        Me.GetStatusLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GetStatusLabel.Location = New System.Drawing.Point(526, 12)
        Me.GetStatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetStatusLabel.Name = "TouchLabel4"
        Me.GetStatusLabel.Size = New System.Drawing.Size(58, 13)
        Me.GetStatusLabel.TabIndex = 6
        Me.GetStatusLabel.Text = "Data Lanc.:"
        Me.GetStatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetSearchBox
        '
        Me.GetSearchBox.CaracterEspecialPermitir = String.Empty
        Me.GetSearchBox.Location = New System.Drawing.Point(129, 98)
        Me.GetSearchBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetSearchBox.MaxLength = 10
        Me.GetSearchBox.Name = "TxCod_Mensagem"
        Me.GetSearchBox.Size = New System.Drawing.Size(82, 20)
        Me.GetSearchBox.TabIndex = 21
        Me.GetSearchBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'GetQuickSearchButton
        '
        Me.GetQuickSearchButton.Location = New System.Drawing.Point(212, 97)
        Me.GetQuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.GetQuickSearchButton.Name = "ButtonPesqRapida4"
        Me.GetQuickSearchButton.TabIndex = 22
        Me.GetQuickSearchButton.TabStop = False
        '
        'GetSecondaryBox
        '
        Me.GetSecondaryBox.Location = New System.Drawing.Point(234, 98)
        Me.GetSecondaryBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetSecondaryBox.MaxLength = 0
        Me.GetSecondaryBox.Name = "TextBox8"
        Me.GetSecondaryBox.ReadOnly = True
        Me.GetSecondaryBox.Size = New System.Drawing.Size(433, 20)
        Me.GetSecondaryBox.TabIndex = 23
        Me.GetSecondaryBox.TabStop = False
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabel5.Location = New System.Drawing.Point(27, 101)
        Me.LinkLabel5.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(98, 13)
        Me.LinkLabel5.TabIndex = 20
        Me.LinkLabel5.Text = "Cod Mensagem....:"
        Me.LinkLabel5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordForm8
        '
        Me.ClientSize = New System.Drawing.Size(742, 522)
        Me.Controls.Add(Me.GetSearchBox)
        Me.Controls.Add(Me.GetQuickSearchButton)
        Me.Controls.Add(Me.GetSecondaryBox)
        Me.Controls.Add(Me.LinkLabel5)
        Me.Controls.Add(Me.GetCodeBox)
        Me.Controls.Add(Me.GetStatusLabel)
        Me.Controls.Add(Me.TxCod_Cliente)
        Me.Controls.Add(Me.SearchButton)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.ExtraSearchButton)
        Me.Controls.Add(Me.NoteBox)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.ClientSearchButton)
        Me.Controls.Add(Me.ClientBox)
        Me.Controls.Add(Me.ProductSearchButton)
        Me.Controls.Add(Me.ProductBox)
        Me.Controls.Add(Me.DatePicker)
        Me.Controls.Add(Me.DetailsGroup)
        Me.Controls.Add(Me.AlertButton)
        Me.Controls.Add(Me.ReportLink)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.ExportLink)
        Me.Controls.Add(Me.TotalLabel)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.HelpLink)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(758, 561)
        Me.Name = "RecordForm8"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainTabs.ResumeLayout(False)
        Me.DetailsTab.ResumeLayout(False)
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HistoryTab.ResumeLayout(False)
        Me.HistoryTab.PerformLayout()
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents TxCod_Cliente As NORRARA.Visual.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As NORRARA.Visual.TextBox
    Friend WithEvents BtnGravar As NORRARA.Visual.ButtonGravar
    Friend WithEvents BtnExcluir As NORRARA.Visual.ButtonExcluir
    Friend WithEvents GetCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents GetStatusLabel As System.Windows.Forms.Label
    Friend WithEvents GetSearchBox As NORRARA.Visual.TextBox
    Friend WithEvents GetQuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetSecondaryBox As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel5 As NORRARA.Visual.LinkLabel

End Class
