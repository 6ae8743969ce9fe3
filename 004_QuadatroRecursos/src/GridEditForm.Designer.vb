<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridEditForm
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

    Public _helpTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents ItemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents ItemsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents TreeImages As System.Windows.Forms.ImageList
    Friend WithEvents ItemTree As System.Windows.Forms.TreeView
    Friend WithEvents DetailGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents DetailGroup As System.Windows.Forms.GroupBox
    Friend WithEvents MenuButton As System.Windows.Forms.Button
    Friend WithEvents FilterCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesquisar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents FooterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents InfoLabel As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridEditForm))
        Me._helpTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuButton = New System.Windows.Forms.Button
        Me.ItemsGroup = New System.Windows.Forms.GroupBox
        Me.ItemsGrid = New NORRARA.Visual.FlexGrid
        Me.TreeImages = New System.Windows.Forms.ImageList(Me.components)
        Me.ItemTree = New System.Windows.Forms.TreeView
        Me.DetailGroup = New System.Windows.Forms.GroupBox
        Me.DetailGrid = New NORRARA.Visual.FlexGrid
        Me.FooterGroup = New System.Windows.Forms.GroupBox
        Me.StatusFlag = New NORRARA.Visual.InfoFlag
        Me.FilterCombo = New System.Windows.Forms.ComboBox
        Me.SearchButton = New NORRARA.Visual.ButtonPesquisar
        Me.SaveButton = New NORRARA.Visual.ButtonGravar
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.CountLabel = New System.Windows.Forms.Label
        Me.InfoLabel = New System.Windows.Forms.Label
        Me.DescriptionBox = New System.Windows.Forms.TextBox
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.CodeBox = New NORRARA.Visual.TextBox
        Me.ConfigLink = New NORRARA.Visual.LinkLabel
        Me.ItemsGroup.SuspendLayout()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailGroup.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterGroup.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuButton
        '
        Me.MenuButton.AutoSize = True
        Me.MenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MenuButton.Location = New System.Drawing.Point(6, 12)
        Me.MenuButton.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.MenuButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.MenuButton.Name = StringResources.GetCachedString(1276942837)
        Me.MenuButton.Size = New System.Drawing.Size(62, 24)
        Me.MenuButton.TabIndex = 0
        Me.MenuButton.TabStop = False
        Me.MenuButton.Text = StringResources.GetCachedString(1276942788)
        '
        'ItemsGroup
        '
        Me.ItemsGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemsGroup.Controls.Add(Me.ItemsGrid)
        Me.ItemsGroup.Location = New System.Drawing.Point(6, 12)
        Me.ItemsGroup.Name = StringResources.GetCachedString(1277008803)
        Me.ItemsGroup.Size = New System.Drawing.Size(793, 134)
        Me.ItemsGroup.TabIndex = 0
        Me.ItemsGroup.TabStop = False
        Me.ItemsGroup.Text = StringResources.GetCachedString(1275788178)
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AllowMoveRows = False
        Me.ItemsGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemsGrid.Location = New System.Drawing.Point(3, 16)
        Me.ItemsGrid.Name = StringResources.GetCachedString(1277098028)
        Me.ItemsGrid.ShowLineNumbers = True
        Me.ItemsGrid.Size = New System.Drawing.Size(787, 115)
        Me.ItemsGrid.TabIndex = 0
        '
        'TreeImages
        '
        Me.TreeImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.TreeImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.TreeImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'ItemTree
        '
        Me.ItemTree.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ItemTree.Location = New System.Drawing.Point(12, 152)
        Me.ItemTree.Name = StringResources.GetCachedString(1276635813)
        Me.ItemTree.Size = New System.Drawing.Size(364, 286)
        Me.ItemTree.TabIndex = 5
        '
        'DetailGroup
        '
        Me.DetailGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailGroup.Controls.Add(Me.DetailGrid)
        Me.DetailGroup.Location = New System.Drawing.Point(382, 148)
        Me.DetailGroup.Name = StringResources.GetCachedString(1275788254)
        Me.DetailGroup.Size = New System.Drawing.Size(417, 290)
        Me.DetailGroup.TabIndex = 6
        Me.DetailGroup.TabStop = False
        Me.DetailGroup.Text = StringResources.GetCachedString(1275788077)
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowMoveRows = False
        Me.DetailGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailGrid.Location = New System.Drawing.Point(3, 16)
        Me.DetailGrid.Name = StringResources.GetCachedString(1277009187)
        Me.DetailGrid.ShowLineNumbers = True
        Me.DetailGrid.Size = New System.Drawing.Size(411, 271)
        Me.DetailGrid.TabIndex = 0
        '
        'FooterGroup
        '
        Me.FooterGroup.Controls.Add(Me.StatusFlag)
        Me.FooterGroup.Controls.Add(Me.MenuButton)
        Me.FooterGroup.Controls.Add(Me.FilterCombo)
        Me.FooterGroup.Controls.Add(Me.SearchButton)
        Me.FooterGroup.Controls.Add(Me.SaveButton)
        Me.FooterGroup.Controls.Add(Me.CloseButton)
        Me.FooterGroup.Controls.Add(Me.CountLabel)
        Me.FooterGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FooterGroup.Location = New System.Drawing.Point(0, 444)
        Me.FooterGroup.Name = StringResources.GetCachedString(1276820286)
        Me.FooterGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FooterGroup.Size = New System.Drawing.Size(804, 42)
        Me.FooterGroup.TabIndex = 7
        Me.FooterGroup.TabStop = False
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(272, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 6
        Me.StatusFlag.TabStop = False
        '
        'FilterCombo
        '
        Me.FilterCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterCombo.Location = New System.Drawing.Point(109, 14)
        Me.FilterCombo.Name = StringResources.GetCachedString(1275788103)
        Me.FilterCombo.Size = New System.Drawing.Size(157, 21)
        Me.FilterCombo.TabIndex = 2
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(673, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1276942804)
        Me.SearchButton.TabIndex = 4
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(610, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 3
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(739, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 5
        '
        'CountLabel
        '
        Me.CountLabel.AutoSize = True
        Me.CountLabel.Location = New System.Drawing.Point(74, 17)
        Me.CountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CountLabel.Name = StringResources.GetCachedString(1275788113)
        Me.CountLabel.Size = New System.Drawing.Size(32, 13)
        Me.CountLabel.TabIndex = 1
        Me.CountLabel.Text = StringResources.GetCachedString(1275787427)
        Me.CountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276899598), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel.ForeColor = System.Drawing.Color.Gray
        Me.InfoLabel.Location = New System.Drawing.Point(157, 231)
        Me.InfoLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.InfoLabel.Name = StringResources.GetCachedString(1276899613)
        Me.InfoLabel.Size = New System.Drawing.Size(491, 24)
        Me.InfoLabel.TabIndex = 3
        Me.InfoLabel.Text = StringResources.GetCachedString(1275787438)
        Me.InfoLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.InfoLabel.Visible = False
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(525, 4)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionBox.MaxLength = 0
        Me.DescriptionBox.Name = StringResources.GetCachedString(1277009156)
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(271, 20)
        Me.DescriptionBox.TabIndex = 4
        Me.DescriptionBox.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(503, 3)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1277009179)
        Me.QuickSearchButton.TabIndex = 3
        Me.QuickSearchButton.TabStop = False
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = String.Empty
        Me.CodeBox.Location = New System.Drawing.Point(420, 4)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = StringResources.GetCachedString(1277009262)
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 2
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ConfigLink
        '
        Me.ConfigLink.AutoSize = True
        Me.ConfigLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ConfigLink.Location = New System.Drawing.Point(382, 7)
        Me.ConfigLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ConfigLink.Name = StringResources.GetCachedString(1277009273)
        Me.ConfigLink.Size = New System.Drawing.Size(35, 13)
        Me.ConfigLink.TabIndex = 1
        Me.ConfigLink.Text = StringResources.GetCachedString(1276694838)
        Me.ConfigLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GridEditForm
        '
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(804, 486)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.ConfigLink)
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.ItemsGroup)
        Me.Controls.Add(Me.ItemTree)
        Me.Controls.Add(Me.DetailGroup)
        Me.Controls.Add(Me.FooterGroup)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(800, 525)
        Me.Name = StringResources.GetCachedString(1275787497)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276668859)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ItemsGroup.ResumeLayout(False)
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailGroup.ResumeLayout(False)
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterGroup.ResumeLayout(False)
        Me.FooterGroup.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ConfigLink As NORRARA.Visual.LinkLabel
End Class
