<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public HelpTips As System.Windows.Forms.ToolTip

    Public WithEvents Module1MenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Module2MenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Module3MenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Module4MenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Module5MenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ModulesMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents HelpPageItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ModulesSeparator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ReportModule1Item As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ReportModule2Item As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ReportModule3Item As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ReportModule4Item As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ReportModule5Item As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ReportsMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ExitItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents SupportSiteItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents HelpSeparator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents AboutItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenuStrip As System.Windows.Forms.MenuStrip
    Public WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Public WithEvents StatusGroup As System.Windows.Forms.GroupBox
    Public WithEvents ReportDropDown As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolbarReport1Item As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolbarReport2Item As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolbarReport3Item As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolbarReport4Item As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolbarReport5Item As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents FileSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WebsiteItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents SettingsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsItem As System.Windows.Forms.ToolStripMenuItem
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModulesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Module1MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Module2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Module3MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Module4MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Module5MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpPageItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModulesSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ReportsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportModule1Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportModule2Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportModule3Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportModule4Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportModule5Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupportSiteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebsiteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ReportDropDown = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolbarReport1Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolbarReport2Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolbarReport3Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolbarReport4Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolbarReport5Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusGroup = New System.Windows.Forms.GroupBox()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ToolsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenuStrip.SuspendLayout()
        Me.MainToolStrip.SuspendLayout()
        Me.StatusGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenuStrip
        '
        Me.MainMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.HelpMenu})
        Me.MainMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MainMenuStrip.Name = StringResolver.Lookup(1702750551)
        Me.MainMenuStrip.Size = New System.Drawing.Size(404, 24)
        Me.MainMenuStrip.TabIndex = 5
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModulesMenu, Me.SettingsItem, Me.ToolsItem, Me.ModulesSeparator, Me.ReportsMenu, Me.HelpPageItem, Me.FileSeparator, Me.ExitItem})
        Me.FileMenu.Name = StringResolver.Lookup(1702750567)
        Me.FileMenu.Size = New System.Drawing.Size(61, 20)
        Me.FileMenu.Text = StringResolver.Lookup(1702750582)
        '
        'ModulesMenu
        '
        Me.ModulesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Module1MenuItem, Me.Module2MenuItem, Me.Module3MenuItem, Me.Module4MenuItem, Me.Module5MenuItem})
        Me.ModulesMenu.Name = StringResolver.Lookup(1702750599)
        Me.ModulesMenu.Size = New System.Drawing.Size(208, 22)
        Me.ModulesMenu.Text = StringResolver.Lookup(1702750626)
        '
        'Module1MenuItem
        '
        Me.Module1MenuItem.Name = StringResolver.Lookup(1702750655)
        Me.Module1MenuItem.Size = New System.Drawing.Size(83, 22)
        Me.Module1MenuItem.Text = StringResolver.Lookup(1702750681)
        '
        'Module2MenuItem
        '
        Me.Module2MenuItem.Name = StringResolver.Lookup(1702750688)
        Me.Module2MenuItem.Size = New System.Drawing.Size(83, 22)
        Me.Module2MenuItem.Text = StringResolver.Lookup(1702750210)
        '
        'Module3MenuItem
        '
        Me.Module3MenuItem.Name = StringResolver.Lookup(1702750217)
        Me.Module3MenuItem.Size = New System.Drawing.Size(83, 22)
        Me.Module3MenuItem.Text = StringResolver.Lookup(1702750251)
        '
        'Module4MenuItem
        '
        Me.Module4MenuItem.Name = StringResolver.Lookup(1702750258)
        Me.Module4MenuItem.Size = New System.Drawing.Size(83, 22)
        Me.Module4MenuItem.Text = StringResolver.Lookup(1702750284)
        '
        'Module5MenuItem
        '
        Me.Module5MenuItem.Name = StringResolver.Lookup(1702750299)
        Me.Module5MenuItem.Size = New System.Drawing.Size(83, 22)
        Me.Module5MenuItem.Text = StringResolver.Lookup(1702750325)
        '
        'SettingsItem
        '
        Me.SettingsItem.Name = StringResolver.Lookup(1702750332)
        Me.SettingsItem.Size = New System.Drawing.Size(208, 22)
        Me.SettingsItem.Text = StringResolver.Lookup(1702750361)
        '
        'HelpPageItem
        '
        Me.HelpPageItem.Name = StringResolver.Lookup(1702750393)
        Me.HelpPageItem.Size = New System.Drawing.Size(208, 22)
        Me.HelpPageItem.Text = StringResolver.Lookup(1702750413)
        '
        'ModulesSeparator
        '
        Me.ModulesSeparator.Name = StringResolver.Lookup(1702750444)
        Me.ModulesSeparator.Size = New System.Drawing.Size(205, 6)
        '
        'ReportsMenu
        '
        Me.ReportsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReportModule1Item, Me.ReportModule2Item, Me.ReportModule3Item, Me.ReportModule4Item, Me.ReportModule5Item})
        Me.ReportsMenu.Name = StringResolver.Lookup(1702750983)
        Me.ReportsMenu.Size = New System.Drawing.Size(208, 22)
        Me.ReportsMenu.Text = StringResolver.Lookup(1702751006)
        '
        'ReportModule1Item
        '
        Me.ReportModule1Item.Name = StringResolver.Lookup(1702751028)
        Me.ReportModule1Item.Size = New System.Drawing.Size(83, 22)
        Me.ReportModule1Item.Text = StringResolver.Lookup(1702750681)
        '
        'ReportModule2Item
        '
        Me.ReportModule2Item.Name = StringResolver.Lookup(1702751058)
        Me.ReportModule2Item.Size = New System.Drawing.Size(83, 22)
        Me.ReportModule2Item.Text = StringResolver.Lookup(1702750210)
        '
        'ReportModule3Item
        '
        Me.ReportModule3Item.Name = StringResolver.Lookup(1702751080)
        Me.ReportModule3Item.Size = New System.Drawing.Size(83, 22)
        Me.ReportModule3Item.Text = StringResolver.Lookup(1702750251)
        '
        'ReportModule4Item
        '
        Me.ReportModule4Item.Name = StringResolver.Lookup(1702751110)
        Me.ReportModule4Item.Size = New System.Drawing.Size(83, 22)
        Me.ReportModule4Item.Text = StringResolver.Lookup(1702750284)
        '
        'ReportModule5Item
        '
        Me.ReportModule5Item.Name = StringResolver.Lookup(1702751132)
        Me.ReportModule5Item.Size = New System.Drawing.Size(83, 22)
        Me.ReportModule5Item.Text = StringResolver.Lookup(1702750325)
        '
        'FileSeparator
        '
        Me.FileSeparator.Name = StringResolver.Lookup(1702751162)
        Me.FileSeparator.Size = New System.Drawing.Size(205, 6)
        '
        'ExitItem
        '
        Me.ExitItem.Name = StringResolver.Lookup(1702751184)
        Me.ExitItem.Size = New System.Drawing.Size(208, 22)
        Me.ExitItem.Text = StringResolver.Lookup(1702751211)
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupportSiteItem, Me.WebsiteItem, Me.HelpSeparator, Me.AboutItem})
        Me.HelpMenu.Name = StringResolver.Lookup(1702751223)
        Me.HelpMenu.Size = New System.Drawing.Size(50, 20)
        Me.HelpMenu.Text = StringResolver.Lookup(1702750720)
        '
        'SupportSiteItem
        '
        Me.SupportSiteItem.Name = StringResolver.Lookup(1702750739)
        Me.SupportSiteItem.Size = New System.Drawing.Size(247, 22)
        Me.SupportSiteItem.Text = StringResolver.Lookup(1702750752)
        '
        'WebsiteItem
        '
        Me.WebsiteItem.Name = StringResolver.Lookup(1702750781)
        Me.WebsiteItem.Size = New System.Drawing.Size(247, 22)
        Me.WebsiteItem.Text = StringResolver.Lookup(1702750811)
        '
        'HelpSeparator
        '
        Me.HelpSeparator.Name = StringResolver.Lookup(1702750850)
        Me.HelpSeparator.Size = New System.Drawing.Size(244, 6)
        '
        'AboutItem
        '
        Me.AboutItem.Name = StringResolver.Lookup(1702750871)
        Me.AboutItem.Size = New System.Drawing.Size(247, 22)
        Me.AboutItem.Text = StringResolver.Lookup(1702750891)
        '
        'MainToolStrip
        '
        Me.MainToolStrip.CanOverflow = False
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReportDropDown})
        Me.MainToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.MainToolStrip.Name = StringResolver.Lookup(1702750902)
        Me.MainToolStrip.Size = New System.Drawing.Size(404, 25)
        Me.MainToolStrip.TabIndex = 4
        '
        'ReportDropDown
        '
        Me.ReportDropDown.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolbarReport1Item, Me.ToolbarReport2Item, Me.ToolbarReport3Item, Me.ToolbarReport4Item, Me.ToolbarReport5Item})
        Me.ReportDropDown.Image = CType(resources.GetObject(StringResolver.Lookup(1702750921)), System.Drawing.Image)
        Me.ReportDropDown.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ReportDropDown.Name = StringResolver.Lookup(1702750955)
        Me.ReportDropDown.Size = New System.Drawing.Size(122, 22)
        Me.ReportDropDown.Text = StringResolver.Lookup(1702753539)
        Me.ReportDropDown.ToolTipText = StringResolver.Lookup(1702753557)
        '
        'ToolbarReport1Item
        '
        Me.ToolbarReport1Item.Name = StringResolver.Lookup(1702753600)
        Me.ToolbarReport1Item.Size = New System.Drawing.Size(83, 22)
        Me.ToolbarReport1Item.Text = StringResolver.Lookup(1702750681)
        '
        'ToolbarReport2Item
        '
        Me.ToolbarReport2Item.Name = StringResolver.Lookup(1702753629)
        Me.ToolbarReport2Item.Size = New System.Drawing.Size(83, 22)
        Me.ToolbarReport2Item.Text = StringResolver.Lookup(1702750210)
        '
        'ToolbarReport3Item
        '
        Me.ToolbarReport3Item.Name = StringResolver.Lookup(1702753658)
        Me.ToolbarReport3Item.Size = New System.Drawing.Size(83, 22)
        Me.ToolbarReport3Item.Text = StringResolver.Lookup(1702750251)
        '
        'ToolbarReport4Item
        '
        Me.ToolbarReport4Item.Name = StringResolver.Lookup(1702753687)
        Me.ToolbarReport4Item.Size = New System.Drawing.Size(83, 22)
        Me.ToolbarReport4Item.Text = StringResolver.Lookup(1702750284)
        '
        'ToolbarReport5Item
        '
        Me.ToolbarReport5Item.Name = StringResolver.Lookup(1702753708)
        Me.ToolbarReport5Item.Size = New System.Drawing.Size(83, 22)
        Me.ToolbarReport5Item.Text = StringResolver.Lookup(1702750325)
        '
        'StatusGroup
        '
        Me.StatusGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusGroup.BackColor = System.Drawing.SystemColors.Control
        Me.StatusGroup.Controls.Add(Me.DescriptionLabel)
        Me.StatusGroup.Controls.Add(Me.StatusLabel)
        Me.StatusGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StatusGroup.Location = New System.Drawing.Point(21, 61)
        Me.StatusGroup.Margin = New System.Windows.Forms.Padding(12)
        Me.StatusGroup.Name = StringResolver.Lookup(1702753737)
        Me.StatusGroup.Padding = New System.Windows.Forms.Padding(12)
        Me.StatusGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusGroup.Size = New System.Drawing.Size(362, 319)
        Me.StatusGroup.TabIndex = 0
        Me.StatusGroup.TabStop = False
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.BackColor = System.Drawing.SystemColors.Control
        Me.DescriptionLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescriptionLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DescriptionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DescriptionLabel.Location = New System.Drawing.Point(12, 25)
        Me.DescriptionLabel.Name = StringResolver.Lookup(1702753755)
        Me.DescriptionLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescriptionLabel.Size = New System.Drawing.Size(338, 251)
        Me.DescriptionLabel.TabIndex = 1
        Me.DescriptionLabel.Text = resources.GetString(StringResolver.Lookup(1702753765))
        '
        'StatusLabel
        '
        Me.StatusLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusLabel.Location = New System.Drawing.Point(12, 276)
        Me.StatusLabel.Name = StringResolver.Lookup(1702753786)
        Me.StatusLabel.Size = New System.Drawing.Size(338, 31)
        Me.StatusLabel.TabIndex = 2
        Me.StatusLabel.Text = StringResolver.Lookup(1702753294)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolsItem
        '
        Me.ToolsItem.Name = StringResolver.Lookup(1702753306)
        Me.ToolsItem.Size = New System.Drawing.Size(208, 22)
        Me.ToolsItem.Text = StringResolver.Lookup(1702753324)
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(404, 401)
        Me.Controls.Add(Me.StatusGroup)
        Me.Controls.Add(Me.MainToolStrip)
        Me.Controls.Add(Me.MainMenuStrip)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResolver.Lookup(1702744605)), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 41)
        Me.MaximizeBox = False
        Me.Name = StringResolver.Lookup(1702753358)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResolver.Lookup(1702753368)
        Me.MainMenuStrip.ResumeLayout(False)
        Me.MainMenuStrip.PerformLayout()
        Me.MainToolStrip.ResumeLayout(False)
        Me.MainToolStrip.PerformLayout()
        Me.StatusGroup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
