<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditForm10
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents GetKindCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GetKindNameBox As System.Windows.Forms.TextBox
    Friend WithEvents GetKindSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetNameBox As System.Windows.Forms.TextBox
    Friend WithEvents AmountBox As NORRARA.Visual.TextBox
    Friend WithEvents GetActiveRadio As System.Windows.Forms.RadioButton
    Friend WithEvents GetInactiveRadio As System.Windows.Forms.RadioButton
    Friend WithEvents GetPersonNameBox As System.Windows.Forms.TextBox
    Friend WithEvents GetPersonSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetPersonCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents GetClientSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetClientCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents GetDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents GetReasonCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents GetValueBox As NORRARA.Visual.TextBox
    Friend WithEvents GetNotesBox As System.Windows.Forms.TextBox
    Friend WithEvents GetNotesTab As System.Windows.Forms.TabPage
    Friend WithEvents GetDetailsBox As System.Windows.Forms.TextBox
    Friend WithEvents GetStatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GetCodeLabel As System.Windows.Forms.Label
    Friend WithEvents GetKindHelpLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents GetMainTabs As System.Windows.Forms.TabControl
    Friend WithEvents GetCloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GetSaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents GetNewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents GetFirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents GetPreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents GetNextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents GetPrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents GetPrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockCheckBox As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StateFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents GetBottomPanel As System.Windows.Forms.GroupBox
    Friend WithEvents GetNumberLabel As System.Windows.Forms.Label
    Friend WithEvents GetSearchLabel As System.Windows.Forms.Label
    Friend WithEvents GetSearchLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetNameLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents GetValueLabel As System.Windows.Forms.Label
    Friend WithEvents GetStatusLabel As System.Windows.Forms.Label
    Friend WithEvents GetRateLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetTitleLabel As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm10))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GetKindCombo = New System.Windows.Forms.ComboBox()
        Me.GetKindNameBox = New System.Windows.Forms.TextBox()
        Me.GetKindSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetNameBox = New System.Windows.Forms.TextBox()
        Me.AmountBox = New NORRARA.Visual.TextBox()
        Me.GetActiveRadio = New System.Windows.Forms.RadioButton()
        Me.GetInactiveRadio = New System.Windows.Forms.RadioButton()
        Me.GetPersonNameBox = New System.Windows.Forms.TextBox()
        Me.GetPersonSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetPersonCodeBox = New NORRARA.Visual.TextBox()
        Me.GetClientSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetClientCodeBox = New NORRARA.Visual.TextBox()
        Me.GetDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.GetReasonCodeBox = New NORRARA.Visual.TextBox()
        Me.GetValueBox = New NORRARA.Visual.TextBox()
        Me.GetMainTabs = New System.Windows.Forms.TabControl()
        Me.GetNotesTab = New System.Windows.Forms.TabPage()
        Me.GetNotesBox = New System.Windows.Forms.TextBox()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.GetDetailsBox = New System.Windows.Forms.TextBox()
        Me.GetCodeLabel = New System.Windows.Forms.Label()
        Me.GetKindHelpLink = New NORRARA.Visual.LinkLabel()
        Me.GetStatusCombo = New System.Windows.Forms.ComboBox()
        Me.GetBottomPanel = New System.Windows.Forms.GroupBox()
        Me.GetCloseButton = New NORRARA.Visual.ButtonFechar()
        Me.GetSaveButton = New NORRARA.Visual.ButtonGravar()
        Me.GetNewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.GetFirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.GetPreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.GetNextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.GetPrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.GetPrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockCheckBox = New NORRARA.Visual.ButtonBloquear()
        Me.StateFlag = New NORRARA.Visual.InfoFlag()
        Me.GetNumberLabel = New System.Windows.Forms.Label()
        Me.GetSearchLabel = New System.Windows.Forms.Label()
        Me.GetSearchLink = New NORRARA.Visual.LinkLabel()
        Me.GetNameLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.GetValueLabel = New System.Windows.Forms.Label()
        Me.GetStatusLabel = New System.Windows.Forms.Label()
        Me.GetRateLink = New NORRARA.Visual.LinkLabel()
        Me.GetTitleLabel = New System.Windows.Forms.Label()
        Me.GetMainTabs.SuspendLayout()
        Me.GetNotesTab.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.DetailsGroup.SuspendLayout()
        Me.GetBottomPanel.SuspendLayout()
        CType(Me.StateFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GetKindCombo
        '
        Me.GetKindCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetKindCombo.Location = New System.Drawing.Point(105, 127)
        Me.GetKindCombo.Name = "GetKindCombo"
        Me.GetKindCombo.Size = New System.Drawing.Size(82, 21)
        Me.GetKindCombo.TabIndex = 21
        '
        'GetKindNameBox
        '
        Me.GetKindNameBox.Location = New System.Drawing.Point(213, 104)
        Me.GetKindNameBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GetKindNameBox.MaxLength = 0
        Me.GetKindNameBox.Name = "GetKindNameBox"
        Me.GetKindNameBox.ReadOnly = True
        Me.GetKindNameBox.Size = New System.Drawing.Size(393, 20)
        Me.GetKindNameBox.TabIndex = 19
        Me.GetKindNameBox.TabStop = False
        '
        'GetKindSearchButton
        '
        Me.GetKindSearchButton.Location = New System.Drawing.Point(190, 104)
        Me.GetKindSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.GetKindSearchButton.Name = "GetKindSearchButton"
        Me.GetKindSearchButton.TabIndex = 18
        Me.GetKindSearchButton.TabStop = False
        '
        'GetNameBox
        '
        Me.GetNameBox.Location = New System.Drawing.Point(105, 58)
        Me.GetNameBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GetNameBox.MaxLength = 100
        Me.GetNameBox.Name = "GetNameBox"
        Me.GetNameBox.Size = New System.Drawing.Size(501, 20)
        Me.GetNameBox.TabIndex = 11
        '
        'AmountBox
        '
        Me.AmountBox.Location = New System.Drawing.Point(105, 35)
        Me.AmountBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.AmountBox.MaxLength = 10
        Me.AmountBox.Name = "AmountBox"
        Me.AmountBox.Size = New System.Drawing.Size(82, 20)
        Me.AmountBox.TabIndex = 4
        Me.AmountBox.TipoDados = NORRARA.Visual.TiposDados.[Short]
        '
        'GetActiveRadio
        '
        Me.GetActiveRadio.AutoSize = True
        Me.GetActiveRadio.Checked = True
        Me.GetActiveRadio.Location = New System.Drawing.Point(484, 35)
        Me.GetActiveRadio.Name = "GetActiveRadio"
        Me.GetActiveRadio.Size = New System.Drawing.Size(54, 17)
        Me.GetActiveRadio.TabIndex = 8
        Me.GetActiveRadio.TabStop = True
        Me.GetActiveRadio.Text = "Classe 1"
        Me.GetActiveRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GetInactiveRadio
        '
        Me.GetInactiveRadio.AutoSize = True
        Me.GetInactiveRadio.Location = New System.Drawing.Point(544, 35)
        Me.GetInactiveRadio.Name = "GetInactiveRadio"
        Me.GetInactiveRadio.Size = New System.Drawing.Size(62, 17)
        Me.GetInactiveRadio.TabIndex = 9
        Me.GetInactiveRadio.TabStop = True
        Me.GetInactiveRadio.Text = "Classe 2"
        Me.GetInactiveRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GetPersonNameBox
        '
        Me.GetPersonNameBox.Location = New System.Drawing.Point(213, 81)
        Me.GetPersonNameBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GetPersonNameBox.MaxLength = 0
        Me.GetPersonNameBox.Name = "GetPersonNameBox"
        Me.GetPersonNameBox.ReadOnly = True
        Me.GetPersonNameBox.Size = New System.Drawing.Size(393, 20)
        Me.GetPersonNameBox.TabIndex = 15
        Me.GetPersonNameBox.TabStop = False
        '
        'GetPersonSearchButton
        '
        Me.GetPersonSearchButton.Location = New System.Drawing.Point(190, 80)
        Me.GetPersonSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.GetPersonSearchButton.Name = "GetPersonSearchButton"
        Me.GetPersonSearchButton.TabIndex = 14
        Me.GetPersonSearchButton.TabStop = False
        '
        'GetPersonCodeBox
        '
        Me.GetPersonCodeBox.Location = New System.Drawing.Point(105, 81)
        Me.GetPersonCodeBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GetPersonCodeBox.MaxLength = 10
        Me.GetPersonCodeBox.Name = "GetPersonCodeBox"
        Me.GetPersonCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.GetPersonCodeBox.TabIndex = 13
        Me.GetPersonCodeBox.TipoDados = NORRARA.Visual.TiposDados.[Short]
        '
        'GetClientSearchButton
        '
        Me.GetClientSearchButton.Location = New System.Drawing.Point(190, 11)
        Me.GetClientSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.GetClientSearchButton.Name = "GetClientSearchButton"
        Me.GetClientSearchButton.TabIndex = 2
        Me.GetClientSearchButton.TabStop = False
        '
        'GetClientCodeBox
        '
        Me.GetClientCodeBox.Location = New System.Drawing.Point(105, 12)
        Me.GetClientCodeBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GetClientCodeBox.MaxLength = 10
        Me.GetClientCodeBox.Name = "GetClientCodeBox"
        Me.GetClientCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.GetClientCodeBox.TabIndex = 1
        Me.GetClientCodeBox.TipoDados = NORRARA.Visual.TiposDados.[Short]
        '
        'GetDateTimePicker
        '
        Me.GetDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.GetDateTimePicker.Location = New System.Drawing.Point(298, 35)
        Me.GetDateTimePicker.Name = "GetDateTimePicker"
        Me.GetDateTimePicker.Size = New System.Drawing.Size(82, 20)
        Me.GetDateTimePicker.TabIndex = 6
        '
        'GetReasonCodeBox
        '
        Me.GetReasonCodeBox.Location = New System.Drawing.Point(105, 104)
        Me.GetReasonCodeBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GetReasonCodeBox.MaxLength = 10
        Me.GetReasonCodeBox.Name = "GetReasonCodeBox"
        Me.GetReasonCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.GetReasonCodeBox.TabIndex = 17
        Me.GetReasonCodeBox.TipoDados = NORRARA.Visual.TiposDados.[Short]
        '
        'GetValueBox
        '
        Me.GetValueBox.Location = New System.Drawing.Point(437, 127)
        Me.GetValueBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GetValueBox.MaxLength = 20
        Me.GetValueBox.Name = "GetValueBox"
        Me.GetValueBox.Size = New System.Drawing.Size(169, 20)
        Me.GetValueBox.TabIndex = 23
        Me.GetValueBox.TipoDados = NORRARA.Visual.TiposDados.[Short]
        '
        'GetMainTabs
        '
        Me.GetMainTabs.Controls.Add(Me.GetNotesTab)
        Me.GetMainTabs.Controls.Add(Me.DetailsTab)
        Me.GetMainTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.GetMainTabs.Location = New System.Drawing.Point(6, 154)
        Me.GetMainTabs.Name = "GetMainTabs"
        Me.GetMainTabs.SelectedIndex = 1
        Me.GetMainTabs.Size = New System.Drawing.Size(604, 161)
        Me.GetMainTabs.TabIndex = 24
        '
        'GetNotesTab
        '
        Me.GetNotesTab.Controls.Add(Me.GetNotesBox)
        Me.GetNotesTab.Location = New System.Drawing.Point(4, 22)
        Me.GetNotesTab.Name = "GetNotesTab"
        Me.GetNotesTab.Size = New System.Drawing.Size(596, 135)
        Me.GetNotesTab.TabIndex = 0
        Me.GetNotesTab.Text = "Endereço [F5]"
        '
        'GetNotesBox
        '
        Me.GetNotesBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetNotesBox.Location = New System.Drawing.Point(0, 0)
        Me.GetNotesBox.MaxLength = 0
        Me.GetNotesBox.Multiline = True
        Me.GetNotesBox.Name = "GetNotesBox"
        Me.GetNotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GetNotesBox.Size = New System.Drawing.Size(596, 135)
        Me.GetNotesBox.TabIndex = 0
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.DetailsGroup)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 22)
        Me.DetailsTab.Name = "DetailsTab"
        Me.DetailsTab.Size = New System.Drawing.Size(596, 135)
        Me.DetailsTab.TabIndex = 1
        Me.DetailsTab.Text = "CNPJ..."
        '
        'DetailsGroup
        '
        Me.DetailsGroup.Controls.Add(Me.GetDetailsBox)
        Me.DetailsGroup.Controls.Add(Me.GetCodeLabel)
        Me.DetailsGroup.Controls.Add(Me.GetKindHelpLink)
        Me.DetailsGroup.Controls.Add(Me.GetStatusCombo)
        Me.DetailsGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailsGroup.Location = New System.Drawing.Point(0, 0)
        Me.DetailsGroup.Name = "DetailsGroup"
        Me.DetailsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.DetailsGroup.Size = New System.Drawing.Size(596, 135)
        Me.DetailsGroup.TabIndex = 0
        Me.DetailsGroup.TabStop = False
        '
        'GetDetailsBox
        '
        Me.GetDetailsBox.Location = New System.Drawing.Point(126, 42)
        Me.GetDetailsBox.MaxLength = 0
        Me.GetDetailsBox.Multiline = True
        Me.GetDetailsBox.Name = "GetDetailsBox"
        Me.GetDetailsBox.ReadOnly = True
        Me.GetDetailsBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GetDetailsBox.Size = New System.Drawing.Size(470, 87)
        Me.GetDetailsBox.TabIndex = 3
        Me.GetDetailsBox.TabStop = False
        '
        'GetCodeLabel
        '
        Me.GetCodeLabel.AutoSize = True
        Me.GetCodeLabel.Location = New System.Drawing.Point(13, 18)
        Me.GetCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeLabel.Name = "GetCodeLabel"
        Me.GetCodeLabel.Size = New System.Drawing.Size(110, 13)
        Me.GetCodeLabel.TabIndex = 0
        Me.GetCodeLabel.Text = "Estado Responsável:"
        Me.GetCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetKindHelpLink
        '
        Me.GetKindHelpLink.AutoSize = True
        Me.GetKindHelpLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetKindHelpLink.Location = New System.Drawing.Point(74, 45)
        Me.GetKindHelpLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetKindHelpLink.Name = "GetKindHelpLink"
        Me.GetKindHelpLink.Size = New System.Drawing.Size(49, 13)
        Me.GetKindHelpLink.TabIndex = 2
        Me.GetKindHelpLink.Text = "Maps..."
        Me.GetKindHelpLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetStatusCombo
        '
        Me.GetStatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetStatusCombo.Enabled = False
        Me.GetStatusCombo.Location = New System.Drawing.Point(126, 15)
        Me.GetStatusCombo.Name = "GetStatusCombo"
        Me.GetStatusCombo.Size = New System.Drawing.Size(470, 21)
        Me.GetStatusCombo.TabIndex = 1
        '
        'GetBottomPanel
        '
        Me.GetBottomPanel.Controls.Add(Me.GetCloseButton)
        Me.GetBottomPanel.Controls.Add(Me.GetSaveButton)
        Me.GetBottomPanel.Controls.Add(Me.GetNewButton)
        Me.GetBottomPanel.Controls.Add(Me.DeleteButton)
        Me.GetBottomPanel.Controls.Add(Me.GetFirstButton)
        Me.GetBottomPanel.Controls.Add(Me.GetPreviousButton)
        Me.GetBottomPanel.Controls.Add(Me.GetNextButton)
        Me.GetBottomPanel.Controls.Add(Me.LastButton)
        Me.GetBottomPanel.Controls.Add(Me.GetPrintButton)
        Me.GetBottomPanel.Controls.Add(Me.GetPrintPreviewButton)
        Me.GetBottomPanel.Controls.Add(Me.LockCheckBox)
        Me.GetBottomPanel.Controls.Add(Me.StateFlag)
        Me.GetBottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GetBottomPanel.Location = New System.Drawing.Point(0, 315)
        Me.GetBottomPanel.Name = "GetBottomPanel"
        Me.GetBottomPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.GetBottomPanel.Size = New System.Drawing.Size(615, 42)
        Me.GetBottomPanel.TabIndex = 25
        Me.GetBottomPanel.TabStop = False
        '
        'GetCloseButton
        '
        Me.GetCloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.GetCloseButton.Location = New System.Drawing.Point(549, 12)
        Me.GetCloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.GetCloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetCloseButton.Name = "GetCloseButton"
        Me.GetCloseButton.TabIndex = 10
        '
        'GetSaveButton
        '
        Me.GetSaveButton.Location = New System.Drawing.Point(423, 12)
        Me.GetSaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetSaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetSaveButton.Name = "GetSaveButton"
        Me.GetSaveButton.TabIndex = 8
        '
        'GetNewButton
        '
        Me.GetNewButton.Location = New System.Drawing.Point(360, 12)
        Me.GetNewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetNewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetNewButton.Name = "GetNewButton"
        Me.GetNewButton.TabIndex = 7
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(486, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.TabIndex = 9
        '
        'GetFirstButton
        '
        Me.GetFirstButton.Location = New System.Drawing.Point(6, 12)
        Me.GetFirstButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.GetFirstButton.Name = "GetFirstButton"
        Me.GetFirstButton.TabIndex = 0
        '
        'GetPreviousButton
        '
        Me.GetPreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.GetPreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetPreviousButton.Name = "GetPreviousButton"
        Me.GetPreviousButton.TabIndex = 1
        '
        'GetNextButton
        '
        Me.GetNextButton.Location = New System.Drawing.Point(60, 12)
        Me.GetNextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetNextButton.Name = "GetNextButton"
        Me.GetNextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = "LastButton"
        Me.LastButton.TabIndex = 3
        '
        'GetPrintButton
        '
        Me.GetPrintButton.Enabled = False
        Me.GetPrintButton.Location = New System.Drawing.Point(117, 12)
        Me.GetPrintButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.GetPrintButton.Name = "GetPrintButton"
        Me.GetPrintButton.TabIndex = 4
        '
        'GetPrintPreviewButton
        '
        Me.GetPrintPreviewButton.Enabled = False
        Me.GetPrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.GetPrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GetPrintPreviewButton.Name = "GetPrintPreviewButton"
        Me.GetPrintPreviewButton.TabIndex = 5
        '
        'LockCheckBox
        '
        Me.LockCheckBox.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockCheckBox.Location = New System.Drawing.Point(171, 12)
        Me.LockCheckBox.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockCheckBox.Name = "LockCheckBox"
        Me.LockCheckBox.TabIndex = 6
        Me.LockCheckBox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StateFlag
        '
        Me.StateFlag.Location = New System.Drawing.Point(198, 12)
        Me.StateFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StateFlag.Name = "StateFlag"
        Me.StateFlag.TabIndex = 32
        Me.StateFlag.TabStop = False
        '
        'GetNumberLabel
        '
        Me.GetNumberLabel.AutoSize = True
        Me.GetNumberLabel.Location = New System.Drawing.Point(57, 130)
        Me.GetNumberLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetNumberLabel.Name = "GetNumberLabel"
        Me.GetNumberLabel.Size = New System.Drawing.Size(45, 13)
        Me.GetNumberLabel.TabIndex = 20
        Me.GetNumberLabel.Text = "Cadastro:"
        Me.GetNumberLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetSearchLabel
        '
        Me.GetSearchLabel.AutoSize = True
        Me.GetSearchLabel.Location = New System.Drawing.Point(277, 130)
        Me.GetSearchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetSearchLabel.Name = "GetSearchLabel"
        Me.GetSearchLabel.Size = New System.Drawing.Size(157, 13)
        Me.GetSearchLabel.TabIndex = 22
        Me.GetSearchLabel.Text = "Data de Nascimento/Criação:"
        Me.GetSearchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetSearchLink
        '
        Me.GetSearchLink.AutoSize = True
        Me.GetSearchLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetSearchLink.Location = New System.Drawing.Point(22, 107)
        Me.GetSearchLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetSearchLink.Name = "GetSearchLink"
        Me.GetSearchLink.Size = New System.Drawing.Size(80, 13)
        Me.GetSearchLink.TabIndex = 16
        Me.GetSearchLink.Text = "Complemento:"
        Me.GetSearchLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetNameLabel
        '
        Me.GetNameLabel.AutoSize = True
        Me.GetNameLabel.Location = New System.Drawing.Point(41, 61)
        Me.GetNameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetNameLabel.Name = "GetNameLabel"
        Me.GetNameLabel.Size = New System.Drawing.Size(61, 13)
        Me.GetNameLabel.TabIndex = 10
        Me.GetNameLabel.Text = "Código Folha:"
        Me.GetNameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(71, 37)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = "DateLabel"
        Me.DateLabel.Size = New System.Drawing.Size(31, 13)
        Me.DateLabel.TabIndex = 3
        Me.DateLabel.Text = "Sigla:"
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetValueLabel
        '
        Me.GetValueLabel.AutoSize = True
        Me.GetValueLabel.Location = New System.Drawing.Point(383, 37)
        Me.GetValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetValueLabel.Name = "GetValueLabel"
        Me.GetValueLabel.Size = New System.Drawing.Size(98, 13)
        Me.GetValueLabel.TabIndex = 7
        Me.GetValueLabel.Text = "Data de Nascimento:"
        Me.GetValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetStatusLabel
        '
        Me.GetStatusLabel.AutoSize = True
        Me.GetStatusLabel.Location = New System.Drawing.Point(195, 38)
        Me.GetStatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetStatusLabel.Name = "GetStatusLabel"
        Me.GetStatusLabel.Size = New System.Drawing.Size(100, 13)
        Me.GetStatusLabel.TabIndex = 5
        Me.GetStatusLabel.Text = "Tipo de Predominância:"
        Me.GetStatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetRateLink
        '
        Me.GetRateLink.AutoSize = True
        Me.GetRateLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetRateLink.Location = New System.Drawing.Point(67, 84)
        Me.GetRateLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetRateLink.Name = "GetRateLink"
        Me.GetRateLink.Size = New System.Drawing.Size(35, 13)
        Me.GetRateLink.TabIndex = 12
        Me.GetRateLink.Text = "Local:"
        Me.GetRateLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetTitleLabel
        '
        Me.GetTitleLabel.AutoSize = True
        Me.GetTitleLabel.Location = New System.Drawing.Point(62, 15)
        Me.GetTitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetTitleLabel.Name = "GetTitleLabel"
        Me.GetTitleLabel.Size = New System.Drawing.Size(40, 13)
        Me.GetTitleLabel.TabIndex = 0
        Me.GetTitleLabel.Text = "Nome:"
        Me.GetTitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordEditForm10
        '
        Me.AutoSize = False
        Me.ClientSize = New System.Drawing.Size(615, 357)
        Me.Controls.Add(Me.GetKindCombo)
        Me.Controls.Add(Me.GetKindNameBox)
        Me.Controls.Add(Me.GetKindSearchButton)
        Me.Controls.Add(Me.GetNameBox)
        Me.Controls.Add(Me.AmountBox)
        Me.Controls.Add(Me.GetActiveRadio)
        Me.Controls.Add(Me.GetInactiveRadio)
        Me.Controls.Add(Me.GetPersonNameBox)
        Me.Controls.Add(Me.GetPersonSearchButton)
        Me.Controls.Add(Me.GetPersonCodeBox)
        Me.Controls.Add(Me.GetClientSearchButton)
        Me.Controls.Add(Me.GetClientCodeBox)
        Me.Controls.Add(Me.GetDateTimePicker)
        Me.Controls.Add(Me.GetReasonCodeBox)
        Me.Controls.Add(Me.GetValueBox)
        Me.Controls.Add(Me.GetMainTabs)
        Me.Controls.Add(Me.GetBottomPanel)
        Me.Controls.Add(Me.GetNumberLabel)
        Me.Controls.Add(Me.GetSearchLabel)
        Me.Controls.Add(Me.GetSearchLink)
        Me.Controls.Add(Me.GetNameLabel)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.GetValueLabel)
        Me.Controls.Add(Me.GetStatusLabel)
        Me.Controls.Add(Me.GetRateLink)
        Me.Controls.Add(Me.GetTitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "RecordEditForm10"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consultas...Ã’rgãos"
        Me.GetMainTabs.ResumeLayout(False)
        Me.GetNotesTab.ResumeLayout(False)
        Me.GetNotesTab.PerformLayout()
        Me.DetailsTab.ResumeLayout(False)
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        Me.GetBottomPanel.ResumeLayout(False)
        Me.GetBottomPanel.PerformLayout()
        CType(Me.StateFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
