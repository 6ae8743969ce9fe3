<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ContractForm2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CopyButton As System.Windows.Forms.Button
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
    Friend WithEvents ButtonsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Attachments As NORRARA.Visual.Anexos
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ContractForm2))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CopyButton = New System.Windows.Forms.Button
        Me.NotesTextBox = New System.Windows.Forms.TextBox
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox
        Me.CodeTextBox = New NORRARA.Visual.TextBox
        Me.ButtonsGroupBox = New System.Windows.Forms.GroupBox
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.SaveButton = New NORRARA.Visual.ButtonGravar
        Me.NewButton = New NORRARA.Visual.ButtonNovo
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior
        Me.NextButton = New NORRARA.Visual.ButtonProximo
        Me.LastButton = New NORRARA.Visual.ButtonUltimo
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao
        Me.LockCheckBox = New NORRARA.Visual.ButtonBloquear
        Me.StatusFlag = New NORRARA.Visual.InfoFlag
        Me.Attachments = New NORRARA.Visual.Anexos
        Me.NotesLabel = New System.Windows.Forms.Label
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.CodeLabel = New System.Windows.Forms.Label
        Me.AttachmentInfoLabel = New System.Windows.Forms.Label
        Me.ButtonsGroupBox.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CopyButton
        '
        Me.CopyButton.AutoSize = True
        Me.CopyButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CopyButton.Location = New System.Drawing.Point(228, 12)
        Me.CopyButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CopyButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CopyButton.Name = StringResources.GetCachedString(1276942837)
        Me.CopyButton.Size = New System.Drawing.Size(62, 24)
        Me.CopyButton.TabIndex = 13
        Me.CopyButton.TabStop = False
        Me.CopyButton.Text = StringResources.GetCachedString(1276942788)
        '
        'NotesTextBox
        '
        Me.NotesTextBox.Location = New System.Drawing.Point(114, 54)
        Me.NotesTextBox.MaxLength = 0
        Me.NotesTextBox.Multiline = True
        Me.NotesTextBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesTextBox.Size = New System.Drawing.Size(490, 94)
        Me.NotesTextBox.TabIndex = 3
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(198, 12)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1276452336)
        Me.QuickSearchButton.TabIndex = 1
        Me.QuickSearchButton.TabStop = False
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Location = New System.Drawing.Point(114, 33)
        Me.DescriptionTextBox.MaxLength = 40
        Me.DescriptionTextBox.Name = StringResources.GetCachedString(1276819506)
        Me.DescriptionTextBox.Size = New System.Drawing.Size(490, 20)
        Me.DescriptionTextBox.TabIndex = 2
        '
        'CodeTextBox
        '
        Me.CodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.CodeTextBox.Location = New System.Drawing.Point(114, 12)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = StringResources.GetCachedString(1276819457)
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 0
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ButtonsGroupBox
        '
        Me.ButtonsGroupBox.Controls.Add(Me.CopyButton)
        Me.ButtonsGroupBox.Controls.Add(Me.CloseButton)
        Me.ButtonsGroupBox.Controls.Add(Me.SaveButton)
        Me.ButtonsGroupBox.Controls.Add(Me.NewButton)
        Me.ButtonsGroupBox.Controls.Add(Me.DeleteButton)
        Me.ButtonsGroupBox.Controls.Add(Me.FirstButton)
        Me.ButtonsGroupBox.Controls.Add(Me.PreviousButton)
        Me.ButtonsGroupBox.Controls.Add(Me.NextButton)
        Me.ButtonsGroupBox.Controls.Add(Me.LastButton)
        Me.ButtonsGroupBox.Controls.Add(Me.PrintButton)
        Me.ButtonsGroupBox.Controls.Add(Me.PrintPreviewButton)
        Me.ButtonsGroupBox.Controls.Add(Me.LockCheckBox)
        Me.ButtonsGroupBox.Controls.Add(Me.StatusFlag)
        Me.ButtonsGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsGroupBox.Location = New System.Drawing.Point(0, 262)
        Me.ButtonsGroupBox.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonsGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonsGroupBox.Size = New System.Drawing.Size(609, 42)
        Me.ButtonsGroupBox.TabIndex = 5
        Me.ButtonsGroupBox.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(544, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 17
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(418, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 15
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(355, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 14
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(481, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 16
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 6
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 7
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 8
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 9
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 10
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 11
        '
        'LockCheckBox
        '
        Me.LockCheckBox.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockCheckBox.Location = New System.Drawing.Point(171, 12)
        Me.LockCheckBox.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockCheckBox.Name = StringResources.GetCachedString(1276644096)
        Me.LockCheckBox.NaoDestacarBloqueado = False
        Me.LockCheckBox.TabIndex = 12
        Me.LockCheckBox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 18
        Me.StatusFlag.TabStop = False
        '
        'Attachments
        '
        Me.Attachments.Text = StringResources.GetCachedString(1276535427)
        Me.Attachments.Location = New System.Drawing.Point(114, 154)
        Me.Attachments.MinimumSize = New System.Drawing.Size(183, 0)
        Me.Attachments.Name = StringResources.GetCachedString(1276535451)
        Me.Attachments.Size = New System.Drawing.Size(183, 25)
        Me.Attachments.TabIndex = 4
        Me.Attachments.TemAnexo = False
        Me.Attachments.TextoExibirAnexo = StringResources.GetCachedString(1276535539)
        Me.Attachments.TextoRemoverAnexo = StringResources.GetCachedString(1276535499)
        Me.Attachments.TextoSelecionarAnexo = StringResources.GetCachedString(1276535517)
        Me.Attachments.ToolTip = StringResources.GetCachedString(1276535353)
        '
        'NotesLabel
        '
        Me.NotesLabel.Location = New System.Drawing.Point(27, 54)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.GetCachedString(1276819473)
        Me.NotesLabel.Size = New System.Drawing.Size(82, 19)
        Me.NotesLabel.TabIndex = 20
        Me.NotesLabel.Text = StringResources.GetCachedString(1276819562)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Location = New System.Drawing.Point(42, 33)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = StringResources.GetCachedString(1276819582)
        Me.DescriptionLabel.Size = New System.Drawing.Size(67, 19)
        Me.DescriptionLabel.TabIndex = 19
        Me.DescriptionLabel.Text = StringResources.GetCachedString(1276819533)
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.Location = New System.Drawing.Point(66, 12)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276819549)
        Me.CodeLabel.Size = New System.Drawing.Size(43, 19)
        Me.CodeLabel.TabIndex = 18
        Me.CodeLabel.Text = StringResources.GetCachedString(1276778758)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AttachmentInfoLabel
        '
        Me.AttachmentInfoLabel.AutoSize = True
        Me.AttachmentInfoLabel.Location = New System.Drawing.Point(114, 189)
        Me.AttachmentInfoLabel.Name = StringResources.GetCachedString(1276535318)
        Me.AttachmentInfoLabel.Size = New System.Drawing.Size(474, 65)
        Me.AttachmentInfoLabel.TabIndex = 19
        Me.AttachmentInfoLabel.Text = resources.GetString(StringResources.GetCachedString(1276535397))
        '
        'ContractForm2
        '
        Me.ClientSize = New System.Drawing.Size(609, 304)
        Me.Controls.Add(Me.AttachmentInfoLabel)
        Me.Controls.Add(Me.NotesTextBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.ButtonsGroupBox)
        Me.Controls.Add(Me.Attachments)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276535421)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276535391)
        Me.ButtonsGroupBox.ResumeLayout(False)
        Me.ButtonsGroupBox.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents AttachmentInfoLabel As System.Windows.Forms.Label
End Class
