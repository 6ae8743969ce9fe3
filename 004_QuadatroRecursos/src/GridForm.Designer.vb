<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class GridForm
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridForm))
		Me.HelpTooltip = New System.Windows.Forms.ToolTip(Me.components)
		Me.HeaderLabel = New System.Windows.Forms.Label()
		Me.ResultGrid = New NORRARA.Visual.FlexGrid()
		Me.ButtonPanel = New System.Windows.Forms.GroupBox()
		Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
		Me.CloseButton = New NORRARA.Visual.ButtonFechar()
		Me.FooterLabel = New System.Windows.Forms.Label()
		CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ButtonPanel.SuspendLayout()
		Me.SuspendLayout()
		Me.HeaderLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.HeaderLabel.Location = New System.Drawing.Point(9, 9)
		Me.HeaderLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.HeaderLabel.Name = StringResources.GetCachedString(1276823838)
		Me.HeaderLabel.Size = New System.Drawing.Size(701, 41)
		Me.HeaderLabel.TabIndex = 0
		Me.HeaderLabel.Text = StringResources.GetCachedString(1276463311)
		Me.ResultGrid.AllowMoveRows = False
		Me.ResultGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ResultGrid.Location = New System.Drawing.Point(7, 70)
		Me.ResultGrid.Name = StringResources.GetCachedString(1276464623)
		Me.ResultGrid.ShowLineNumbers = True
		Me.ResultGrid.Size = New System.Drawing.Size(707, 376)
		Me.ResultGrid.TabIndex = 3
		Me.ButtonPanel.Controls.Add(Me.SearchButton)
		Me.ButtonPanel.Controls.Add(Me.CloseButton)
		Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ButtonPanel.Location = New System.Drawing.Point(0, 447)
		Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
		Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
		Me.ButtonPanel.Size = New System.Drawing.Size(719, 42)
		Me.ButtonPanel.TabIndex = 4
		Me.ButtonPanel.TabStop = False
		Me.SearchButton.Location = New System.Drawing.Point(589, 12)
		Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.SearchButton.Name = StringResources.GetCachedString(1276464639)
		Me.SearchButton.TabIndex = 0
		Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CloseButton.Location = New System.Drawing.Point(653, 12)
		Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
		Me.CloseButton.TabIndex = 1
		Me.FooterLabel.AutoSize = True
		Me.FooterLabel.Location = New System.Drawing.Point(9, 50)
		Me.FooterLabel.Name = StringResources.GetCachedString(1276821989)
		Me.FooterLabel.Size = New System.Drawing.Size(121, 13)
		Me.FooterLabel.TabIndex = 1
		Me.FooterLabel.Text = StringResources.GetCachedString(1276463500)
		Me.ClientSize = New System.Drawing.Size(719, 489)
		Me.Controls.Add(Me.FooterLabel)
		Me.Controls.Add(Me.ButtonPanel)
		Me.Controls.Add(Me.ResultGrid)
		Me.Controls.Add(Me.HeaderLabel)
		Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MinimumSize = New System.Drawing.Size(640, 480)
		Me.Name = StringResources.GetCachedString(1276463598)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = StringResources.GetCachedString(1276463556)
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ButtonPanel.ResumeLayout(False)
		Me.ButtonPanel.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub

	Public HelpTooltip As System.Windows.Forms.ToolTip
	Friend WithEvents HeaderLabel As System.Windows.Forms.Label
	Friend WithEvents ResultGrid As NORRARA.Visual.FlexGrid
	Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
	Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
	Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
	Friend WithEvents FooterLabel As System.Windows.Forms.Label

End Class
