<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WebTableImportForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public HelpTips As System.Windows.Forms.ToolTip
    Public WithEvents ActionsGroup As System.Windows.Forms.GroupBox
    Public WithEvents ImportButton As System.Windows.Forms.Button
    Public WithEvents CloseButton As NORRARA.Visual.WinForms.ButtonFechar
    Public WithEvents BottomPanel As System.Windows.Forms.GroupBox
    Public WithEvents UpdateButton As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WebTableImportForm))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.UpdateButton = New System.Windows.Forms.Button
        Me.ImportButton = New System.Windows.Forms.Button
        Me.ActionsGroup = New System.Windows.Forms.GroupBox
        Me.BottomPanel = New System.Windows.Forms.GroupBox
        Me.CloseButton = New NORRARA.Visual.WinForms.ButtonFechar
        Me.ActionsGroup.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'UpdateButton
        '
        Me.UpdateButton.BackColor = System.Drawing.SystemColors.Control
        Me.UpdateButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.UpdateButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UpdateButton.Location = New System.Drawing.Point(12, 12)
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UpdateButton.Size = New System.Drawing.Size(184, 31)
        Me.UpdateButton.TabIndex = 8
        Me.UpdateButton.Text = "Backup (Restore)"
        Me.HelpTips.SetToolTip(Me.UpdateButton, "Backup (Restore)")
        Me.UpdateButton.UseVisualStyleBackColor = False
        '
        'ImportButton
        '
        Me.ImportButton.BackColor = System.Drawing.SystemColors.Control
        Me.ImportButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImportButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ImportButton.Location = New System.Drawing.Point(15, 19)
        Me.ImportButton.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.ImportButton.Name = "ImportButton"
        Me.ImportButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ImportButton.Size = New System.Drawing.Size(375, 68)
        Me.ImportButton.TabIndex = 1
        Me.ImportButton.Text = "Gravar Definições no Servidor"
        Me.ImportButton.UseVisualStyleBackColor = False
        '
        'ActionsGroup
        '
        Me.ActionsGroup.BackColor = System.Drawing.SystemColors.Control
        Me.ActionsGroup.Controls.Add(Me.ImportButton)
        Me.ActionsGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ActionsGroup.Location = New System.Drawing.Point(12, 49)
        Me.ActionsGroup.Name = "ActionsGroup"
        Me.ActionsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ActionsGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ActionsGroup.Size = New System.Drawing.Size(404, 176)
        Me.ActionsGroup.TabIndex = 7
        Me.ActionsGroup.TabStop = False
        '
        'BottomPanel
        '
        Me.BottomPanel.BackColor = System.Drawing.SystemColors.Control
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BottomPanel.Location = New System.Drawing.Point(0, 233)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.BottomPanel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BottomPanel.Size = New System.Drawing.Size(429, 42)
        Me.BottomPanel.TabIndex = 3
        Me.BottomPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.AutoSize = True
        Me.CloseButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CloseButton.BackColor = System.Drawing.SystemColors.Control
        Me.CloseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CloseButton.Location = New System.Drawing.Point(363, 13)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CloseButton.Size = New System.Drawing.Size(60, 24)
        Me.CloseButton.TabIndex = 0
        Me.CloseButton.Text = "&Fechar"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'WebTableImportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(429, 275)
        Me.Controls.Add(Me.UpdateButton)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.ActionsGroup)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WebTableImportForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Backup (Restore)"
        Me.ActionsGroup.ResumeLayout(False)
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
