<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BalanceAdjustmentForm
    Inherits System.Windows.Forms.Form

#Region "Código gerado pelo Windows Form Designer"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer. 
    'Não o modifique usando o editor de códigos.
    Public HintToolTip As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BalanceAdjustmentForm))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.SearchButton = New NORRARA.Visual.ButtonPesquisar()
        Me.ItemCodeBox = New NORRARA.Visual.TextBox()
        Me.ItemLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ItemNameBox = New System.Windows.Forms.TextBox()
        Me.ItemCodeLabel = New System.Windows.Forms.Label()
        Me.ItemSearchLink = New NORRARA.Visual.LinkLabel()
        Me.ToolbarGroup = New System.Windows.Forms.GroupBox()
        Me.MenuButton = New System.Windows.Forms.Button()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.UnitBox = New System.Windows.Forms.TextBox()
        Me.QuantityBox = New NORRARA.Visual.TextBox()
        Me.QuantityLabel = New System.Windows.Forms.Label()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.OperationNameBox = New System.Windows.Forms.TextBox()
        Me.DateLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DaysBox = New NORRARA.Visual.TextBox()
        Me.DaysLookupLink = New NORRARA.Visual.LinkLabel()
        Me.ReferenceDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.ItemGrid = New NORRARA.Visual.FlexGrid()
        Me.GridHintLabel = New System.Windows.Forms.Label()
        Me.SummaryLabel = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.BusyLabel = New System.Windows.Forms.Label()
        Me.ExemptCheckBox = New System.Windows.Forms.CheckBox()
        Me.ToolbarGroup.SuspendLayout()
        Me.DetailsGroup.SuspendLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(239, 87)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "CBGravar2"
        Me.SaveButton.TabIndex = 8
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(633, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = "CBPesquisar1"
        Me.SearchButton.TabIndex = 4
        '
        'ItemCodeBox
        '
        Me.ItemCodeBox.CaracterEspecialPermitir = ""
        Me.ItemCodeBox.Location = New System.Drawing.Point(77, 45)
        Me.ItemCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ItemCodeBox.MaxLength = 13
        Me.ItemCodeBox.Name = "Cod_Prod"
        Me.ItemCodeBox.Size = New System.Drawing.Size(106, 20)
        Me.ItemCodeBox.TabIndex = 2
        Me.ItemCodeBox.TipoDados = NORRARA.Visual.TiposDados.Alfanumerico
        '
        'ItemLookupButton
        '
        Me.ItemLookupButton.Location = New System.Drawing.Point(184, 44)
        Me.ItemLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemLookupButton.Name = "CBPesquisarRapidoProd"
        Me.ItemLookupButton.TabIndex = 3
        Me.ItemLookupButton.TabStop = False
        '
        'ItemNameBox
        '
        Me.ItemNameBox.Location = New System.Drawing.Point(206, 45)
        Me.ItemNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ItemNameBox.MaxLength = 0
        Me.ItemNameBox.Name = "Nome_Prod"
        Me.ItemNameBox.ReadOnly = True
        Me.ItemNameBox.Size = New System.Drawing.Size(295, 20)
        Me.ItemNameBox.TabIndex = 4
        Me.ItemNameBox.TabStop = False
        '
        'ItemCodeLabel
        '
        Me.ItemCodeLabel.AutoSize = True
        Me.ItemCodeLabel.Location = New System.Drawing.Point(12, 45)
        Me.ItemCodeLabel.Name = "Label1"
        Me.ItemCodeLabel.Size = New System.Drawing.Size(414, 65)
        Me.ItemCodeLabel.TabIndex = 1
        Me.ItemCodeLabel.Text = resources.GetString("Label1.Text")
        '
        'ItemSearchLink
        '
        Me.ItemSearchLink.AutoSize = True
        Me.ItemSearchLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ItemSearchLink.Location = New System.Drawing.Point(32, 48)
        Me.ItemSearchLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemSearchLink.Name = "LL_Produto"
        Me.ItemSearchLink.Size = New System.Drawing.Size(44, 13)
        Me.ItemSearchLink.TabIndex = 1
        Me.ItemSearchLink.Text = "Produto"
        Me.ItemSearchLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ToolbarGroup
        '
        Me.ToolbarGroup.Controls.Add(Me.MenuButton)
        Me.ToolbarGroup.Controls.Add(Me.SearchButton)
        Me.ToolbarGroup.Controls.Add(Me.CloseButton)
        Me.ToolbarGroup.Controls.Add(Me.PreviewButton)
        Me.ToolbarGroup.Controls.Add(Me.PrintButton)
        Me.ToolbarGroup.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolbarGroup.Location = New System.Drawing.Point(0, 0)
        Me.ToolbarGroup.Name = "GB_Detalhe"
        Me.ToolbarGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolbarGroup.Size = New System.Drawing.Size(764, 42)
        Me.ToolbarGroup.TabIndex = 0
        Me.ToolbarGroup.TabStop = False
        '
        'MenuButton
        '
        Me.MenuButton.AutoSize = True
        Me.MenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MenuButton.Location = New System.Drawing.Point(63, 12)
        Me.MenuButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.MenuButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.MenuButton.Name = "CBImportar"
        Me.MenuButton.Size = New System.Drawing.Size(62, 24)
        Me.MenuButton.TabIndex = 2
        Me.MenuButton.Text = "Importar"
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(699, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CBFechar2"
        Me.CloseButton.TabIndex = 0
        '
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = "CBVisualizar2"
        Me.PreviewButton.TabIndex = 1
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(6, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = "CBImprimir2"
        Me.PrintButton.TabIndex = 0
        '
        'DetailsGroup
        '
        Me.DetailsGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailsGroup.Controls.Add(Me.ExemptCheckBox)
        Me.DetailsGroup.Controls.Add(Me.NoteLabel)
        Me.DetailsGroup.Controls.Add(Me.SaveButton)
        Me.DetailsGroup.Controls.Add(Me.UnitBox)
        Me.DetailsGroup.Controls.Add(Me.QuantityBox)
        Me.DetailsGroup.Controls.Add(Me.QuantityLabel)
        Me.DetailsGroup.Controls.Add(Me.InfoLabel)
        Me.DetailsGroup.Controls.Add(Me.ItemCodeBox)
        Me.DetailsGroup.Controls.Add(Me.ItemSearchLink)
        Me.DetailsGroup.Controls.Add(Me.ItemNameBox)
        Me.DetailsGroup.Controls.Add(Me.ItemLookupButton)
        Me.DetailsGroup.Location = New System.Drawing.Point(238, 242)
        Me.DetailsGroup.Name = "GroupBox2"
        Me.DetailsGroup.Padding = New System.Windows.Forms.Padding(12)
        Me.DetailsGroup.Size = New System.Drawing.Size(514, 227)
        Me.DetailsGroup.TabIndex = 11
        Me.DetailsGroup.TabStop = False
        Me.DetailsGroup.Text = "Transferência"
        '
        'NoteLabel
        '
        Me.NoteLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Location = New System.Drawing.Point(74, 124)
        Me.NoteLabel.Name = "Label13"
        Me.NoteLabel.Size = New System.Drawing.Size(309, 78)
        Me.NoteLabel.TabIndex = 9
        Me.NoteLabel.Text = resources.GetString("Label13.Text")
        '
        'UnitBox
        '
        Me.UnitBox.Location = New System.Drawing.Point(161, 90)
        Me.UnitBox.Margin = New System.Windows.Forms.Padding(1)
        Me.UnitBox.MaxLength = 0
        Me.UnitBox.Name = "Cod_Kardex"
        Me.UnitBox.ReadOnly = True
        Me.UnitBox.Size = New System.Drawing.Size(46, 20)
        Me.UnitBox.TabIndex = 7
        Me.UnitBox.TabStop = False
        '
        'QuantityBox
        '
        Me.QuantityBox.CaracterEspecialPermitir = ""
        Me.QuantityBox.Location = New System.Drawing.Point(77, 90)
        Me.QuantityBox.Margin = New System.Windows.Forms.Padding(1)
        Me.QuantityBox.MaxLength = 10
        Me.QuantityBox.Name = "Nome_Kardex"
        Me.QuantityBox.Size = New System.Drawing.Size(82, 20)
        Me.QuantityBox.TabIndex = 6
        Me.QuantityBox.TipoDados = NORRARA.Visual.TiposDados.Alfanumerico
        '
        'QuantityLabel
        '
        Me.QuantityLabel.AutoSize = True
        Me.QuantityLabel.Location = New System.Drawing.Point(12, 93)
        Me.QuantityLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.QuantityLabel.Name = "Label2"
        Me.QuantityLabel.Size = New System.Drawing.Size(62, 13)
        Me.QuantityLabel.TabIndex = 5
        Me.QuantityLabel.Text = "Série Kardex"
        Me.QuantityLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'InfoLabel
        '
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.Location = New System.Drawing.Point(12, 25)
        Me.InfoLabel.Name = "Label3"
        Me.InfoLabel.Size = New System.Drawing.Size(256, 13)
        Me.InfoLabel.TabIndex = 0
        Me.InfoLabel.Text = "ID do Caixa Saida que transferiu o produto para este Caixa"
        '
        'OperationNameBox
        '
        Me.OperationNameBox.Location = New System.Drawing.Point(420, 122)
        Me.OperationNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.OperationNameBox.MaxLength = 0
        Me.OperationNameBox.Name = "Cod_Transferencia"
        Me.OperationNameBox.ReadOnly = True
        Me.OperationNameBox.Size = New System.Drawing.Size(319, 20)
        Me.OperationNameBox.TabIndex = 8
        Me.OperationNameBox.TabStop = False
        '
        'DateLookupButton
        '
        Me.DateLookupButton.Location = New System.Drawing.Point(398, 121)
        Me.DateLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLookupButton.Name = "CBPesqRapCTransf"
        Me.DateLookupButton.TabIndex = 7
        Me.DateLookupButton.TabStop = False
        '
        'DaysBox
        '
        Me.DaysBox.CaracterEspecialPermitir = ""
        Me.DaysBox.Location = New System.Drawing.Point(315, 122)
        Me.DaysBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DaysBox.MaxLength = 10
        Me.DaysBox.Name = "Nome_Transferencia"
        Me.DaysBox.Size = New System.Drawing.Size(82, 20)
        Me.DaysBox.TabIndex = 6
        Me.DaysBox.TipoDados = NORRARA.Visual.TiposDados.Alfanumerico
        '
        'DaysLookupLink
        '
        Me.DaysLookupLink.AutoSize = True
        Me.DaysLookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DaysLookupLink.Location = New System.Drawing.Point(277, 125)
        Me.DaysLookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.DaysLookupLink.Name = "LL_CTransf"
        Me.DaysLookupLink.Size = New System.Drawing.Size(35, 13)
        Me.DaysLookupLink.TabIndex = 5
        Me.DaysLookupLink.Text = "Caixa"
        Me.DaysLookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReferenceDatePicker
        '
        Me.ReferenceDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ReferenceDatePicker.Location = New System.Drawing.Point(126, 122)
        Me.ReferenceDatePicker.Margin = New System.Windows.Forms.Padding(1, 12, 1, 12)
        Me.ReferenceDatePicker.Name = "CDI_MovChq"
        Me.ReferenceDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.ReferenceDatePicker.TabIndex = 4
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(30, 125)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = "LbDataE1"
        Me.DateLabel.Size = New System.Drawing.Size(95, 13)
        Me.DateLabel.TabIndex = 3
        Me.DateLabel.Text = "Data da Referência"
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemGrid
        '
        Me.ItemGrid.AllowMoveRows = False
        Me.ItemGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemGrid.Location = New System.Drawing.Point(12, 170)
        Me.ItemGrid.Name = "FGProduto"
        Me.ItemGrid.ShowLineNumbers = True
        Me.ItemGrid.Size = New System.Drawing.Size(220, 299)
        Me.ItemGrid.TabIndex = 10
        '
        'GridHintLabel
        '
        Me.GridHintLabel.AutoSize = True
        Me.GridHintLabel.Location = New System.Drawing.Point(12, 154)
        Me.GridHintLabel.Name = "Label8"
        Me.GridHintLabel.Size = New System.Drawing.Size(239, 13)
        Me.GridHintLabel.TabIndex = 9
        Me.GridHintLabel.Text = "Tecle ENTER para informar a quantidade contada"
        '
        'SummaryLabel
        '
        Me.SummaryLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SummaryLabel.AutoSize = True
        Me.SummaryLabel.Location = New System.Drawing.Point(474, 45)
        Me.SummaryLabel.Name = "Label9"
        Me.SummaryLabel.Size = New System.Drawing.Size(278, 52)
        Me.SummaryLabel.TabIndex = 2
        Me.SummaryLabel.Text = resources.GetString("Label9.Text")
        '
        'FooterLabel
        '
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.Location = New System.Drawing.Point(312, 154)
        Me.FooterLabel.Name = "LBTituloUC"
        Me.FooterLabel.Size = New System.Drawing.Size(422, 13)
        Me.FooterLabel.TabIndex = 12
        Me.FooterLabel.Text = "Este recurso está ativo"
        '
        'BusyLabel
        '
        Me.BusyLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BusyLabel.AutoSize = True
        Me.BusyLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276899598), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BusyLabel.ForeColor = System.Drawing.Color.Gray
        Me.BusyLabel.Location = New System.Drawing.Point(185, 228)
        Me.BusyLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BusyLabel.Name = StringResources.GetCachedString(1276899613)
        Me.BusyLabel.Size = New System.Drawing.Size(394, 24)
        Me.BusyLabel.TabIndex = 13
        Me.BusyLabel.Text = StringResources.GetCachedString(1276470916)
        Me.BusyLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BusyLabel.Visible = False
        '
        'ExemptCheckBox
        '
        Me.ExemptCheckBox.AutoSize = True
        Me.ExemptCheckBox.Location = New System.Drawing.Point(77, 69)
        Me.ExemptCheckBox.Name = "SumarizarDesconto"
        Me.ExemptCheckBox.Size = New System.Drawing.Size(288, 17)
        Me.ExemptCheckBox.TabIndex = 10
        Me.ExemptCheckBox.TabStop = False
        Me.ExemptCheckBox.Text = "Transferir Recebimento correspondente ao custo do carnê do Cliente"
        '
        'BalanceAdjustmentForm
        '
        Me.ClientSize = New System.Drawing.Size(764, 481)
        Me.Controls.Add(Me.FooterLabel)
        Me.Controls.Add(Me.SummaryLabel)
        Me.Controls.Add(Me.OperationNameBox)
        Me.Controls.Add(Me.GridHintLabel)
        Me.Controls.Add(Me.DateLookupButton)
        Me.Controls.Add(Me.ItemGrid)
        Me.Controls.Add(Me.DaysBox)
        Me.Controls.Add(Me.DaysLookupLink)
        Me.Controls.Add(Me.ReferenceDatePicker)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.DetailsGroup)
        Me.Controls.Add(Me.ToolbarGroup)
        Me.Controls.Add(Me.ItemCodeLabel)
        Me.Controls.Add(Me.BusyLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MinimumSize = New System.Drawing.Size(780, 520)
        Me.Name = "XProdutoMov"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lançamento de Produtos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolbarGroup.ResumeLayout(False)
        Me.ToolbarGroup.PerformLayout()
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolbarGroup As System.Windows.Forms.GroupBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesquisar
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ItemCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ItemLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ItemNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ItemCodeLabel As System.Windows.Forms.Label
    Friend WithEvents ItemSearchLink As NORRARA.Visual.LinkLabel
    Friend WithEvents OperationNameBox As System.Windows.Forms.TextBox
    Friend WithEvents DateLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DaysBox As NORRARA.Visual.TextBox
    Friend WithEvents DaysLookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ReferenceDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents ItemGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents GridHintLabel As System.Windows.Forms.Label
    Friend WithEvents SummaryLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents BusyLabel As System.Windows.Forms.Label
    Friend WithEvents MenuButton As System.Windows.Forms.Button
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents QuantityLabel As System.Windows.Forms.Label
    Friend WithEvents UnitBox As System.Windows.Forms.TextBox
    Friend WithEvents QuantityBox As NORRARA.Visual.TextBox
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents ExemptCheckBox As System.Windows.Forms.CheckBox
#End Region
End Class
