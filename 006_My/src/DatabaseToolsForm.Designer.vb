<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseToolsForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal e As Boolean)
		If e Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(e)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public HintTips As System.Windows.Forms.ToolTip
	Public WithEvents PathTextBox As System.Windows.Forms.TextBox
	Public WithEvents LogoPicture As System.Windows.Forms.PictureBox
	Public WithEvents TitleLabel As System.Windows.Forms.Label
	Public WithEvents HintLabel As System.Windows.Forms.Label
	Public WithEvents FooterPanel As System.Windows.Forms.GroupBox
	Public WithEvents CloseButton As System.Windows.Forms.Button
	Public WithEvents MenuButton As System.Windows.Forms.Button
	Public WithEvents ActionsGroup As System.Windows.Forms.GroupBox
	Public WithEvents UpdateButton As System.Windows.Forms.Button
	Public WithEvents RepairButton As System.Windows.Forms.Button
	Public WithEvents RestoreButton As System.Windows.Forms.Button
	Public WithEvents ExportButton As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatabaseToolsForm))
        Me.HintTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuButton = New System.Windows.Forms.Button()
        Me.PathTextBox = New System.Windows.Forms.TextBox()
        Me.LogoPicture = New System.Windows.Forms.PictureBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.FooterPanel = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ActionsGroup = New System.Windows.Forms.GroupBox()
        Me.RestoreButton = New System.Windows.Forms.Button()
        Me.ExportButton = New System.Windows.Forms.Button()
        Me.UpdateButton = New System.Windows.Forms.Button()
        Me.RepairButton = New System.Windows.Forms.Button()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterPanel.SuspendLayout()
        Me.ActionsGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuButton
        '
        Me.MenuButton.AutoSize = True
        Me.MenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MenuButton.BackColor = System.Drawing.SystemColors.Control
        Me.MenuButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.MenuButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MenuButton.Location = New System.Drawing.Point(6, 12)
        Me.MenuButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.MenuButton.Name = ResourceStrings.Lookup(735067618)
        Me.MenuButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MenuButton.Size = New System.Drawing.Size(62, 24)
        Me.MenuButton.TabIndex = 0
        Me.MenuButton.TabStop = False
        Me.MenuButton.Text = ResourceStrings.Lookup(735067605)
        Me.HintTips.SetToolTip(Me.MenuButton, ResourceStrings.Lookup(735065872))
        Me.MenuButton.UseVisualStyleBackColor = False
        '
        'PathTextBox
        '
        Me.PathTextBox.AcceptsReturn = True
        Me.PathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PathTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.PathTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PathTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PathTextBox.Location = New System.Drawing.Point(12, 75)
        Me.PathTextBox.MaxLength = 0
        Me.PathTextBox.Name = "txtResultado"
        Me.PathTextBox.ReadOnly = True
        Me.PathTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PathTextBox.Size = New System.Drawing.Size(559, 20)
        Me.PathTextBox.TabIndex = 2
        Me.PathTextBox.TabStop = False
        '
        'LogoPicture
        '
        Me.LogoPicture.Cursor = System.Windows.Forms.Cursors.Default
        Me.LogoPicture.Location = New System.Drawing.Point(12, 12)
        Me.LogoPicture.Name = "pic"
        Me.LogoPicture.Size = New System.Drawing.Size(34, 34)
        Me.LogoPicture.TabIndex = 15
        Me.LogoPicture.TabStop = False
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.BackColor = System.Drawing.SystemColors.Control
        Me.TitleLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TitleLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TitleLabel.Location = New System.Drawing.Point(54, 12)
        Me.TitleLabel.Name = "lbl21"
        Me.TitleLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TitleLabel.Size = New System.Drawing.Size(335, 13)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "Transfere todos os dados importantes do seu sistema em um arquivo único"
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.BackColor = System.Drawing.SystemColors.Control
        Me.HintLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.HintLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HintLabel.Location = New System.Drawing.Point(12, 59)
        Me.HintLabel.Name = "lbl20"
        Me.HintLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HintLabel.Size = New System.Drawing.Size(111, 13)
        Me.HintLabel.TabIndex = 1
        Me.HintLabel.Text = "Resultado da Operação:"
        '
        'FooterPanel
        '
        Me.FooterPanel.Controls.Add(Me.MenuButton)
        Me.FooterPanel.Controls.Add(Me.CloseButton)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterPanel.Location = New System.Drawing.Point(0, 309)
        Me.FooterPanel.Name = "fraNomeJanela"
        Me.FooterPanel.Size = New System.Drawing.Size(583, 42)
        Me.FooterPanel.TabIndex = 4
        Me.FooterPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.AutoSize = True
        Me.CloseButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(517, 12)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = ResourceStrings.Lookup(735067568)
        Me.CloseButton.Size = New System.Drawing.Size(60, 24)
        Me.CloseButton.TabIndex = 1
        Me.CloseButton.Text = ResourceStrings.Lookup(735067552)
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ActionsGroup
        '
        Me.ActionsGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionsGroup.Controls.Add(Me.RestoreButton)
        Me.ActionsGroup.Controls.Add(Me.ExportButton)
        Me.ActionsGroup.Controls.Add(Me.UpdateButton)
        Me.ActionsGroup.Controls.Add(Me.RepairButton)
        Me.ActionsGroup.Location = New System.Drawing.Point(17, 101)
        Me.ActionsGroup.Name = "fraBotoes"
        Me.ActionsGroup.Size = New System.Drawing.Size(549, 202)
        Me.ActionsGroup.TabIndex = 3
        Me.ActionsGroup.TabStop = False
        '
        'RestoreButton
        '
        Me.RestoreButton.BackColor = System.Drawing.SystemColors.Control
        Me.RestoreButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.RestoreButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RestoreButton.Location = New System.Drawing.Point(277, 110)
        Me.RestoreButton.Name = "cmdCancelar"
        Me.RestoreButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RestoreButton.Size = New System.Drawing.Size(240, 85)
        Me.RestoreButton.TabIndex = 5
        Me.RestoreButton.TabStop = False
        Me.RestoreButton.Text = "Cancelar"
        Me.RestoreButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RestoreButton.UseVisualStyleBackColor = False
        '
        'ExportButton
        '
        Me.ExportButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExportButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExportButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExportButton.Location = New System.Drawing.Point(31, 110)
        Me.ExportButton.Name = "cmdAjuda"
        Me.ExportButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExportButton.Size = New System.Drawing.Size(240, 85)
        Me.ExportButton.TabIndex = 4
        Me.ExportButton.TabStop = False
        Me.ExportButton.Text = "Ajuda"
        Me.ExportButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ExportButton.UseVisualStyleBackColor = False
        '
        'UpdateButton
        '
        Me.UpdateButton.BackColor = System.Drawing.SystemColors.Control
        Me.UpdateButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.UpdateButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UpdateButton.Location = New System.Drawing.Point(31, 19)
        Me.UpdateButton.Name = "cmdBackup"
        Me.UpdateButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UpdateButton.Size = New System.Drawing.Size(240, 85)
        Me.UpdateButton.TabIndex = 0
        Me.UpdateButton.TabStop = False
        Me.UpdateButton.Text = "Efetuar Backup"
        Me.UpdateButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.UpdateButton.UseVisualStyleBackColor = False
        '
        'RepairButton
        '
        Me.RepairButton.BackColor = System.Drawing.SystemColors.Control
        Me.RepairButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.RepairButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RepairButton.Location = New System.Drawing.Point(277, 19)
        Me.RepairButton.Name = "cmdRestaurarBackup"
        Me.RepairButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RepairButton.Size = New System.Drawing.Size(240, 85)
        Me.RepairButton.TabIndex = 1
        Me.RepairButton.TabStop = False
        Me.RepairButton.Text = "Restaurar Backup"
        Me.RepairButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RepairButton.UseVisualStyleBackColor = False
        '
        'DatabaseToolsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(583, 351)
        Me.Controls.Add(Me.ActionsGroup)
        Me.Controls.Add(Me.PathTextBox)
        Me.Controls.Add(Me.LogoPicture)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.HintLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBackup"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Backup do Banco de Dados"
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.ActionsGroup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
