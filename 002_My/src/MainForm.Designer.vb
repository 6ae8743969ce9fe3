<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class MainForm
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
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		Me.HintTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.MenuStrip = New System.Windows.Forms.MenuStrip()
		Me.LicenseMenu = New System.Windows.Forms.ToolStripMenuItem()
		Me.ChooseActivationItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ActivationStatusItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.LicenseLowerSeparator = New System.Windows.Forms.ToolStripSeparator()
		Me.RegisterItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ActivateItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.LicenseSeparator = New System.Windows.Forms.ToolStripSeparator()
		Me.DynamicItemsMenu = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolbarSeparator = New System.Windows.Forms.ToolStripSeparator()
		Me.ExitItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
		Me.SupportItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.HelpLowerSeparator = New System.Windows.Forms.ToolStripSeparator()
		Me.LicencaSistemaMnu = New System.Windows.Forms.ToolStripMenuItem()
		Me.HelpSeparator = New System.Windows.Forms.ToolStripSeparator()
		Me.AboutItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStrip = New System.Windows.Forms.ToolStrip()
		Me.DropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
		Me.MainGroup = New System.Windows.Forms.GroupBox()
		Me.WelcomeLabel = New System.Windows.Forms.Label()
		Me.MenuStrip.SuspendLayout()
		Me.ToolStrip.SuspendLayout()
		Me.MainGroup.SuspendLayout()
		Me.SuspendLayout()
		'
		'MenuStrip
		'
		Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
		Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LicenseMenu, Me.HelpMenu})
		Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
		Me.MenuStrip.Name = StringTable.je(926538544)
		Me.MenuStrip.Size = New System.Drawing.Size(404, 24)
		Me.MenuStrip.TabIndex = 5
		'
		'LicenseMenu
		'
		Me.LicenseMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChooseActivationItem, Me.ActivationStatusItem, Me.LicenseLowerSeparator, Me.RegisterItem, Me.ActivateItem, Me.LicenseSeparator, Me.DynamicItemsMenu, Me.ToolbarSeparator, Me.ExitItem})
		Me.LicenseMenu.Name = StringTable.je(926538496)
		Me.LicenseMenu.Size = New System.Drawing.Size(61, 20)
		Me.LicenseMenu.Text = StringTable.je(926538513)
		'
		'ChooseActivationItem
		'
		Me.ChooseActivationItem.Name = StringTable.je(926538592)
		Me.ChooseActivationItem.Size = New System.Drawing.Size(218, 22)
		Me.ChooseActivationItem.Text = StringTable.je(926538613)
		'
		'ActivationStatusItem
		'
		Me.ActivationStatusItem.Name = StringTable.je(926538584)
		Me.ActivationStatusItem.Size = New System.Drawing.Size(218, 22)
		Me.ActivationStatusItem.Text = StringTable.je(926538661)
		'
		'LicenseLowerSeparator
		'
		Me.LicenseLowerSeparator.Name = StringTable.je(926538638)
		Me.LicenseLowerSeparator.Size = New System.Drawing.Size(215, 6)
		'
		'RegisterItem
		'
		Me.RegisterItem.Name = StringTable.je(926538647)
		Me.RegisterItem.Size = New System.Drawing.Size(218, 22)
		Me.RegisterItem.Text = StringTable.je(926538739)
		'
		'ActivateItem
		'
		Me.ActivateItem.Name = StringTable.je(926538707)
		Me.ActivateItem.Size = New System.Drawing.Size(218, 22)
		Me.ActivateItem.Text = StringTable.je(926537776)
		'
		'LicenseSeparator
		'
		Me.LicenseSeparator.Name = StringTable.je(926537759)
		Me.LicenseSeparator.Size = New System.Drawing.Size(215, 6)
		'
		'DynamicItemsMenu
		'
		Me.DynamicItemsMenu.Name = StringTable.je(926537828)
		Me.DynamicItemsMenu.Size = New System.Drawing.Size(218, 22)
		Me.DynamicItemsMenu.Text = StringTable.je(926537805)
		'
		'ToolbarSeparator
		'
		Me.ToolbarSeparator.Name = StringTable.je(926537812)
		Me.ToolbarSeparator.Size = New System.Drawing.Size(215, 6)
		'
		'ExitItem
		'
		Me.ExitItem.Name = StringTable.je(926537918)
		Me.ExitItem.Size = New System.Drawing.Size(218, 22)
		Me.ExitItem.Text = StringTable.je(926537859)
		'
		'HelpMenu
		'
		Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupportItem, Me.HelpLowerSeparator, Me.LicencaSistemaMnu, Me.HelpSeparator, Me.AboutItem})
		Me.HelpMenu.Name = StringTable.je(926537887)
		Me.HelpMenu.Size = New System.Drawing.Size(50, 20)
		Me.HelpMenu.Text = StringTable.je(926537966)
		'
		'SupportItem
		'
		Me.SupportItem.Name = StringTable.je(926537979)
		Me.SupportItem.Size = New System.Drawing.Size(248, 22)
		Me.SupportItem.Text = StringTable.je(926537934)
		'
		'HelpLowerSeparator
		'
		Me.HelpLowerSeparator.Name = StringTable.je(926537940)
		Me.HelpLowerSeparator.Size = New System.Drawing.Size(245, 6)
		'
		'LicencaSistemaMnu
		'
		Me.LicencaSistemaMnu.Name = StringTable.je(926538045)
		Me.LicencaSistemaMnu.Size = New System.Drawing.Size(248, 22)
		Me.LicencaSistemaMnu.Text = StringTable.je(926537991)
		'
		'HelpSeparator
		'
		Me.HelpSeparator.Name = StringTable.je(926538096)
		Me.HelpSeparator.Size = New System.Drawing.Size(245, 6)
		'
		'AboutItem
		'
		Me.AboutItem.Name = StringTable.je(926538051)
		Me.AboutItem.Size = New System.Drawing.Size(248, 22)
		Me.AboutItem.Text = StringTable.je(926538071)
		'
		'ToolStrip
		'
		Me.ToolStrip.CanOverflow = False
		Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
		Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DropDownButton})
		Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
		Me.ToolStrip.Name = StringTable.je(926538148)
		Me.ToolStrip.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
		Me.ToolStrip.Size = New System.Drawing.Size(404, 25)
		Me.ToolStrip.TabIndex = 4
		'
		'DropDownButton
		'
		Me.DropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.DropDownButton.Name = StringTable.je(926538121)
		Me.DropDownButton.Size = New System.Drawing.Size(99, 22)
		Me.DropDownButton.Text = StringTable.je(926538129)
		'
		'MainGroup
		'
		Me.MainGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.MainGroup.BackColor = System.Drawing.SystemColors.Control
		Me.MainGroup.Controls.Add(Me.WelcomeLabel)
		Me.MainGroup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.MainGroup.Location = New System.Drawing.Point(21, 61)
		Me.MainGroup.Margin = New System.Windows.Forms.Padding(12)
		Me.MainGroup.Name = StringTable.je(926538215)
		Me.MainGroup.Padding = New System.Windows.Forms.Padding(12)
		Me.MainGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.MainGroup.Size = New System.Drawing.Size(362, 319)
		Me.MainGroup.TabIndex = 0
		Me.MainGroup.TabStop = False
		'
		'WelcomeLabel
		'
		Me.WelcomeLabel.BackColor = System.Drawing.SystemColors.Control
		Me.WelcomeLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.WelcomeLabel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.WelcomeLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.WelcomeLabel.Location = New System.Drawing.Point(12, 25)
		Me.WelcomeLabel.Name = StringTable.je(926538229)
		Me.WelcomeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.WelcomeLabel.Size = New System.Drawing.Size(338, 282)
		Me.WelcomeLabel.TabIndex = 1
		Me.WelcomeLabel.Text = resources.GetString(StringTable.je(926538179))
		'
		'MainForm
		'
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(404, 401)
		Me.Controls.Add(Me.MainGroup)
		Me.Controls.Add(Me.ToolStrip)
		Me.Controls.Add(Me.MenuStrip)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 41)
		Me.MaximizeBox = False
		Me.Name = StringTable.je(926538198)
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = StringTable.je(926522378)
		Me.MenuStrip.ResumeLayout(False)
		Me.MenuStrip.PerformLayout()
		Me.ToolStrip.ResumeLayout(False)
		Me.ToolStrip.PerformLayout()
		Me.MainGroup.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub

	Public HintTip As System.Windows.Forms.ToolTip

	Public WithEvents ActivationStatusItem As System.Windows.Forms.ToolStripMenuItem

	Public WithEvents LicenseSeparator As System.Windows.Forms.ToolStripSeparator

	Public WithEvents DynamicItemsMenu As System.Windows.Forms.ToolStripMenuItem

	Public WithEvents ExitItem As System.Windows.Forms.ToolStripMenuItem

	Public WithEvents LicenseMenu As System.Windows.Forms.ToolStripMenuItem

	Public WithEvents SupportItem As System.Windows.Forms.ToolStripMenuItem

	Public WithEvents HelpSeparator As System.Windows.Forms.ToolStripSeparator

	Public WithEvents AboutItem As System.Windows.Forms.ToolStripMenuItem

	Public WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem

	Public WithEvents MenuStrip As System.Windows.Forms.MenuStrip

	Public WithEvents ToolStrip As System.Windows.Forms.ToolStrip

	Public WithEvents MainGroup As System.Windows.Forms.GroupBox

	Public WithEvents DropDownButton As System.Windows.Forms.ToolStripDropDownButton

	Public WithEvents ToolbarSeparator As System.Windows.Forms.ToolStripSeparator

	Friend WithEvents LicencaSistemaMnu As System.Windows.Forms.ToolStripMenuItem

	Public WithEvents WelcomeLabel As System.Windows.Forms.Label

	Friend WithEvents RegisterItem As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents ActivateItem As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents ChooseActivationItem As System.Windows.Forms.ToolStripMenuItem

	Friend WithEvents LicenseLowerSeparator As System.Windows.Forms.ToolStripSeparator

	Friend WithEvents HelpLowerSeparator As System.Windows.Forms.ToolStripSeparator
End Class
