<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintDestinationForm
    Inherits System.Windows.Forms.Form

    'Form referencie a substituição do método Dispose para limpar a lista de componentes.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintDestinationForm))
        Me.tabImpresso = New System.Windows.Forms.TabControl()
        Me.tabImpDetalhes = New System.Windows.Forms.TabPage()
        Me.lvImp = New NORRARA.Visual.WinForms.ListView()
        Me.tabGav = New System.Windows.Forms.TabPage()
        Me.ltGav = New System.Windows.Forms.CheckedListBox()
        Me.ckDefaultMode = New System.Windows.Forms.RadioButton()
        Me.ckAskMode = New System.Windows.Forms.RadioButton()
        Me.lblInfoImpres = New System.Windows.Forms.Label()
        Me.fraPrinterContent = New System.Windows.Forms.GroupBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdImpressora = New System.Windows.Forms.Button()
        Me.pnlSet = New System.Windows.Forms.Panel()
        Me.tabImpresso.SuspendLayout()
        Me.tabImpDetalhes.SuspendLayout()
        Me.tabGav.SuspendLayout()
        Me.fraPrinterContent.SuspendLayout()
        Me.pnlSet.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabImpresso
        '
        Me.tabImpresso.Controls.Add(Me.tabImpDetalhes)
        Me.tabImpresso.Controls.Add(Me.tabGav)
        Me.tabImpresso.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tabImpresso.ItemSize = New System.Drawing.Size(50, 20)
        Me.tabImpresso.Location = New System.Drawing.Point(3, 3)
        Me.tabImpresso.Name = ResourceStrings.Lookup(735143768)
        Me.tabImpresso.Padding = New System.Drawing.Point(0, 0)
        Me.tabImpresso.SelectedIndex = 1
        Me.tabImpresso.Size = New System.Drawing.Size(498, 154)
        Me.tabImpresso.TabIndex = 0
        '
        'tabImpDetalhes
        '
        Me.tabImpDetalhes.Controls.Add(Me.lvImp)
        Me.tabImpDetalhes.Location = New System.Drawing.Point(4, 24)
        Me.tabImpDetalhes.Name = ResourceStrings.Lookup(735143752)
        Me.tabImpDetalhes.Size = New System.Drawing.Size(490, 126)
        Me.tabImpDetalhes.TabIndex = 0
        Me.tabImpDetalhes.Text = ResourceStrings.Lookup(735143726)
        '
        'lvImp
        '
        Me.lvImp.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.lvImp.BackColor = System.Drawing.SystemColors.Window
        Me.lvImp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvImp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvImp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvImp.FullRowSelect = True
        Me.lvImp.HideSelection = False
        Me.lvImp.Location = New System.Drawing.Point(0, 0)
        Me.lvImp.MultiSelect = False
        Me.lvImp.Name = ResourceStrings.Lookup(735143711)
        Me.lvImp.Size = New System.Drawing.Size(490, 126)
        Me.lvImp.TabIndex = 0
        Me.lvImp.UseCompatibleStateImageBehavior = False
        '
        'tabGav
        '
        Me.tabGav.Controls.Add(Me.ltGav)
        Me.tabGav.Location = New System.Drawing.Point(4, 24)
        Me.tabGav.Name = ResourceStrings.Lookup(735143691)
        Me.tabGav.Size = New System.Drawing.Size(490, 126)
        Me.tabGav.TabIndex = 1
        Me.tabGav.Text = ResourceStrings.Lookup(735142129)
        '
        'ltGav
        '
        Me.ltGav.BackColor = System.Drawing.SystemColors.Window
        Me.ltGav.Cursor = System.Windows.Forms.Cursors.Default
        Me.ltGav.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ltGav.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ltGav.Location = New System.Drawing.Point(0, 0)
        Me.ltGav.Name = ResourceStrings.Lookup(735142114)
        Me.ltGav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ltGav.Size = New System.Drawing.Size(490, 126)
        Me.ltGav.TabIndex = 5
        '
        'ckDefaultMode
        '
        Me.ckDefaultMode.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckDefaultMode.BackColor = System.Drawing.SystemColors.Control
        Me.ckDefaultMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckDefaultMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckDefaultMode.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ckDefaultMode.Location = New System.Drawing.Point(255, 25)
        Me.ckDefaultMode.Name = ResourceStrings.Lookup(735142098)
        Me.ckDefaultMode.Padding = New System.Windows.Forms.Padding(3)
        Me.ckDefaultMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckDefaultMode.Size = New System.Drawing.Size(175, 103)
        Me.ckDefaultMode.TabIndex = 1
        Me.ckDefaultMode.TabStop = True
        Me.ckDefaultMode.Text = ResourceStrings.Lookup(735142073)
        Me.ckDefaultMode.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ckDefaultMode.UseVisualStyleBackColor = False
        '
        'ckAskMode
        '
        Me.ckAskMode.Appearance = System.Windows.Forms.Appearance.Button
        Me.ckAskMode.BackColor = System.Drawing.SystemColors.Control
        Me.ckAskMode.Checked = True
        Me.ckAskMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckAskMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckAskMode.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ckAskMode.Location = New System.Drawing.Point(74, 25)
        Me.ckAskMode.Name = ResourceStrings.Lookup(735142045)
        Me.ckAskMode.Padding = New System.Windows.Forms.Padding(3)
        Me.ckAskMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckAskMode.Size = New System.Drawing.Size(175, 103)
        Me.ckAskMode.TabIndex = 0
        Me.ckAskMode.TabStop = True
        Me.ckAskMode.Text = ResourceStrings.Lookup(735142017)
        Me.ckAskMode.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ckAskMode.UseVisualStyleBackColor = False
        '
        'lblInfoImpres
        '
        Me.lblInfoImpres.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfoImpres.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoImpres.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInfoImpres.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoImpres.Location = New System.Drawing.Point(0, 0)
        Me.lblInfoImpres.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.lblInfoImpres.Name = ResourceStrings.Lookup(735097382)
        Me.lblInfoImpres.Padding = New System.Windows.Forms.Padding(3)
        Me.lblInfoImpres.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoImpres.Size = New System.Drawing.Size(504, 19)
        Me.lblInfoImpres.TabIndex = 0
        Me.lblInfoImpres.Text = ResourceStrings.Lookup(735141986)
        Me.lblInfoImpres.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fraPrinterContent
        '
        Me.fraPrinterContent.Controls.Add(Me.cmdCancel)
        Me.fraPrinterContent.Controls.Add(Me.cmdImpressora)
        Me.fraPrinterContent.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fraPrinterContent.Location = New System.Drawing.Point(0, 299)
        Me.fraPrinterContent.Name = ResourceStrings.Lookup(735073837)
        Me.fraPrinterContent.Size = New System.Drawing.Size(504, 42)
        Me.fraPrinterContent.TabIndex = 2
        Me.fraPrinterContent.TabStop = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.AutoSize = True
        Me.cmdCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(438, 12)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.cmdCancel.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdCancel.Name = ResourceStrings.Lookup(735073817)
        Me.cmdCancel.Size = New System.Drawing.Size(60, 24)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = ResourceStrings.Lookup(735073799)
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdImpressora
        '
        Me.cmdImpressora.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdImpressora.AutoSize = True
        Me.cmdImpressora.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdImpressora.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdImpressora.Location = New System.Drawing.Point(375, 12)
        Me.cmdImpressora.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.cmdImpressora.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdImpressora.Name = ResourceStrings.Lookup(735074295)
        Me.cmdImpressora.Size = New System.Drawing.Size(60, 24)
        Me.cmdImpressora.TabIndex = 0
        Me.cmdImpressora.Text = ResourceStrings.Lookup(735074283)
        Me.cmdImpressora.UseVisualStyleBackColor = True
        '
        'pnlSet
        '
        Me.pnlSet.Controls.Add(Me.tabImpresso)
        Me.pnlSet.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSet.Location = New System.Drawing.Point(0, 139)
        Me.pnlSet.Name = ResourceStrings.Lookup(735141923)
        Me.pnlSet.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlSet.Size = New System.Drawing.Size(504, 160)
        Me.pnlSet.TabIndex = 6
        '
        'PrintDestinationForm
        '
        Me.AcceptButton = Me.cmdImpressora
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(504, 341)
        Me.ControlBox = False
        Me.Controls.Add(Me.ckDefaultMode)
        Me.Controls.Add(Me.ckAskMode)
        Me.Controls.Add(Me.lblInfoImpres)
        Me.Controls.Add(Me.pnlSet)
        Me.Controls.Add(Me.fraPrinterContent)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(ResourceStrings.Lookup(735074273)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ResourceStrings.Lookup(735141908)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ResourceStrings.Lookup(735142398)
        Me.tabImpresso.ResumeLayout(False)
        Me.tabImpDetalhes.ResumeLayout(False)
        Me.tabGav.ResumeLayout(False)
        Me.fraPrinterContent.ResumeLayout(False)
        Me.fraPrinterContent.PerformLayout()
        Me.pnlSet.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents lvImp As NORRARA.Visual.WinForms.ListView
    Public WithEvents tabImpDetalhes As System.Windows.Forms.TabPage
    Public WithEvents ltGav As System.Windows.Forms.CheckedListBox
    Public WithEvents tabGav As System.Windows.Forms.TabPage
    Public WithEvents lblInfoImpres As System.Windows.Forms.Label

    Private WithEvents tabImpresso As System.Windows.Forms.TabControl

    Private WithEvents ckDefaultMode As System.Windows.Forms.RadioButton

    Private WithEvents ckAskMode As System.Windows.Forms.RadioButton

    Public WithEvents fraPrinterContent As System.Windows.Forms.GroupBox

    Public WithEvents cmdImpressora As System.Windows.Forms.Button

    Public WithEvents cmdCancel As System.Windows.Forms.Button

    Public WithEvents pnlSet As System.Windows.Forms.Panel
End Class
