<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditForm8
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Form Designer
    Private components As System.ComponentModel.IContainer

    Public HintTip As System.Windows.Forms.ToolTip
    Friend WithEvents DefaultCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents UnitSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DetailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TaxIdTextBox As NORRARA.Visual.TextBox
    Friend WithEvents PhoneTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ReferenceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents QuantityTextBox As NORRARA.Visual.TextBox
    Friend WithEvents NumberTextBox As NORRARA.Visual.TextBox
    Friend WithEvents TypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ActiveCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents UnitTextBox As NORRARA.Visual.TextBox
    Friend WithEvents FiscalCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents ExplanationLabel As System.Windows.Forms.Label
    Friend WithEvents EditLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents QuantityLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents CapacityLabel As System.Windows.Forms.Label
    Friend WithEvents UnitLabel As System.Windows.Forms.Label
    Friend WithEvents DataGroup As System.Windows.Forms.GroupBox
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
    Friend WithEvents ButtonBar As System.Windows.Forms.GroupBox
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents RecordCodeLabel As System.Windows.Forms.Label
    Friend WithEvents DetailGroup As System.Windows.Forms.GroupBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm8))
        Me.HintTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.DefaultCheckBox = New System.Windows.Forms.CheckBox()
        Me.EditLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.NotesTextBox = New System.Windows.Forms.TextBox()
        Me.CodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.TitleTextBox = New System.Windows.Forms.TextBox()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.DataGroup = New System.Windows.Forms.GroupBox()
        Me.DetailGroup = New System.Windows.Forms.GroupBox()
        Me.QuantityTextBox = New NORRARA.Visual.TextBox()
        Me.CapacityLabel = New System.Windows.Forms.Label()
        Me.TaxIdTextBox = New NORRARA.Visual.TextBox()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.PhoneTextBox = New NORRARA.Visual.TextBox()
        Me.QuantityLabel = New System.Windows.Forms.Label()
        Me.ReferenceTextBox = New NORRARA.Visual.TextBox()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.ExplanationLabel = New System.Windows.Forms.Label()
        Me.NumberTextBox = New NORRARA.Visual.TextBox()
        Me.ValueLabel = New System.Windows.Forms.Label()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.ActiveCheckBox = New System.Windows.Forms.CheckBox()
        Me.FiscalCodeTextBox = New NORRARA.Visual.TextBox()
        Me.UnitSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DetailTextBox = New System.Windows.Forms.TextBox()
        Me.TypeComboBox = New System.Windows.Forms.ComboBox()
        Me.UnitTextBox = New NORRARA.Visual.TextBox()
        Me.UnitLabel = New System.Windows.Forms.Label()
        Me.ButtonBar = New System.Windows.Forms.GroupBox()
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
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.RecordCodeLabel = New System.Windows.Forms.Label()
        Me.DataGroup.SuspendLayout()
        Me.DetailGroup.SuspendLayout()
        Me.ButtonBar.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DefaultCheckBox
        '
        Me.DefaultCheckBox.AutoSize = True
        Me.DefaultCheckBox.Location = New System.Drawing.Point(231, 14)
        Me.DefaultCheckBox.Name = "DefaultCheckBox"
        Me.DefaultCheckBox.Size = New System.Drawing.Size(94, 17)
        Me.DefaultCheckBox.TabIndex = 3
        Me.DefaultCheckBox.Text = ""
        Me.HintTip.SetToolTip(Me.DefaultCheckBox, "")
        '
        'EditLinkLabel
        '
        Me.EditLinkLabel.AutoSize = True
        Me.EditLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EditLinkLabel.Location = New System.Drawing.Point(42, 45)
        Me.EditLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EditLinkLabel.Name = "EditLinkLabel"
        Me.EditLinkLabel.Size = New System.Drawing.Size(71, 13)
        Me.EditLinkLabel.TabIndex = 2
        Me.EditLinkLabel.Text = ""
        Me.EditLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTip.SetToolTip(Me.EditLinkLabel, "")
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(12, 19)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "CodeLabel"
        Me.CodeLabel.Size = New System.Drawing.Size(95, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = ""
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintTip.SetToolTip(Me.CodeLabel, "")
        '
        'NotesTextBox
        '
        Me.NotesTextBox.Location = New System.Drawing.Point(122, 58)
        Me.NotesTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.NotesTextBox.MaxLength = 0
        Me.NotesTextBox.Multiline = True
        Me.NotesTextBox.Name = "NotesTextBox"
        Me.NotesTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesTextBox.Size = New System.Drawing.Size(488, 108)
        Me.NotesTextBox.TabIndex = 7
        '
        'CodeSearchButton
        '
        Me.CodeSearchButton.Location = New System.Drawing.Point(206, 11)
        Me.CodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchButton.Name = "CodeSearchButton"
        Me.CodeSearchButton.TabIndex = 2
        Me.CodeSearchButton.TabStop = False
        '
        'TitleTextBox
        '
        Me.TitleTextBox.Location = New System.Drawing.Point(122, 35)
        Me.TitleTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TitleTextBox.MaxLength = 40
        Me.TitleTextBox.Name = "TitleTextBox"
        Me.TitleTextBox.Size = New System.Drawing.Size(488, 20)
        Me.TitleTextBox.TabIndex = 5
        '
        'CodeTextBox
        '
        Me.CodeTextBox.CaracterEspecialPermitir = ""
        Me.CodeTextBox.Location = New System.Drawing.Point(122, 12)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = "CodeTextBox"
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 1
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.ApenasInteiros
        '
        'DataGroup
        '
        Me.DataGroup.Controls.Add(Me.DetailGroup)
        Me.DataGroup.Controls.Add(Me.UnitSearchButton)
        Me.DataGroup.Controls.Add(Me.DetailTextBox)
        Me.DataGroup.Controls.Add(Me.TypeComboBox)
        Me.DataGroup.Controls.Add(Me.UnitTextBox)
        Me.DataGroup.Controls.Add(Me.EditLinkLabel)
        Me.DataGroup.Controls.Add(Me.UnitLabel)
        Me.DataGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DataGroup.Location = New System.Drawing.Point(6, 169)
        Me.DataGroup.Name = "DataGroup"
        Me.DataGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.DataGroup.Size = New System.Drawing.Size(604, 199)
        Me.DataGroup.TabIndex = 9
        Me.DataGroup.TabStop = False
        Me.DataGroup.Text = ""
        '
        'DetailGroup
        '
        Me.DetailGroup.Controls.Add(Me.QuantityTextBox)
        Me.DetailGroup.Controls.Add(Me.CapacityLabel)
        Me.DetailGroup.Controls.Add(Me.CodeLabel)
        Me.DetailGroup.Controls.Add(Me.TaxIdTextBox)
        Me.DetailGroup.Controls.Add(Me.PeriodLabel)
        Me.DetailGroup.Controls.Add(Me.PhoneTextBox)
        Me.DetailGroup.Controls.Add(Me.QuantityLabel)
        Me.DetailGroup.Controls.Add(Me.ReferenceTextBox)
        Me.DetailGroup.Controls.Add(Me.DescriptionLabel)
        Me.DetailGroup.Controls.Add(Me.ExplanationLabel)
        Me.DetailGroup.Controls.Add(Me.NumberTextBox)
        Me.DetailGroup.Controls.Add(Me.ValueLabel)
        Me.DetailGroup.Controls.Add(Me.HintLabel)
        Me.DetailGroup.Controls.Add(Me.ActiveCheckBox)
        Me.DetailGroup.Controls.Add(Me.FiscalCodeTextBox)
        Me.DetailGroup.Location = New System.Drawing.Point(6, 65)
        Me.DetailGroup.Name = "DetailGroup"
        Me.DetailGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.DetailGroup.Size = New System.Drawing.Size(593, 131)
        Me.DetailGroup.TabIndex = 6
        Me.DetailGroup.TabStop = False
        '
        'QuantityTextBox
        '
        Me.QuantityTextBox.CaracterEspecialPermitir = ""
        Me.QuantityTextBox.Location = New System.Drawing.Point(110, 16)
        Me.QuantityTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.QuantityTextBox.MaxLength = 10
        Me.QuantityTextBox.Name = "QuantityTextBox"
        Me.QuantityTextBox.Size = New System.Drawing.Size(82, 20)
        Me.QuantityTextBox.TabIndex = 1
        Me.QuantityTextBox.TipoDados = NORRARA.Visual.TiposDados.ApenasInteiros
        '
        'CapacityLabel
        '
        Me.CapacityLabel.AutoSize = True
        Me.CapacityLabel.Location = New System.Drawing.Point(257, 19)
        Me.CapacityLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CapacityLabel.Name = "CapacityLabel"
        Me.CapacityLabel.Size = New System.Drawing.Size(174, 13)
        Me.CapacityLabel.TabIndex = 6
        Me.CapacityLabel.Text = ""
        Me.CapacityLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TaxIdTextBox
        '
        Me.TaxIdTextBox.CaracterEspecialPermitir = ""
        Me.TaxIdTextBox.Location = New System.Drawing.Point(110, 62)
        Me.TaxIdTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TaxIdTextBox.MaxLength = 11
        Me.TaxIdTextBox.Name = "TaxIdTextBox"
        Me.TaxIdTextBox.Size = New System.Drawing.Size(82, 20)
        Me.TaxIdTextBox.TabIndex = 5
        Me.TaxIdTextBox.TipoDados = NORRARA.Visual.TiposDados.ApenasInteiros
        '
        'PeriodLabel
        '
        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(328, 65)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = "PeriodLabel"
        Me.PeriodLabel.Size = New System.Drawing.Size(103, 13)
        Me.PeriodLabel.TabIndex = 11
        Me.PeriodLabel.Text = ""
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PhoneTextBox
        '
        Me.PhoneTextBox.CaracterEspecialPermitir = ""
        Me.PhoneTextBox.Location = New System.Drawing.Point(110, 39)
        Me.PhoneTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.PhoneTextBox.MaxLength = 11
        Me.PhoneTextBox.Name = "PhoneTextBox"
        Me.PhoneTextBox.Size = New System.Drawing.Size(82, 20)
        Me.PhoneTextBox.TabIndex = 3
        Me.PhoneTextBox.TipoDados = NORRARA.Visual.TiposDados.ApenasInteiros
        '
        'QuantityLabel
        '
        Me.QuantityLabel.AutoSize = True
        Me.QuantityLabel.Location = New System.Drawing.Point(55, 42)
        Me.QuantityLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.QuantityLabel.Name = "QuantityLabel"
        Me.QuantityLabel.Size = New System.Drawing.Size(52, 13)
        Me.QuantityLabel.TabIndex = 2
        Me.QuantityLabel.Text = ""
        Me.QuantityLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReferenceTextBox
        '
        Me.ReferenceTextBox.CaracterEspecialPermitir = ""
        Me.ReferenceTextBox.Location = New System.Drawing.Point(434, 62)
        Me.ReferenceTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ReferenceTextBox.MaxLength = 16
        Me.ReferenceTextBox.Name = "ReferenceTextBox"
        Me.ReferenceTextBox.Size = New System.Drawing.Size(136, 20)
        Me.ReferenceTextBox.TabIndex = 12
        Me.ReferenceTextBox.TipoDados = NORRARA.Visual.TiposDados.ApenasInteiros
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(24, 65)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(83, 13)
        Me.DescriptionLabel.TabIndex = 4
        Me.DescriptionLabel.Text = ""
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExplanationLabel
        '
        Me.ExplanationLabel.AutoSize = True
        Me.ExplanationLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ExplanationLabel.Location = New System.Drawing.Point(75, 89)
        Me.ExplanationLabel.Margin = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.ExplanationLabel.Name = "ExplanationLabel"
        Me.ExplanationLabel.Size = New System.Drawing.Size(443, 13)
        Me.ExplanationLabel.TabIndex = 13
        Me.ExplanationLabel.Text = ""
        Me.ExplanationLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'NumberTextBox
        '
        Me.NumberTextBox.CaracterEspecialPermitir = ""
        Me.NumberTextBox.Location = New System.Drawing.Point(434, 16)
        Me.NumberTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.NumberTextBox.MaxLength = 10
        Me.NumberTextBox.Name = "NumberTextBox"
        Me.NumberTextBox.Size = New System.Drawing.Size(58, 20)
        Me.NumberTextBox.TabIndex = 7
        Me.NumberTextBox.TipoDados = NORRARA.Visual.TiposDados.ApenasInteiros
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(239, 42)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueLabel.Name = "ValueLabel"
        Me.ValueLabel.Size = New System.Drawing.Size(192, 13)
        Me.ValueLabel.TabIndex = 9
        Me.ValueLabel.Text = ""
        Me.ValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.HintLabel.Location = New System.Drawing.Point(21, 105)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.HintLabel.Name = "HintLabel"
        Me.HintLabel.Size = New System.Drawing.Size(551, 13)
        Me.HintLabel.TabIndex = 14
        Me.HintLabel.Text = ""
        Me.HintLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ActiveCheckBox
        '
        Me.ActiveCheckBox.AutoSize = True
        Me.ActiveCheckBox.Location = New System.Drawing.Point(498, 18)
        Me.ActiveCheckBox.Name = "ActiveCheckBox"
        Me.ActiveCheckBox.Size = New System.Drawing.Size(94, 17)
        Me.ActiveCheckBox.TabIndex = 8
        Me.ActiveCheckBox.Text = ""
        '
        'FiscalCodeTextBox
        '
        Me.FiscalCodeTextBox.CaracterEspecialPermitir = ""
        Me.FiscalCodeTextBox.Location = New System.Drawing.Point(434, 39)
        Me.FiscalCodeTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.FiscalCodeTextBox.MaxLength = 15
        Me.FiscalCodeTextBox.Name = "FiscalCodeTextBox"
        Me.FiscalCodeTextBox.Size = New System.Drawing.Size(136, 20)
        Me.FiscalCodeTextBox.TabIndex = 10
        Me.FiscalCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.ApenasInteiros
        '
        'UnitSearchButton
        '
        Me.UnitSearchButton.Location = New System.Drawing.Point(201, 41)
        Me.UnitSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitSearchButton.Name = "UnitSearchButton"
        Me.UnitSearchButton.TabIndex = 4
        Me.UnitSearchButton.TabStop = False
        '
        'DetailTextBox
        '
        Me.DetailTextBox.Location = New System.Drawing.Point(225, 42)
        Me.DetailTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.DetailTextBox.MaxLength = 0
        Me.DetailTextBox.Name = "DetailTextBox"
        Me.DetailTextBox.ReadOnly = True
        Me.DetailTextBox.Size = New System.Drawing.Size(373, 20)
        Me.DetailTextBox.TabIndex = 5
        Me.DetailTextBox.TabStop = False
        '
        'TypeComboBox
        '
        Me.TypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeComboBox.Location = New System.Drawing.Point(116, 16)
        Me.TypeComboBox.Name = "TypeComboBox"
        Me.TypeComboBox.Size = New System.Drawing.Size(482, 21)
        Me.TypeComboBox.TabIndex = 1
        '
        'UnitTextBox
        '
        Me.UnitTextBox.CaracterEspecialPermitir = ""
        Me.UnitTextBox.Location = New System.Drawing.Point(116, 42)
        Me.UnitTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.UnitTextBox.MaxLength = 10
        Me.UnitTextBox.Name = "UnitTextBox"
        Me.UnitTextBox.Size = New System.Drawing.Size(82, 20)
        Me.UnitTextBox.TabIndex = 3
        Me.UnitTextBox.TipoDados = NORRARA.Visual.TiposDados.ApenasInteiros
        '
        'UnitLabel
        '
        Me.UnitLabel.AutoSize = True
        Me.UnitLabel.Location = New System.Drawing.Point(68, 19)
        Me.UnitLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitLabel.Name = "UnitLabel"
        Me.UnitLabel.Size = New System.Drawing.Size(45, 13)
        Me.UnitLabel.TabIndex = 0
        Me.UnitLabel.Text = ""
        Me.UnitLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ButtonBar
        '
        Me.ButtonBar.Controls.Add(Me.CloseButton)
        Me.ButtonBar.Controls.Add(Me.SaveButton)
        Me.ButtonBar.Controls.Add(Me.NewButton)
        Me.ButtonBar.Controls.Add(Me.DeleteButton)
        Me.ButtonBar.Controls.Add(Me.FirstButton)
        Me.ButtonBar.Controls.Add(Me.PreviousButton)
        Me.ButtonBar.Controls.Add(Me.NextButton)
        Me.ButtonBar.Controls.Add(Me.LastButton)
        Me.ButtonBar.Controls.Add(Me.PrintButton)
        Me.ButtonBar.Controls.Add(Me.PrintPreviewButton)
        Me.ButtonBar.Controls.Add(Me.LockButton)
        Me.ButtonBar.Controls.Add(Me.StatusFlag)
        Me.ButtonBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonBar.Location = New System.Drawing.Point(0, 374)
        Me.ButtonBar.Name = "ButtonBar"
        Me.ButtonBar.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonBar.Size = New System.Drawing.Size(617, 42)
        Me.ButtonBar.TabIndex = 0
        Me.ButtonBar.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(551, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 10
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(425, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.TabIndex = 8
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(362, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = "NewButton"
        Me.NewButton.TabIndex = 7
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(488, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.TabIndex = 9
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = "FirstButton"
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = "PreviousButton"
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 6, 0)
        Me.LastButton.Name = "LastButton"
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(120, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.TabIndex = 4
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(147, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = "PrintPreviewButton"
        Me.PrintPreviewButton.TabIndex = 5
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(174, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = "LockButton"
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 6
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(201, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = "StatusFlag"
        Me.StatusFlag.TabIndex = 29
        Me.StatusFlag.TabStop = False
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(43, 61)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = "NotesLabel"
        Me.NotesLabel.Size = New System.Drawing.Size(76, 13)
        Me.NotesLabel.TabIndex = 6
        Me.NotesLabel.Text = ""
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Location = New System.Drawing.Point(3, 38)
        Me.HeaderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.HeaderLabel.Size = New System.Drawing.Size(116, 13)
        Me.HeaderLabel.TabIndex = 4
        Me.HeaderLabel.Text = ""
        Me.HeaderLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordCodeLabel
        '
        Me.RecordCodeLabel.AutoSize = True
        Me.RecordCodeLabel.Location = New System.Drawing.Point(78, 15)
        Me.RecordCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RecordCodeLabel.Name = "RecordCodeLabel"
        Me.RecordCodeLabel.Size = New System.Drawing.Size(40, 13)
        Me.RecordCodeLabel.TabIndex = 0
        Me.RecordCodeLabel.Text = ""
        Me.RecordCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordEditForm8
        '
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(617, 416)
        Me.Controls.Add(Me.DefaultCheckBox)
        Me.Controls.Add(Me.NotesTextBox)
        Me.Controls.Add(Me.CodeSearchButton)
        Me.Controls.Add(Me.TitleTextBox)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.DataGroup)
        Me.Controls.Add(Me.ButtonBar)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Controls.Add(Me.RecordCodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "RecordEditForm8"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.DataGroup.ResumeLayout(False)
        Me.DataGroup.PerformLayout()
        Me.DetailGroup.ResumeLayout(False)
        Me.DetailGroup.PerformLayout()
        Me.ButtonBar.ResumeLayout(False)
        Me.ButtonBar.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
