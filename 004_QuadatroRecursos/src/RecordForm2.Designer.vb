<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordForm2
    Inherits System.Windows.Forms.Form

    'Descarte do formulário (usado pelo Designer do Windows Forms para limpar recursos do usuário)
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public HintTips As System.Windows.Forms.ToolTip

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm2))
        Me.HintTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.TotalValue = New System.Windows.Forms.TextBox()
        Me.UnitPrice = New NORRARA.Visual.TextBox()
        Me.CategoryName = New System.Windows.Forms.TextBox()
        Me.CategorySearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CategoryCode = New NORRARA.Visual.TextBox()
        Me.ItemName = New System.Windows.Forms.TextBox()
        Me.ItemSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ItemCode = New NORRARA.Visual.TextBox()
        Me.ProductUnit = New System.Windows.Forms.TextBox()
        Me.Quantity = New NORRARA.Visual.TextBox()
        Me.ProductCode = New NORRARA.Visual.TextBox()
        Me.ProductSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ProductName = New System.Windows.Forms.TextBox()
        Me.RecordSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.Notes = New System.Windows.Forms.TextBox()
        Me.RecordNumber = New NORRARA.Visual.TextBox()
        Me.RecordDate = New System.Windows.Forms.DateTimePicker()
        Me.BottomPanel = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockCheckBox = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.TotalLabel = New System.Windows.Forms.Label()
        Me.CategoryLink = New NORRARA.Visual.LinkLabel()
        Me.ItemLink = New NORRARA.Visual.LinkLabel()
        Me.UnitLabel = New System.Windows.Forms.Label()
        Me.ProductLink = New NORRARA.Visual.LinkLabel()
        Me.RecordNumberLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ExtraName = New System.Windows.Forms.TextBox()
        Me.ExtraSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ExtraCode = New NORRARA.Visual.TextBox()
        Me.ExtraLink = New NORRARA.Visual.LinkLabel()
        Me.BottomPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TotalValue
        '
        Me.TotalValue.Location = New System.Drawing.Point(516, 98)
        Me.TotalValue.Margin = New System.Windows.Forms.Padding(1)
        Me.TotalValue.MaxLength = 10
        Me.TotalValue.Name = "TotalValue"
        Me.TotalValue.ReadOnly = True
        Me.TotalValue.Size = New System.Drawing.Size(82, 20)
        Me.TotalValue.TabIndex = 23
        Me.TotalValue.TabStop = False
        Me.TotalValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UnitPrice
        '
        Me.UnitPrice.CaracterEspecialPermitir = String.Empty
        Me.UnitPrice.Location = New System.Drawing.Point(330, 98)
        Me.UnitPrice.Margin = New System.Windows.Forms.Padding(1)
        Me.UnitPrice.MaxLength = 10
        Me.UnitPrice.Name = "UnitPrice"
        Me.UnitPrice.Size = New System.Drawing.Size(82, 20)
        Me.UnitPrice.TabIndex = 21
        Me.UnitPrice.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'CategoryName
        '
        Me.CategoryName.Location = New System.Drawing.Point(219, 54)
        Me.CategoryName.Margin = New System.Windows.Forms.Padding(1)
        Me.CategoryName.MaxLength = 0
        Me.CategoryName.Name = "CategoryName"
        Me.CategoryName.ReadOnly = True
        Me.CategoryName.Size = New System.Drawing.Size(379, 20)
        Me.CategoryName.TabIndex = 12
        Me.CategoryName.TabStop = False
        '
        'CategorySearchButton
        '
        Me.CategorySearchButton.Location = New System.Drawing.Point(197, 53)
        Me.CategorySearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CategorySearchButton.Name = "CategorySearchButton"
        Me.CategorySearchButton.TabIndex = 11
        Me.CategorySearchButton.TabStop = False
        '
        'CategoryCode
        '
        Me.CategoryCode.CaracterEspecialPermitir = String.Empty
        Me.CategoryCode.Location = New System.Drawing.Point(114, 54)
        Me.CategoryCode.Margin = New System.Windows.Forms.Padding(1)
        Me.CategoryCode.MaxLength = 10
        Me.CategoryCode.Name = "CategoryCode"
        Me.CategoryCode.Size = New System.Drawing.Size(82, 20)
        Me.CategoryCode.TabIndex = 10
        Me.CategoryCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ItemName
        '
        Me.ItemName.Location = New System.Drawing.Point(219, 32)
        Me.ItemName.Margin = New System.Windows.Forms.Padding(1)
        Me.ItemName.MaxLength = 0
        Me.ItemName.Name = "ItemName"
        Me.ItemName.ReadOnly = True
        Me.ItemName.Size = New System.Drawing.Size(379, 20)
        Me.ItemName.TabIndex = 8
        Me.ItemName.TabStop = False
        '
        'ItemSearchButton
        '
        Me.ItemSearchButton.Location = New System.Drawing.Point(197, 31)
        Me.ItemSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemSearchButton.Name = "ItemSearchButton"
        Me.ItemSearchButton.TabIndex = 7
        Me.ItemSearchButton.TabStop = False
        '
        'ItemCode
        '
        Me.ItemCode.CaracterEspecialPermitir = String.Empty
        Me.ItemCode.Location = New System.Drawing.Point(114, 32)
        Me.ItemCode.Margin = New System.Windows.Forms.Padding(1)
        Me.ItemCode.MaxLength = 10
        Me.ItemCode.Name = "ItemCode"
        Me.ItemCode.Size = New System.Drawing.Size(82, 20)
        Me.ItemCode.TabIndex = 6
        Me.ItemCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ProductUnit
        '
        Me.ProductUnit.Location = New System.Drawing.Point(198, 98)
        Me.ProductUnit.Margin = New System.Windows.Forms.Padding(1)
        Me.ProductUnit.MaxLength = 0
        Me.ProductUnit.Name = "ProductUnit"
        Me.ProductUnit.ReadOnly = True
        Me.ProductUnit.Size = New System.Drawing.Size(28, 20)
        Me.ProductUnit.TabIndex = 19
        Me.ProductUnit.TabStop = False
        '
        'Quantity
        '
        Me.Quantity.CaracterEspecialPermitir = String.Empty
        Me.Quantity.Location = New System.Drawing.Point(114, 98)
        Me.Quantity.Margin = New System.Windows.Forms.Padding(1)
        Me.Quantity.MaxLength = 10
        Me.Quantity.Name = "Quantity"
        Me.Quantity.Size = New System.Drawing.Size(82, 20)
        Me.Quantity.TabIndex = 18
        Me.Quantity.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ProductCode
        '
        Me.ProductCode.CaracterEspecialPermitir = String.Empty
        Me.ProductCode.Location = New System.Drawing.Point(114, 76)
        Me.ProductCode.Margin = New System.Windows.Forms.Padding(1)
        Me.ProductCode.MaxLength = 13
        Me.ProductCode.Name = "ProductCode"
        Me.ProductCode.Size = New System.Drawing.Size(103, 20)
        Me.ProductCode.TabIndex = 14
        Me.ProductCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ProductSearchButton
        '
        Me.ProductSearchButton.Location = New System.Drawing.Point(218, 75)
        Me.ProductSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductSearchButton.Name = "ProductSearchButton"
        Me.ProductSearchButton.TabIndex = 15
        Me.ProductSearchButton.TabStop = False
        '
        'ProductName
        '
        Me.ProductName.Location = New System.Drawing.Point(240, 76)
        Me.ProductName.Margin = New System.Windows.Forms.Padding(1)
        Me.ProductName.MaxLength = 0
        Me.ProductName.Name = "ProductName"
        Me.ProductName.ReadOnly = True
        Me.ProductName.Size = New System.Drawing.Size(358, 20)
        Me.ProductName.TabIndex = 16
        Me.ProductName.TabStop = False
        '
        'RecordSearchButton
        '
        Me.RecordSearchButton.Location = New System.Drawing.Point(197, 9)
        Me.RecordSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.RecordSearchButton.Name = "RecordSearchButton"
        Me.RecordSearchButton.TabIndex = 2
        Me.RecordSearchButton.TabStop = False
        '
        'Notes
        '
        Me.Notes.Location = New System.Drawing.Point(12, 156)
        Me.Notes.MaxLength = 0
        Me.Notes.Multiline = True
        Me.Notes.Name = "Notes"
        Me.Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Notes.Size = New System.Drawing.Size(584, 127)
        Me.Notes.TabIndex = 29
        '
        'RecordNumber
        '
        Me.RecordNumber.CaracterEspecialPermitir = String.Empty
        Me.RecordNumber.Location = New System.Drawing.Point(114, 10)
        Me.RecordNumber.Margin = New System.Windows.Forms.Padding(1)
        Me.RecordNumber.MaxLength = 10
        Me.RecordNumber.Name = "RecordNumber"
        Me.RecordNumber.Size = New System.Drawing.Size(82, 20)
        Me.RecordNumber.TabIndex = 1
        Me.RecordNumber.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'RecordDate
        '
        Me.RecordDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.RecordDate.Location = New System.Drawing.Point(330, 10)
        Me.RecordDate.Margin = New System.Windows.Forms.Padding(1)
        Me.RecordDate.Name = "RecordDate"
        Me.RecordDate.Size = New System.Drawing.Size(82, 20)
        Me.RecordDate.TabIndex = 4
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.SaveButton)
        Me.BottomPanel.Controls.Add(Me.NewButton)
        Me.BottomPanel.Controls.Add(Me.DeleteButton)
        Me.BottomPanel.Controls.Add(Me.FirstButton)
        Me.BottomPanel.Controls.Add(Me.PreviousButton)
        Me.BottomPanel.Controls.Add(Me.NextButton)
        Me.BottomPanel.Controls.Add(Me.LastButton)
        Me.BottomPanel.Controls.Add(Me.PrintButton)
        Me.BottomPanel.Controls.Add(Me.PreviewButton)
        Me.BottomPanel.Controls.Add(Me.LockCheckBox)
        Me.BottomPanel.Controls.Add(Me.StatusFlag)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 286)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomPanel.Size = New System.Drawing.Size(608, 42)
        Me.BottomPanel.TabIndex = 30
        Me.BottomPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(543, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 28
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(417, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.TabIndex = 26
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(354, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = "NewButton"
        Me.NewButton.TabIndex = 25
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(480, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.TabIndex = 27
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = "FirstButton"
        Me.FirstButton.TabIndex = 18
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = "PreviousButton"
        Me.PreviousButton.TabIndex = 19
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.TabIndex = 20
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = "LastButton"
        Me.LastButton.TabIndex = 21
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.TabIndex = 22
        '
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = "PreviewButton"
        Me.PreviewButton.TabIndex = 23
        '
        'LockCheckBox
        '
        Me.LockCheckBox.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockCheckBox.Location = New System.Drawing.Point(171, 12)
        Me.LockCheckBox.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockCheckBox.Name = "LockCheckBox"
        Me.LockCheckBox.NaoDestacarBloqueado = False
        Me.LockCheckBox.TabIndex = 24
        Me.LockCheckBox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = "StatusFlag"
        Me.StatusFlag.TabIndex = 29
        Me.StatusFlag.TabStop = False
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(457, 101)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = "DateLabel"
        Me.DateLabel.Size = New System.Drawing.Size(58, 13)
        Me.DateLabel.TabIndex = 22
        Me.DateLabel.Text = "@Código:"
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TotalLabel
        '
        Me.TotalLabel.AutoSize = True
        Me.TotalLabel.Location = New System.Drawing.Point(240, 101)
        Me.TotalLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TotalLabel.Name = "TotalLabel"
        Me.TotalLabel.Size = New System.Drawing.Size(89, 13)
        Me.TotalLabel.TabIndex = 20
        Me.TotalLabel.Text = "ConsigValor/Qtd:"
        Me.TotalLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CategoryLink
        '
        Me.CategoryLink.AutoSize = True
        Me.CategoryLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CategoryLink.Location = New System.Drawing.Point(49, 57)
        Me.CategoryLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CategoryLink.Name = "CategoryLink"
        Me.CategoryLink.Size = New System.Drawing.Size(62, 13)
        Me.CategoryLink.TabIndex = 9
        Me.CategoryLink.Text = "4- ConsigDet:"
        Me.CategoryLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemLink
        '
        Me.ItemLink.AutoSize = True
        Me.ItemLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ItemLink.Location = New System.Drawing.Point(50, 35)
        Me.ItemLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemLink.Name = "ItemLink"
        Me.ItemLink.Size = New System.Drawing.Size(61, 13)
        Me.ItemLink.TabIndex = 5
        Me.ItemLink.Text = "2- Consig#:"
        Me.ItemLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UnitLabel
        '
        Me.UnitLabel.AutoSize = True
        Me.UnitLabel.Location = New System.Drawing.Point(49, 101)
        Me.UnitLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitLabel.Name = "UnitLabel"
        Me.UnitLabel.Size = New System.Drawing.Size(62, 13)
        Me.UnitLabel.TabIndex = 17
        Me.UnitLabel.Text = "Histórico:"
        Me.UnitLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProductLink
        '
        Me.ProductLink.AutoSize = True
        Me.ProductLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductLink.Location = New System.Drawing.Point(13, 79)
        Me.ProductLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductLink.Name = "ProductLink"
        Me.ProductLink.Size = New System.Drawing.Size(98, 13)
        Me.ProductLink.TabIndex = 13
        Me.ProductLink.Text = "5- ConsigVerba#:"
        Me.ProductLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordNumberLabel
        '
        Me.RecordNumberLabel.AutoSize = True
        Me.RecordNumberLabel.Location = New System.Drawing.Point(245, 13)
        Me.RecordNumberLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RecordNumberLabel.Name = "RecordNumberLabel"
        Me.RecordNumberLabel.Size = New System.Drawing.Size(84, 13)
        Me.RecordNumberLabel.TabIndex = 3
        Me.RecordNumberLabel.Text = "3- ConsigData:"
        Me.RecordNumberLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(9, 140)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = "NotesLabel"
        Me.NotesLabel.Size = New System.Drawing.Size(76, 13)
        Me.NotesLabel.TabIndex = 28
        Me.NotesLabel.Text = "Observações:"
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(13, 13)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(98, 13)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "1- Contrato IDEN:"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExtraName
        '
        Me.ExtraName.Location = New System.Drawing.Point(219, 120)
        Me.ExtraName.Margin = New System.Windows.Forms.Padding(1)
        Me.ExtraName.MaxLength = 0
        Me.ExtraName.Name = "ExtraName"
        Me.ExtraName.ReadOnly = True
        Me.ExtraName.Size = New System.Drawing.Size(379, 20)
        Me.ExtraName.TabIndex = 27
        Me.ExtraName.TabStop = False
        '
        'ExtraSearchButton
        '
        Me.ExtraSearchButton.Location = New System.Drawing.Point(197, 119)
        Me.ExtraSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraSearchButton.Name = "ExtraSearchButton"
        Me.ExtraSearchButton.TabIndex = 26
        Me.ExtraSearchButton.TabStop = False
        '
        'ExtraCode
        '
        Me.ExtraCode.CaracterEspecialPermitir = String.Empty
        Me.ExtraCode.Location = New System.Drawing.Point(114, 120)
        Me.ExtraCode.Margin = New System.Windows.Forms.Padding(1)
        Me.ExtraCode.MaxLength = 10
        Me.ExtraCode.Name = "ExtraCode"
        Me.ExtraCode.Size = New System.Drawing.Size(82, 20)
        Me.ExtraCode.TabIndex = 25
        Me.ExtraCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ExtraLink
        '
        Me.ExtraLink.AutoSize = True
        Me.ExtraLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ExtraLink.Location = New System.Drawing.Point(76, 123)
        Me.ExtraLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraLink.Name = "ExtraLink"
        Me.ExtraLink.Size = New System.Drawing.Size(35, 13)
        Me.ExtraLink.TabIndex = 24
        Me.ExtraLink.Text = "6Tag:"
        Me.ExtraLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordForm2
        '
        Me.ClientSize = New System.Drawing.Size(608, 328)
        Me.Controls.Add(Me.ExtraName)
        Me.Controls.Add(Me.ExtraSearchButton)
        Me.Controls.Add(Me.ExtraCode)
        Me.Controls.Add(Me.ExtraLink)
        Me.Controls.Add(Me.TotalValue)
        Me.Controls.Add(Me.UnitPrice)
        Me.Controls.Add(Me.CategoryName)
        Me.Controls.Add(Me.CategorySearchButton)
        Me.Controls.Add(Me.CategoryCode)
        Me.Controls.Add(Me.ItemName)
        Me.Controls.Add(Me.ItemSearchButton)
        Me.Controls.Add(Me.ItemCode)
        Me.Controls.Add(Me.ProductUnit)
        Me.Controls.Add(Me.Quantity)
        Me.Controls.Add(Me.ProductCode)
        Me.Controls.Add(Me.ProductSearchButton)
        Me.Controls.Add(Me.ProductName)
        Me.Controls.Add(Me.RecordSearchButton)
        Me.Controls.Add(Me.Notes)
        Me.Controls.Add(Me.RecordNumber)
        Me.Controls.Add(Me.RecordDate)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.TotalLabel)
        Me.Controls.Add(Me.CategoryLink)
        Me.Controls.Add(Me.ItemLink)
        Me.Controls.Add(Me.UnitLabel)
        Me.Controls.Add(Me.ProductLink)
        Me.Controls.Add(Me.RecordNumberLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "RecordForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Consignações"
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TotalValue As System.Windows.Forms.TextBox
    Friend WithEvents UnitPrice As NORRARA.Visual.TextBox
    Friend WithEvents CategoryName As System.Windows.Forms.TextBox
    Friend WithEvents CategorySearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CategoryCode As NORRARA.Visual.TextBox
    Friend WithEvents ItemName As System.Windows.Forms.TextBox
    Friend WithEvents ItemSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ItemCode As NORRARA.Visual.TextBox
    Friend WithEvents ProductUnit As System.Windows.Forms.TextBox
    Friend WithEvents Quantity As NORRARA.Visual.TextBox
    Friend WithEvents ProductCode As NORRARA.Visual.TextBox
    Friend WithEvents ProductSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ProductName As System.Windows.Forms.TextBox
    Friend WithEvents RecordSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents Notes As System.Windows.Forms.TextBox
    Friend WithEvents RecordNumber As NORRARA.Visual.TextBox
    Friend WithEvents RecordDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockCheckBox As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents TotalLabel As System.Windows.Forms.Label
    Friend WithEvents CategoryLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ItemLink As NORRARA.Visual.LinkLabel
    Friend WithEvents UnitLabel As System.Windows.Forms.Label
    Friend WithEvents ProductLink As NORRARA.Visual.LinkLabel
    Friend WithEvents RecordNumberLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ExtraName As System.Windows.Forms.TextBox
    Friend WithEvents ExtraSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ExtraCode As NORRARA.Visual.TextBox
    Friend WithEvents ExtraLink As NORRARA.Visual.LinkLabel
End Class
