<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodeRegistrationForm
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limparesquecimentos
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
    'Pode ser modificado utilizando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CodeRegistrationForm))
        Me.HelpTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GetInputGroup = New System.Windows.Forms.GroupBox()
        Me.GetStatusPictureBox = New System.Windows.Forms.PictureBox()
        Me.GetCurrentNameBox = New System.Windows.Forms.TextBox()
        Me.GetCurrentCodeBox = New System.Windows.Forms.TextBox()
        Me.GetCodeInput = New NORRARA.Visual.TextBox()
        Me.CurrentCodeLabel = New System.Windows.Forms.Label()
        Me.GetCodeLabel = New System.Windows.Forms.Label()
        Me.GetCurrentNameLabel = New System.Windows.Forms.Label()
        Me.GetQuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.GetLookupNameBox = New System.Windows.Forms.TextBox()
        Me.GetLookupCodeInput = New NORRARA.Visual.TextBox()
        Me.NewRecordGroup = New System.Windows.Forms.GroupBox()
        Me.GetExistingNameBox = New System.Windows.Forms.TextBox()
        Me.GetNewNameBox = New System.Windows.Forms.TextBox()
        Me.GetNewCodeInput = New NORRARA.Visual.TextBox()
        Me.GetExistingNameLabel = New System.Windows.Forms.Label()
        Me.GetValidationLabel = New System.Windows.Forms.Label()
        Me.GetNewNameLabel = New System.Windows.Forms.Label()
        Me.GetNewCodeCaptionLabel = New System.Windows.Forms.Label()
        Me.GetButtonPanel = New System.Windows.Forms.GroupBox()
        Me.GetCloseButton = New NORRARA.Visual.ButtonFechar()
        Me.GetSaveButton = New System.Windows.Forms.Button()
        Me.GetIntroLabel = New System.Windows.Forms.Label()
        Me.GetHelpLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.GetInputGroup.SuspendLayout()
        CType(Me.GetStatusPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NewRecordGroup.SuspendLayout()
        Me.GetButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'GetInputGroup
        '
        Me.GetInputGroup.Controls.Add(Me.GetStatusPictureBox)
        Me.GetInputGroup.Controls.Add(Me.GetCurrentNameBox)
        Me.GetInputGroup.Controls.Add(Me.GetCurrentCodeBox)
        Me.GetInputGroup.Controls.Add(Me.GetCodeInput)
        Me.GetInputGroup.Controls.Add(Me.CurrentCodeLabel)
        Me.GetInputGroup.Controls.Add(Me.GetCodeLabel)
        Me.GetInputGroup.Controls.Add(Me.GetCurrentNameLabel)
        Me.GetInputGroup.Location = New System.Drawing.Point(6, 219)
        Me.GetInputGroup.Name = "GetInputGroup"
        Me.GetInputGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.GetInputGroup.Size = New System.Drawing.Size(568, 92)
        Me.GetInputGroup.TabIndex = 5
        Me.GetInputGroup.TabStop = False
        Me.GetInputGroup.Text = StringResources.GetCachedString(1277078786)
        '
        'GetStatusPictureBox
        '
        Me.GetStatusPictureBox.Location = New System.Drawing.Point(407, 38)
        Me.GetStatusPictureBox.Name = "GetStatusPictureBox"
        Me.GetStatusPictureBox.Size = New System.Drawing.Size(52, 37)
        Me.GetStatusPictureBox.TabIndex = 77
        Me.GetStatusPictureBox.TabStop = False
        '
        'GetCurrentNameBox
        '
        Me.GetCurrentNameBox.Location = New System.Drawing.Point(129, 59)
        Me.GetCurrentNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetCurrentNameBox.MaxLength = 0
        Me.GetCurrentNameBox.Name = "GetCurrentNameBox"
        Me.GetCurrentNameBox.ReadOnly = True
        Me.GetCurrentNameBox.Size = New System.Drawing.Size(274, 20)
        Me.GetCurrentNameBox.TabIndex = 5
        Me.GetCurrentNameBox.TabStop = False
        '
        'GetCurrentCodeBox
        '
        Me.GetCurrentCodeBox.Location = New System.Drawing.Point(129, 38)
        Me.GetCurrentCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetCurrentCodeBox.MaxLength = 0
        Me.GetCurrentCodeBox.Name = "GetCurrentCodeBox"
        Me.GetCurrentCodeBox.ReadOnly = True
        Me.GetCurrentCodeBox.Size = New System.Drawing.Size(274, 20)
        Me.GetCurrentCodeBox.TabIndex = 3
        Me.GetCurrentCodeBox.TabStop = False
        '
        'GetCodeInput
        '
        Me.GetCodeInput.CaracterEspecialPermitir = ""
        Me.GetCodeInput.Location = New System.Drawing.Point(129, 16)
        Me.GetCodeInput.Margin = New System.Windows.Forms.Padding(1)
        Me.GetCodeInput.MaxLength = 10
        Me.GetCodeInput.Name = "GetCodeInput"
        Me.GetCodeInput.Size = New System.Drawing.Size(82, 20)
        Me.GetCodeInput.TabIndex = 1
        Me.GetCodeInput.TipoDados = NORRARA.Visual.TiposDados.String
        '
        'CurrentCodeLabel
        '
        Me.CurrentCodeLabel.AutoSize = True
        Me.CurrentCodeLabel.Location = New System.Drawing.Point(30, 62)
        Me.CurrentCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CurrentCodeLabel.Name = "CurrentCodeLabel"
        Me.CurrentCodeLabel.Size = New System.Drawing.Size(96, 13)
        Me.CurrentCodeLabel.TabIndex = 4
        Me.CurrentCodeLabel.Text = StringResources.GetCachedString(1276911033)
        Me.CurrentCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetCodeLabel
        '
        Me.GetCodeLabel.AutoSize = True
        Me.GetCodeLabel.Location = New System.Drawing.Point(38, 19)
        Me.GetCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeLabel.Name = "GetCodeLabel"
        Me.GetCodeLabel.Size = New System.Drawing.Size(88, 13)
        Me.GetCodeLabel.TabIndex = 0
        Me.GetCodeLabel.Text = StringResources.GetCachedString(1276909779)
        Me.GetCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetCurrentNameLabel
        '
        Me.GetCurrentNameLabel.AutoSize = True
        Me.GetCurrentNameLabel.Location = New System.Drawing.Point(27, 41)
        Me.GetCurrentNameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCurrentNameLabel.Name = "GetCurrentNameLabel"
        Me.GetCurrentNameLabel.Size = New System.Drawing.Size(99, 13)
        Me.GetCurrentNameLabel.TabIndex = 2
        Me.GetCurrentNameLabel.Text = StringResources.GetCachedString(1277078248)
        Me.GetCurrentNameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetQuickSearchButton
        '
        Me.GetQuickSearchButton.Location = New System.Drawing.Point(218, 194)
        Me.GetQuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.GetQuickSearchButton.Name = "GetQuickSearchButton"
        Me.GetQuickSearchButton.TabIndex = 3
        Me.GetQuickSearchButton.TabStop = False
        '
        'GetLookupNameBox
        '
        Me.GetLookupNameBox.Location = New System.Drawing.Point(240, 195)
        Me.GetLookupNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetLookupNameBox.MaxLength = 0
        Me.GetLookupNameBox.Name = "GetLookupNameBox"
        Me.GetLookupNameBox.ReadOnly = True
        Me.GetLookupNameBox.Size = New System.Drawing.Size(329, 20)
        Me.GetLookupNameBox.TabIndex = 4
        Me.GetLookupNameBox.TabStop = False
        '
        'GetLookupCodeInput
        '
        Me.GetLookupCodeInput.CaracterEspecialPermitir = ""
        Me.GetLookupCodeInput.Location = New System.Drawing.Point(135, 195)
        Me.GetLookupCodeInput.Margin = New System.Windows.Forms.Padding(1)
        Me.GetLookupCodeInput.MaxLength = 10
        Me.GetLookupCodeInput.Name = "GetLookupCodeInput"
        Me.GetLookupCodeInput.Size = New System.Drawing.Size(82, 20)
        Me.GetLookupCodeInput.TabIndex = 2
        Me.GetLookupCodeInput.TipoDados = NORRARA.Visual.TiposDados.String
        '
        'NewRecordGroup
        '
        Me.NewRecordGroup.Controls.Add(Me.GetExistingNameBox)
        Me.NewRecordGroup.Controls.Add(Me.GetNewNameBox)
        Me.NewRecordGroup.Controls.Add(Me.GetNewCodeInput)
        Me.NewRecordGroup.Controls.Add(Me.GetExistingNameLabel)
        Me.NewRecordGroup.Controls.Add(Me.GetValidationLabel)
        Me.NewRecordGroup.Controls.Add(Me.GetNewNameLabel)
        Me.NewRecordGroup.Controls.Add(Me.GetNewCodeCaptionLabel)
        Me.NewRecordGroup.Location = New System.Drawing.Point(6, 317)
        Me.NewRecordGroup.Name = "NewRecordGroup"
        Me.NewRecordGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.NewRecordGroup.Size = New System.Drawing.Size(568, 94)
        Me.NewRecordGroup.TabIndex = 6
        Me.NewRecordGroup.TabStop = False
        Me.NewRecordGroup.Text = StringResources.GetCachedString(1277078230)
        '
        'GetExistingNameBox
        '
        Me.GetExistingNameBox.Location = New System.Drawing.Point(129, 61)
        Me.GetExistingNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetExistingNameBox.MaxLength = 0
        Me.GetExistingNameBox.Name = "GetExistingNameBox"
        Me.GetExistingNameBox.ReadOnly = True
        Me.GetExistingNameBox.Size = New System.Drawing.Size(274, 20)
        Me.GetExistingNameBox.TabIndex = 6
        Me.GetExistingNameBox.TabStop = False
        '
        'GetNewNameBox
        '
        Me.GetNewNameBox.Location = New System.Drawing.Point(129, 40)
        Me.GetNewNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetNewNameBox.MaxLength = 40
        Me.GetNewNameBox.Name = "GetNewNameBox"
        Me.GetNewNameBox.Size = New System.Drawing.Size(274, 20)
        Me.GetNewNameBox.TabIndex = 4
        '
        'GetNewCodeInput
        '
        Me.GetNewCodeInput.CaracterEspecialPermitir = ""
        Me.GetNewCodeInput.Location = New System.Drawing.Point(129, 18)
        Me.GetNewCodeInput.Margin = New System.Windows.Forms.Padding(1)
        Me.GetNewCodeInput.MaxLength = 10
        Me.GetNewCodeInput.Name = "GetNewCodeInput"
        Me.GetNewCodeInput.Size = New System.Drawing.Size(82, 20)
        Me.GetNewCodeInput.TabIndex = 1
        Me.GetNewCodeInput.TipoDados = NORRARA.Visual.TiposDados.String
        '
        'GetExistingNameLabel
        '
        Me.GetExistingNameLabel.AutoSize = True
        Me.GetExistingNameLabel.Location = New System.Drawing.Point(30, 64)
        Me.GetExistingNameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetExistingNameLabel.Name = "GetExistingNameLabel"
        Me.GetExistingNameLabel.Size = New System.Drawing.Size(96, 13)
        Me.GetExistingNameLabel.TabIndex = 5
        Me.GetExistingNameLabel.Text = StringResources.GetCachedString(1276911033)
        Me.GetExistingNameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetValidationLabel
        '
        Me.GetValidationLabel.AutoSize = True
        Me.GetValidationLabel.ForeColor = System.Drawing.Color.Red
        Me.GetValidationLabel.Location = New System.Drawing.Point(212, 21)
        Me.GetValidationLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetValidationLabel.Name = "GetValidationLabel"
        Me.GetValidationLabel.Size = New System.Drawing.Size(250, 13)
        Me.GetValidationLabel.TabIndex = 2
        Me.GetValidationLabel.Text = StringResources.GetCachedString(1277078092)
        '
        'GetNewNameLabel
        '
        Me.GetNewNameLabel.AutoSize = True
        Me.GetNewNameLabel.Location = New System.Drawing.Point(27, 43)
        Me.GetNewNameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetNewNameLabel.Name = "GetNewNameLabel"
        Me.GetNewNameLabel.Size = New System.Drawing.Size(99, 13)
        Me.GetNewNameLabel.TabIndex = 3
        Me.GetNewNameLabel.Text = StringResources.GetCachedString(1277078248)
        Me.GetNewNameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetNewCodeCaptionLabel
        '
        Me.GetNewCodeCaptionLabel.AutoSize = True
        Me.GetNewCodeCaptionLabel.Location = New System.Drawing.Point(38, 21)
        Me.GetNewCodeCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetNewCodeCaptionLabel.Name = "GetNewCodeCaptionLabel"
        Me.GetNewCodeCaptionLabel.Size = New System.Drawing.Size(88, 13)
        Me.GetNewCodeCaptionLabel.TabIndex = 0
        Me.GetNewCodeCaptionLabel.Text = StringResources.GetCachedString(1276909779)
        Me.GetNewCodeCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetButtonPanel
        '
        Me.GetButtonPanel.Controls.Add(Me.GetCloseButton)
        Me.GetButtonPanel.Controls.Add(Me.GetSaveButton)
        Me.GetButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GetButtonPanel.Location = New System.Drawing.Point(0, 417)
        Me.GetButtonPanel.Name = "GetButtonPanel"
        Me.GetButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.GetButtonPanel.Size = New System.Drawing.Size(579, 42)
        Me.GetButtonPanel.TabIndex = 7
        Me.GetButtonPanel.TabStop = False
        '
        'GetCloseButton
        '
        Me.GetCloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.GetCloseButton.Location = New System.Drawing.Point(514, 12)
        Me.GetCloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetCloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetCloseButton.Name = "GetCloseButton"
        Me.GetCloseButton.TabIndex = 1
        '
        'GetSaveButton
        '
        Me.GetSaveButton.AutoSize = True
        Me.GetSaveButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GetSaveButton.Location = New System.Drawing.Point(451, 12)
        Me.GetSaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetSaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetSaveButton.Name = "GetSaveButton"
        Me.GetSaveButton.Size = New System.Drawing.Size(60, 24)
        Me.GetSaveButton.TabIndex = 0
        Me.GetSaveButton.Text = StringResources.GetCachedString(1277078479)
        '
        'GetIntroLabel
        '
        Me.GetIntroLabel.Location = New System.Drawing.Point(12, 9)
        Me.GetIntroLabel.Name = "GetIntroLabel"
        Me.GetIntroLabel.Size = New System.Drawing.Size(555, 173)
        Me.GetIntroLabel.TabIndex = 0
        Me.GetIntroLabel.Text = resources.GetString("GetIntroLabel.Text")
        '
        'GetHelpLinkLabel
        '
        Me.GetHelpLinkLabel.AutoSize = True
        Me.GetHelpLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetHelpLinkLabel.Location = New System.Drawing.Point(95, 198)
        Me.GetHelpLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetHelpLinkLabel.Name = "GetHelpLinkLabel"
        Me.GetHelpLinkLabel.Size = New System.Drawing.Size(39, 13)
        Me.GetHelpLinkLabel.TabIndex = 1
        Me.GetHelpLinkLabel.Text = StringResources.GetCachedString(1276829666)
        Me.GetHelpLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeRegistrationForm
        '
        Me.ClientSize = New System.Drawing.Size(579, 459)
        Me.Controls.Add(Me.GetInputGroup)
        Me.Controls.Add(Me.GetQuickSearchButton)
        Me.Controls.Add(Me.GetLookupNameBox)
        Me.Controls.Add(Me.GetLookupCodeInput)
        Me.Controls.Add(Me.NewRecordGroup)
        Me.Controls.Add(Me.GetButtonPanel)
        Me.Controls.Add(Me.GetHelpLinkLabel)
        Me.Controls.Add(Me.GetIntroLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CodeRegistrationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mudança de EMPRESA"
        Me.GetInputGroup.ResumeLayout(False)
        Me.GetInputGroup.PerformLayout()
        CType(Me.GetStatusPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NewRecordGroup.ResumeLayout(False)
        Me.NewRecordGroup.PerformLayout()
        Me.GetButtonPanel.ResumeLayout(False)
        Me.GetButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HelpTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents GetCurrentNameBox As System.Windows.Forms.TextBox
    Friend WithEvents GetCurrentCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents GetCodeInput As NORRARA.Visual.TextBox
    Friend WithEvents CurrentCodeLabel As System.Windows.Forms.Label
    Friend WithEvents GetCodeLabel As System.Windows.Forms.Label
    Friend WithEvents GetCurrentNameLabel As System.Windows.Forms.Label
    Friend WithEvents GetInputGroup As System.Windows.Forms.GroupBox
    Friend WithEvents GetQuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetLookupNameBox As System.Windows.Forms.TextBox
    Friend WithEvents GetLookupCodeInput As NORRARA.Visual.TextBox
    Friend WithEvents GetExistingNameBox As System.Windows.Forms.TextBox
    Friend WithEvents GetNewNameBox As System.Windows.Forms.TextBox
    Friend WithEvents GetNewCodeInput As NORRARA.Visual.TextBox
    Friend WithEvents GetExistingNameLabel As System.Windows.Forms.Label
    Friend WithEvents GetValidationLabel As System.Windows.Forms.Label
    Friend WithEvents GetNewNameLabel As System.Windows.Forms.Label
    Friend WithEvents GetNewCodeCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents NewRecordGroup As System.Windows.Forms.GroupBox
    Friend WithEvents GetCloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GetSaveButton As System.Windows.Forms.Button
    Friend WithEvents GetButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents GetIntroLabel As System.Windows.Forms.Label
    Friend WithEvents GetHelpLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents GetStatusPictureBox As System.Windows.Forms.PictureBox
End Class
