<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditor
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditor))
        Me.HintTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.OwnerCodeBox = New NORRARA.Visual.TextBox()
        Me.OwnerLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.OwnerNameBox = New System.Windows.Forms.TextBox()
        Me.RecordIdBox = New System.Windows.Forms.TextBox()
        Me.SecondaryNameBox = New System.Windows.Forms.TextBox()
        Me.SecondaryLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondaryCodeBox = New NORRARA.Visual.TextBox()
        Me.TitleBox = New System.Windows.Forms.TextBox()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.ValueBox = New NORRARA.Visual.TextBox()
        Me.PrimaryLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.PrimaryCodeBox = New NORRARA.Visual.TextBox()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ActionsPanel = New System.Windows.Forms.GroupBox()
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
        Me.OwnerLink = New NORRARA.Visual.LinkLabel()
        Me.RecordIdLabel = New System.Windows.Forms.Label()
        Me.SecondaryLink = New NORRARA.Visual.LinkLabel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ValueLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.EndDateLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.ActionsPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OwnerCodeBox
        '
        Me.OwnerCodeBox.CaracterEspecialPermitir = ""
        Me.OwnerCodeBox.Location = New System.Drawing.Point(114, 75)
        Me.OwnerCodeBox.MaxLength = 10
        Me.OwnerCodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.OwnerCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.OwnerCodeBox.TabIndex = 7
        Me.OwnerCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'OwnerLookupButton
        '
        Me.OwnerLookupButton.Location = New System.Drawing.Point(198, 75)
        Me.OwnerLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.OwnerLookupButton.Name = StringResources.GetCachedString(1276823203)
        Me.OwnerLookupButton.TabIndex = 8
        Me.OwnerLookupButton.TabStop = False
        '
        'OwnerNameBox
        '
        Me.OwnerNameBox.Location = New System.Drawing.Point(219, 75)
        Me.OwnerNameBox.MaxLength = 0
        Me.OwnerNameBox.Name = StringResources.GetCachedString(1276823226)
        Me.OwnerNameBox.ReadOnly = True
        Me.OwnerNameBox.Size = New System.Drawing.Size(394, 20)
        Me.OwnerNameBox.TabIndex = 9
        Me.OwnerNameBox.TabStop = False
        '
        'RecordIdBox
        '
        Me.RecordIdBox.Location = New System.Drawing.Point(528, 12)
        Me.RecordIdBox.MaxLength = 10
        Me.RecordIdBox.Name = StringResources.GetCachedString(1276824245)
        Me.RecordIdBox.ReadOnly = True
        Me.RecordIdBox.Size = New System.Drawing.Size(85, 20)
        Me.RecordIdBox.TabIndex = 2
        Me.RecordIdBox.TabStop = False
        Me.RecordIdBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SecondaryNameBox
        '
        Me.SecondaryNameBox.Location = New System.Drawing.Point(219, 54)
        Me.SecondaryNameBox.MaxLength = 0
        Me.SecondaryNameBox.Name = StringResources.GetCachedString(1276824201)
        Me.SecondaryNameBox.ReadOnly = True
        Me.SecondaryNameBox.Size = New System.Drawing.Size(394, 20)
        Me.SecondaryNameBox.TabIndex = 6
        Me.SecondaryNameBox.TabStop = False
        '
        'SecondaryLookupButton
        '
        Me.SecondaryLookupButton.Location = New System.Drawing.Point(198, 54)
        Me.SecondaryLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryLookupButton.Name = StringResources.GetCachedString(1276824220)
        Me.SecondaryLookupButton.TabIndex = 5
        Me.SecondaryLookupButton.TabStop = False
        '
        'SecondaryCodeBox
        '
        Me.SecondaryCodeBox.CaracterEspecialPermitir = ""
        Me.SecondaryCodeBox.Location = New System.Drawing.Point(114, 54)
        Me.SecondaryCodeBox.MaxLength = 10
        Me.SecondaryCodeBox.Name = StringResources.GetCachedString(1276824307)
        Me.SecondaryCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondaryCodeBox.TabIndex = 4
        Me.SecondaryCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'TitleBox
        '
        Me.TitleBox.Location = New System.Drawing.Point(114, 33)
        Me.TitleBox.MaxLength = 40
        Me.TitleBox.Name = StringResources.GetCachedString(1276819506)
        Me.TitleBox.Size = New System.Drawing.Size(499, 20)
        Me.TitleBox.TabIndex = 3
        '
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(114, 117)
        Me.StatusCombo.Name = StringResources.GetCachedString(1276821538)
        Me.StatusCombo.Size = New System.Drawing.Size(289, 21)
        Me.StatusCombo.TabIndex = 13
        '
        'ValueBox
        '
        Me.ValueBox.CaracterEspecialPermitir = ""
        Me.ValueBox.Location = New System.Drawing.Point(531, 96)
        Me.ValueBox.MaxLength = 10
        Me.ValueBox.Name = StringResources.GetCachedString(1276824258)
        Me.ValueBox.Size = New System.Drawing.Size(82, 20)
        Me.ValueBox.TabIndex = 12
        Me.ValueBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'PrimaryLookupButton
        '
        Me.PrimaryLookupButton.Location = New System.Drawing.Point(198, 12)
        Me.PrimaryLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PrimaryLookupButton.Name = StringResources.GetCachedString(1276821509)
        Me.PrimaryLookupButton.TabIndex = 1
        Me.PrimaryLookupButton.TabStop = False
        '
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(114, 144)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(499, 124)
        Me.NotesBox.TabIndex = 15
        '
        'PrimaryCodeBox
        '
        Me.PrimaryCodeBox.CaracterEspecialPermitir = ""
        Me.PrimaryCodeBox.Location = New System.Drawing.Point(114, 12)
        Me.PrimaryCodeBox.MaxLength = 10
        Me.PrimaryCodeBox.Name = StringResources.GetCachedString(1276819457)
        Me.PrimaryCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.PrimaryCodeBox.TabIndex = 0
        Me.PrimaryCodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(321, 96)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 11
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(114, 96)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 10
        '
        'ActionsPanel
        '
        Me.ActionsPanel.Controls.Add(Me.CloseButton)
        Me.ActionsPanel.Controls.Add(Me.SaveButton)
        Me.ActionsPanel.Controls.Add(Me.NewButton)
        Me.ActionsPanel.Controls.Add(Me.DeleteButton)
        Me.ActionsPanel.Controls.Add(Me.FirstButton)
        Me.ActionsPanel.Controls.Add(Me.PreviousButton)
        Me.ActionsPanel.Controls.Add(Me.NextButton)
        Me.ActionsPanel.Controls.Add(Me.LastButton)
        Me.ActionsPanel.Controls.Add(Me.PrintButton)
        Me.ActionsPanel.Controls.Add(Me.PrintPreviewButton)
        Me.ActionsPanel.Controls.Add(Me.LockButton)
        Me.ActionsPanel.Controls.Add(Me.StatusFlag)
        Me.ActionsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionsPanel.Location = New System.Drawing.Point(0, 274)
        Me.ActionsPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ActionsPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ActionsPanel.Size = New System.Drawing.Size(616, 42)
        Me.ActionsPanel.TabIndex = 16
        Me.ActionsPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(551, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 27
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(425, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 25
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(362, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 24
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(488, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 26
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 17
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 18
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 19
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 20
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 21
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 22
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 23
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 28
        Me.StatusFlag.TabStop = False
        '
        'OwnerLink
        '
        Me.OwnerLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.OwnerLink.Location = New System.Drawing.Point(12, 75)
        Me.OwnerLink.Margin = New System.Windows.Forms.Padding(0)
        Me.OwnerLink.Name = StringResources.GetCachedString(1276823151)
        Me.OwnerLink.Size = New System.Drawing.Size(97, 19)
        Me.OwnerLink.TabIndex = 37
        Me.OwnerLink.Text = StringResources.GetCachedString(1276824269)
        Me.OwnerLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordIdLabel
        '
        Me.RecordIdLabel.Location = New System.Drawing.Point(393, 12)
        Me.RecordIdLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RecordIdLabel.Name = StringResources.GetCachedString(1276824098)
        Me.RecordIdLabel.Size = New System.Drawing.Size(130, 19)
        Me.RecordIdLabel.TabIndex = 36
        Me.RecordIdLabel.Text = StringResources.GetCachedString(1276824118)
        Me.RecordIdLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondaryLink
        '
        Me.SecondaryLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.SecondaryLink.Location = New System.Drawing.Point(42, 54)
        Me.SecondaryLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryLink.Name = StringResources.GetCachedString(1276824086)
        Me.SecondaryLink.Size = New System.Drawing.Size(67, 19)
        Me.SecondaryLink.TabIndex = 35
        Me.SecondaryLink.Text = StringResources.GetCachedString(1276824161)
        Me.SecondaryLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(42, 33)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1276819582)
        Me.TitleLabel.Size = New System.Drawing.Size(67, 19)
        Me.TitleLabel.TabIndex = 34
        Me.TitleLabel.Text = StringResources.GetCachedString(1276819533)
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.Location = New System.Drawing.Point(36, 117)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = StringResources.GetCachedString(1276821790)
        Me.StatusLabel.Size = New System.Drawing.Size(73, 19)
        Me.StatusLabel.TabIndex = 33
        Me.StatusLabel.Text = StringResources.GetCachedString(1276821868)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ValueLabel
        '
        Me.ValueLabel.Location = New System.Drawing.Point(453, 96)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueLabel.Name = StringResources.GetCachedString(1276824179)
        Me.ValueLabel.Size = New System.Drawing.Size(73, 19)
        Me.ValueLabel.TabIndex = 32
        Me.ValueLabel.Text = StringResources.GetCachedString(1276824130)
        Me.ValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartDateLabel
        '
        Me.StartDateLabel.Location = New System.Drawing.Point(51, 96)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = StringResources.GetCachedString(1276822351)
        Me.StartDateLabel.Size = New System.Drawing.Size(58, 19)
        Me.StartDateLabel.TabIndex = 31
        Me.StartDateLabel.Text = StringResources.GetCachedString(1276824151)
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EndDateLabel
        '
        Me.EndDateLabel.Location = New System.Drawing.Point(225, 96)
        Me.EndDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndDateLabel.Name = StringResources.GetCachedString(1276821989)
        Me.EndDateLabel.Size = New System.Drawing.Size(91, 19)
        Me.EndDateLabel.TabIndex = 30
        Me.EndDateLabel.Text = StringResources.GetCachedString(1276824485)
        Me.EndDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.Location = New System.Drawing.Point(27, 147)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.GetCachedString(1276819473)
        Me.NotesLabel.Size = New System.Drawing.Size(82, 19)
        Me.NotesLabel.TabIndex = 29
        Me.NotesLabel.Text = StringResources.GetCachedString(1276819562)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.Location = New System.Drawing.Point(66, 12)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276819549)
        Me.CodeLabel.Size = New System.Drawing.Size(43, 19)
        Me.CodeLabel.TabIndex = 28
        Me.CodeLabel.Text = StringResources.GetCachedString(1276778758)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordEditor
        '
        Me.ClientSize = New System.Drawing.Size(616, 316)
        Me.Controls.Add(Me.OwnerCodeBox)
        Me.Controls.Add(Me.OwnerLookupButton)
        Me.Controls.Add(Me.OwnerNameBox)
        Me.Controls.Add(Me.RecordIdBox)
        Me.Controls.Add(Me.SecondaryNameBox)
        Me.Controls.Add(Me.SecondaryLookupButton)
        Me.Controls.Add(Me.SecondaryCodeBox)
        Me.Controls.Add(Me.TitleBox)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.ValueBox)
        Me.Controls.Add(Me.PrimaryLookupButton)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.PrimaryCodeBox)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.ActionsPanel)
        Me.Controls.Add(Me.OwnerLink)
        Me.Controls.Add(Me.RecordIdLabel)
        Me.Controls.Add(Me.SecondaryLink)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.EndDateLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276824504)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276824464)
        Me.ActionsPanel.ResumeLayout(False)
        Me.ActionsPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public HintTips As System.Windows.Forms.ToolTip

    Friend WithEvents OwnerCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents OwnerLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents OwnerNameBox As System.Windows.Forms.TextBox
    Friend WithEvents RecordIdBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondaryNameBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondaryLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondaryCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents TitleBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ValueBox As NORRARA.Visual.TextBox
    Friend WithEvents PrimaryLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents PrimaryCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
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
    Friend WithEvents ActionsPanel As System.Windows.Forms.GroupBox
    Friend WithEvents OwnerLink As NORRARA.Visual.LinkLabel
    Friend WithEvents RecordIdLabel As System.Windows.Forms.Label
    Friend WithEvents SecondaryLink As NORRARA.Visual.LinkLabel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents EndDateLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
End Class
