<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TableExportForm
    Inherits System.Windows.Forms.Form

    'Dispose é substituído para limpar os componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal e As Boolean)
        If e AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(e)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    Public _hints As System.Windows.Forms.ToolTip
    Public WithEvents GroupBoxExecutarManualmente As System.Windows.Forms.GroupBox
    Public WithEvents CmdExecutarManualmente As System.Windows.Forms.Button
    Public WithEvents ButtonFechar1 As NORRARA.Visual.WinForms.ButtonFechar
    Public WithEvents FooterGroup As System.Windows.Forms.GroupBox
    Public WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TableExportForm))
        Me._hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.CmdExecutarManualmente = New System.Windows.Forms.Button
        Me.GroupBoxExecutarManualmente = New System.Windows.Forms.GroupBox
        Me.FooterGroup = New System.Windows.Forms.GroupBox
        Me.ButtonFechar1 = New NORRARA.Visual.WinForms.ButtonFechar
        Me.InfoLabel = New System.Windows.Forms.Label
        Me.GroupBoxExecutarManualmente.SuspendLayout()
        Me.FooterGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.Control
        Me.ApplyButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ApplyButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ApplyButton.Location = New System.Drawing.Point(12, 12)
        Me.ApplyButton.Name = "CmdIniciarAtual1"
        Me.ApplyButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ApplyButton.Size = New System.Drawing.Size(184, 31)
        Me.ApplyButton.TabIndex = 8
        Me.ApplyButton.Text = "Sincronizador"
        Me._hints.SetToolTip(Me.ApplyButton, "Remove da base as vendas de teste")
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'CmdExecutarManualmente
        '
        Me.CmdExecutarManualmente.BackColor = System.Drawing.SystemColors.Control
        Me.CmdExecutarManualmente.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdExecutarManualmente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdExecutarManualmente.Location = New System.Drawing.Point(15, 19)
        Me.CmdExecutarManualmente.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.CmdExecutarManualmente.Name = "CmdExecutarManualmente"
        Me.CmdExecutarManualmente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdExecutarManualmente.Size = New System.Drawing.Size(375, 68)
        Me.CmdExecutarManualmente.TabIndex = 2
        Me.CmdExecutarManualmente.Text = "==> Sincronizar com o servidor"
        Me.CmdExecutarManualmente.UseVisualStyleBackColor = False
        '
        'GroupBoxExecutarManualmente
        '
        Me.GroupBoxExecutarManualmente.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxExecutarManualmente.Controls.Add(Me.InfoLabel)
        Me.GroupBoxExecutarManualmente.Controls.Add(Me.CmdExecutarManualmente)
        Me.GroupBoxExecutarManualmente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxExecutarManualmente.Location = New System.Drawing.Point(12, 49)
        Me.GroupBoxExecutarManualmente.Name = "GroupBoxExecutarManualmente"
        Me.GroupBoxExecutarManualmente.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxExecutarManualmente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxExecutarManualmente.Size = New System.Drawing.Size(404, 176)
        Me.GroupBoxExecutarManualmente.TabIndex = 7
        Me.GroupBoxExecutarManualmente.TabStop = False
        '
        'FooterGroup
        '
        Me.FooterGroup.BackColor = System.Drawing.SystemColors.Control
        Me.FooterGroup.Controls.Add(Me.ButtonFechar1)
        Me.FooterGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FooterGroup.Location = New System.Drawing.Point(0, 233)
        Me.FooterGroup.Name = "GroupBox4"
        Me.FooterGroup.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.FooterGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FooterGroup.Size = New System.Drawing.Size(429, 42)
        Me.FooterGroup.TabIndex = 3
        Me.FooterGroup.TabStop = False
        '
        'ButtonFechar1
        '
        Me.ButtonFechar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonFechar1.AutoSize = True
        Me.ButtonFechar1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonFechar1.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonFechar1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonFechar1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonFechar1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonFechar1.Location = New System.Drawing.Point(363, 13)
        Me.ButtonFechar1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonFechar1.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonFechar1.Name = "ButtonFechar1"
        Me.ButtonFechar1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonFechar1.Size = New System.Drawing.Size(60, 24)
        Me.ButtonFechar1.TabIndex = 0
        Me.ButtonFechar1.Text = "Fechar"
        Me.ButtonFechar1.UseVisualStyleBackColor = False
        '
        'InfoLabel
        '
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.Location = New System.Drawing.Point(22, 124)
        Me.InfoLabel.Name = "Label5"
        Me.InfoLabel.Size = New System.Drawing.Size(360, 26)
        Me.InfoLabel.TabIndex = 1
        Me.InfoLabel.Text = "Utilizar de acordo com a sua necessidade, caso fique na dúvida, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "entre em contato com a Alvelor."
        '
        'TableExportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(429, 275)
        Me.Controls.Add(Me.FooterGroup)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.GroupBoxExecutarManualmente)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Sincronizador"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sincronizador"
        Me.GroupBoxExecutarManualmente.ResumeLayout(False)
        Me.GroupBoxExecutarManualmente.PerformLayout()
        Me.FooterGroup.ResumeLayout(False)
        Me.FooterGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
