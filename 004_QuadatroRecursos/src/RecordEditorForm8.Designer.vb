<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class RecordEditorForm8
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Public FormToolTip As System.Windows.Forms.ToolTip

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditorForm8))
        Me.FormToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GetNextMatchButton = New System.Windows.Forms.Button
        Me.GetFindButton = New System.Windows.Forms.Button
        Me.GetCodeSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.GetCodeTextBox = New NORRARA.Visual.TextBox
        Me.GetDescriptionTextBox = New NORRARA.Visual.TextBox
        Me.GetShortCodeTextBox = New NORRARA.Visual.TextBox
        Me.GetDescriptionSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.GetHiddenTextBox = New System.Windows.Forms.TextBox
        Me.GetPrimaryCodeTextBox = New NORRARA.Visual.TextBox
        Me.GetThirdCodeTextBox = New NORRARA.Visual.TextBox
        Me.GetLongDescriptionBox = New System.Windows.Forms.TextBox
        Me.GetFourthSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.GetFourthCodeTextBox = New NORRARA.Visual.TextBox
        Me.GetTypeComboBox = New System.Windows.Forms.ComboBox
        Me.GetImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.GetTreeView = New System.Windows.Forms.TreeView
        Me.GetBottomPanel = New System.Windows.Forms.GroupBox
        Me.GetSearchButton = New NORRARA.Visual.ButtonPesquisar
        Me.GetSearchTextBox = New System.Windows.Forms.TextBox
        Me.GetCollapseButton = New System.Windows.Forms.Button
        Me.GetExpandButton = New System.Windows.Forms.Button
        Me.GetCloseButton = New NORRARA.Visual.ButtonFechar
        Me.GetLoadingLabel = New System.Windows.Forms.Label
        Me.GetValueLabel = New System.Windows.Forms.Label
        Me.GetCodeLabel = New System.Windows.Forms.Label
        Me.GetThirdLink = New NORRARA.Visual.LinkLabel
        Me.GetFirstLink = New NORRARA.Visual.LinkLabel
        Me.GetSecondLink = New NORRARA.Visual.LinkLabel
        Me.GetCaptionLabel = New System.Windows.Forms.Label
        Me.GetBottomPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'GetNextMatchButton
        '
        Me.GetNextMatchButton.AutoSize = True
        Me.GetNextMatchButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GetNextMatchButton.Location = New System.Drawing.Point(280, 12)
        Me.GetNextMatchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.GetNextMatchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetNextMatchButton.Name = StringResources.GetCachedString(1276497075)
        Me.GetNextMatchButton.Size = New System.Drawing.Size(60, 24)
        Me.GetNextMatchButton.TabIndex = 4
        Me.GetNextMatchButton.Text = StringResources.GetCachedString(1276497033)
        Me.FormToolTip.SetToolTip(Me.GetNextMatchButton, StringResources.GetCachedString(1276621086))
        '
        'GetFindButton
        '
        Me.GetFindButton.AutoSize = True
        Me.GetFindButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GetFindButton.Location = New System.Drawing.Point(66, 12)
        Me.GetFindButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetFindButton.Name = StringResources.GetCachedString(1276621173)
        Me.GetFindButton.Size = New System.Drawing.Size(60, 24)
        Me.GetFindButton.TabIndex = 2
        Me.GetFindButton.Text = StringResources.GetCachedString(1276621132)
        Me.FormToolTip.SetToolTip(Me.GetFindButton, StringResources.GetCachedString(1276497308))
        '
        'GetCodeSearchButton
        '
        Me.GetCodeSearchButton.Location = New System.Drawing.Point(255, 35)
        Me.GetCodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeSearchButton.Name = StringResources.GetCachedString(1276621149)
        Me.GetCodeSearchButton.TabIndex = 5
        Me.GetCodeSearchButton.TabStop = False
        '
        'GetCodeTextBox
        '
        Me.GetCodeTextBox.CaracterEspecialPermitir = ""
        Me.GetCodeTextBox.Location = New System.Drawing.Point(507, 35)
        Me.GetCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetCodeTextBox.MaxLength = 20
        Me.GetCodeTextBox.Name = StringResources.GetCachedString(1276505337)
        Me.GetCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.GetCodeTextBox.TabIndex = 9
        Me.GetCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'GetDescriptionTextBox
        '
        Me.GetDescriptionTextBox.CaracterEspecialPermitir = ""
        Me.GetDescriptionTextBox.Location = New System.Drawing.Point(327, 35)
        Me.GetDescriptionTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetDescriptionTextBox.MaxLength = 20
        Me.GetDescriptionTextBox.Name = StringResources.GetCachedString(1276498093)
        Me.GetDescriptionTextBox.Size = New System.Drawing.Size(82, 20)
        Me.GetDescriptionTextBox.TabIndex = 7
        Me.GetDescriptionTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'GetShortCodeTextBox
        '
        Me.GetShortCodeTextBox.CaracterEspecialPermitir = ""
        Me.GetShortCodeTextBox.Location = New System.Drawing.Point(129, 57)
        Me.GetShortCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetShortCodeTextBox.MaxLength = 10
        Me.GetShortCodeTextBox.Name = StringResources.GetCachedString(1276501496)
        Me.GetShortCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.GetShortCodeTextBox.TabIndex = 11
        Me.GetShortCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'GetDescriptionSearchButton
        '
        Me.GetDescriptionSearchButton.Location = New System.Drawing.Point(213, 57)
        Me.GetDescriptionSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.GetDescriptionSearchButton.Name = StringResources.GetCachedString(1276498875)
        Me.GetDescriptionSearchButton.TabIndex = 12
        Me.GetDescriptionSearchButton.TabStop = False
        '
        'GetHiddenTextBox
        '
        Me.GetHiddenTextBox.Location = New System.Drawing.Point(234, 57)
        Me.GetHiddenTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetHiddenTextBox.MaxLength = 0
        Me.GetHiddenTextBox.Name = StringResources.GetCachedString(1276501451)
        Me.GetHiddenTextBox.ReadOnly = True
        Me.GetHiddenTextBox.Size = New System.Drawing.Size(355, 20)
        Me.GetHiddenTextBox.TabIndex = 13
        Me.GetHiddenTextBox.TabStop = False
        '
        'GetPrimaryCodeTextBox
        '
        Me.GetPrimaryCodeTextBox.CaracterEspecialPermitir = ""
        Me.GetPrimaryCodeTextBox.Location = New System.Drawing.Point(129, 35)
        Me.GetPrimaryCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetPrimaryCodeTextBox.MaxLength = 10
        Me.GetPrimaryCodeTextBox.Name = StringResources.GetCachedString(1276624562)
        Me.GetPrimaryCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.GetPrimaryCodeTextBox.TabIndex = 3
        Me.GetPrimaryCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'GetThirdCodeTextBox
        '
        Me.GetThirdCodeTextBox.CaracterEspecialPermitir = ""
        Me.GetThirdCodeTextBox.Location = New System.Drawing.Point(213, 35)
        Me.GetThirdCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetThirdCodeTextBox.MaxLength = 3
        Me.GetThirdCodeTextBox.Name = StringResources.GetCachedString(1276624513)
        Me.GetThirdCodeTextBox.Size = New System.Drawing.Size(40, 20)
        Me.GetThirdCodeTextBox.TabIndex = 4
        Me.GetThirdCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'GetLongDescriptionBox
        '
        Me.GetLongDescriptionBox.Location = New System.Drawing.Point(234, 79)
        Me.GetLongDescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetLongDescriptionBox.MaxLength = 0
        Me.GetLongDescriptionBox.Name = StringResources.GetCachedString(1276823226)
        Me.GetLongDescriptionBox.ReadOnly = True
        Me.GetLongDescriptionBox.Size = New System.Drawing.Size(355, 20)
        Me.GetLongDescriptionBox.TabIndex = 17
        Me.GetLongDescriptionBox.TabStop = False
        '
        'GetFourthSearchButton
        '
        Me.GetFourthSearchButton.Location = New System.Drawing.Point(213, 79)
        Me.GetFourthSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.GetFourthSearchButton.Name = StringResources.GetCachedString(1276823203)
        Me.GetFourthSearchButton.TabIndex = 16
        Me.GetFourthSearchButton.TabStop = False
        '
        'GetFourthCodeTextBox
        '
        Me.GetFourthCodeTextBox.CaracterEspecialPermitir = ""
        Me.GetFourthCodeTextBox.Location = New System.Drawing.Point(129, 79)
        Me.GetFourthCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetFourthCodeTextBox.MaxLength = 10
        Me.GetFourthCodeTextBox.Name = StringResources.GetCachedString(1276819789)
        Me.GetFourthCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.GetFourthCodeTextBox.TabIndex = 15
        Me.GetFourthCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'GetTypeComboBox
        '
        Me.GetTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetTypeComboBox.Location = New System.Drawing.Point(129, 12)
        Me.GetTypeComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetTypeComboBox.Name = StringResources.GetCachedString(1276624535)
        Me.GetTypeComboBox.Size = New System.Drawing.Size(460, 21)
        Me.GetTypeComboBox.TabIndex = 1
        '
        'GetImageList
        '
        Me.GetImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.GetImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.GetImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'GetTreeView
        '
        Me.GetTreeView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GetTreeView.HideSelection = False
        Me.GetTreeView.LabelEdit = True
        Me.GetTreeView.Location = New System.Drawing.Point(6, 106)
        Me.GetTreeView.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.GetTreeView.Name = StringResources.GetCachedString(1276624612)
        Me.GetTreeView.Size = New System.Drawing.Size(740, 417)
        Me.GetTreeView.TabIndex = 18
        '
        'GetBottomPanel
        '
        Me.GetBottomPanel.Controls.Add(Me.GetSearchButton)
        Me.GetBottomPanel.Controls.Add(Me.GetNextMatchButton)
        Me.GetBottomPanel.Controls.Add(Me.GetSearchTextBox)
        Me.GetBottomPanel.Controls.Add(Me.GetFindButton)
        Me.GetBottomPanel.Controls.Add(Me.GetCollapseButton)
        Me.GetBottomPanel.Controls.Add(Me.GetExpandButton)
        Me.GetBottomPanel.Controls.Add(Me.GetCloseButton)
        Me.GetBottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GetBottomPanel.Location = New System.Drawing.Point(0, 529)
        Me.GetBottomPanel.Name = StringResources.GetCachedString(1276820286)
        Me.GetBottomPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.GetBottomPanel.Size = New System.Drawing.Size(751, 42)
        Me.GetBottomPanel.TabIndex = 20
        Me.GetBottomPanel.TabStop = False
        '
        'GetSearchButton
        '
        Me.GetSearchButton.Location = New System.Drawing.Point(620, 12)
        Me.GetSearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetSearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetSearchButton.Name = StringResources.GetCachedString(1276942804)
        Me.GetSearchButton.TabIndex = 5
        '
        'GetSearchTextBox
        '
        Me.GetSearchTextBox.Location = New System.Drawing.Point(129, 13)
        Me.GetSearchTextBox.MaxLength = 50
        Me.GetSearchTextBox.Name = StringResources.GetCachedString(1276624638)
        Me.GetSearchTextBox.Size = New System.Drawing.Size(148, 20)
        Me.GetSearchTextBox.TabIndex = 3
        '
        'GetCollapseButton
        '
        Me.GetCollapseButton.Location = New System.Drawing.Point(33, 12)
        Me.GetCollapseButton.Margin = New System.Windows.Forms.Padding(3, 0, 6, 0)
        Me.GetCollapseButton.Name = StringResources.GetCachedString(1276624589)
        Me.GetCollapseButton.Size = New System.Drawing.Size(24, 24)
        Me.GetCollapseButton.TabIndex = 1
        '
        'GetExpandButton
        '
        Me.GetExpandButton.Location = New System.Drawing.Point(6, 12)
        Me.GetExpandButton.Margin = New System.Windows.Forms.Padding(0)
        Me.GetExpandButton.Name = StringResources.GetCachedString(1276624417)
        Me.GetExpandButton.Size = New System.Drawing.Size(24, 24)
        Me.GetExpandButton.TabIndex = 0
        '
        'GetCloseButton
        '
        Me.GetCloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.GetCloseButton.Location = New System.Drawing.Point(686, 12)
        Me.GetCloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GetCloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GetCloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.GetCloseButton.TabIndex = 6
        '
        'GetLoadingLabel
        '
        Me.GetLoadingLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GetLoadingLabel.AutoSize = True
        Me.GetLoadingLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276899598), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetLoadingLabel.ForeColor = System.Drawing.Color.Gray
        Me.GetLoadingLabel.Location = New System.Drawing.Point(120, 289)
        Me.GetLoadingLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetLoadingLabel.Name = StringResources.GetCachedString(1276899613)
        Me.GetLoadingLabel.Size = New System.Drawing.Size(511, 24)
        Me.GetLoadingLabel.TabIndex = 19
        Me.GetLoadingLabel.Text = StringResources.GetCachedString(1276899700)
        Me.GetLoadingLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.GetLoadingLabel.Visible = False
        '
        'GetValueLabel
        '
        Me.GetValueLabel.AutoSize = True
        Me.GetValueLabel.Location = New System.Drawing.Point(416, 38)
        Me.GetValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetValueLabel.Name = StringResources.GetCachedString(1276498170)
        Me.GetValueLabel.Size = New System.Drawing.Size(90, 13)
        Me.GetValueLabel.TabIndex = 8
        Me.GetValueLabel.Text = StringResources.GetCachedString(1276930478)
        Me.GetValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetCodeLabel
        '
        Me.GetCodeLabel.AutoSize = True
        Me.GetCodeLabel.Location = New System.Drawing.Point(277, 38)
        Me.GetCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCodeLabel.Name = StringResources.GetCachedString(1276498050)
        Me.GetCodeLabel.Size = New System.Drawing.Size(46, 13)
        Me.GetCodeLabel.TabIndex = 6
        Me.GetCodeLabel.Text = StringResources.GetCachedString(1276616995)
        Me.GetCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetThirdLink
        '
        Me.GetThirdLink.AutoSize = True
        Me.GetThirdLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetThirdLink.Location = New System.Drawing.Point(29, 60)
        Me.GetThirdLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetThirdLink.Name = StringResources.GetCachedString(1276502712)
        Me.GetThirdLink.Size = New System.Drawing.Size(97, 13)
        Me.GetThirdLink.TabIndex = 10
        Me.GetThirdLink.Text = StringResources.GetCachedString(1276624437)
        Me.GetThirdLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetFirstLink
        '
        Me.GetFirstLink.AutoSize = True
        Me.GetFirstLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetFirstLink.Location = New System.Drawing.Point(24, 38)
        Me.GetFirstLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetFirstLink.Name = StringResources.GetCachedString(1276624403)
        Me.GetFirstLink.Size = New System.Drawing.Size(102, 13)
        Me.GetFirstLink.TabIndex = 2
        Me.GetFirstLink.Text = StringResources.GetCachedString(1276624486)
        Me.GetFirstLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetSecondLink
        '
        Me.GetSecondLink.AutoSize = True
        Me.GetSecondLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetSecondLink.Location = New System.Drawing.Point(80, 82)
        Me.GetSecondLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetSecondLink.Name = StringResources.GetCachedString(1276823151)
        Me.GetSecondLink.Size = New System.Drawing.Size(46, 13)
        Me.GetSecondLink.TabIndex = 14
        Me.GetSecondLink.Text = StringResources.GetCachedString(1276685264)
        Me.GetSecondLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetCaptionLabel
        '
        Me.GetCaptionLabel.AutoSize = True
        Me.GetCaptionLabel.Location = New System.Drawing.Point(25, 15)
        Me.GetCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetCaptionLabel.Name = StringResources.GetCachedString(1276452138)
        Me.GetCaptionLabel.Size = New System.Drawing.Size(101, 13)
        Me.GetCaptionLabel.TabIndex = 0
        Me.GetCaptionLabel.Text = StringResources.GetCachedString(1276452155)
        Me.GetCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordEditorForm8
        '
        Me.CancelButton = Me.GetCloseButton
        Me.ClientSize = New System.Drawing.Size(751, 571)
        Me.Controls.Add(Me.GetCodeSearchButton)
        Me.Controls.Add(Me.GetCodeTextBox)
        Me.Controls.Add(Me.GetDescriptionTextBox)
        Me.Controls.Add(Me.GetShortCodeTextBox)
        Me.Controls.Add(Me.GetDescriptionSearchButton)
        Me.Controls.Add(Me.GetHiddenTextBox)
        Me.Controls.Add(Me.GetPrimaryCodeTextBox)
        Me.Controls.Add(Me.GetThirdCodeTextBox)
        Me.Controls.Add(Me.GetLongDescriptionBox)
        Me.Controls.Add(Me.GetFourthSearchButton)
        Me.Controls.Add(Me.GetFourthCodeTextBox)
        Me.Controls.Add(Me.GetTypeComboBox)
        Me.Controls.Add(Me.GetBottomPanel)
        Me.Controls.Add(Me.GetLoadingLabel)
        Me.Controls.Add(Me.GetValueLabel)
        Me.Controls.Add(Me.GetCodeLabel)
        Me.Controls.Add(Me.GetThirdLink)
        Me.Controls.Add(Me.GetFirstLink)
        Me.Controls.Add(Me.GetSecondLink)
        Me.Controls.Add(Me.GetCaptionLabel)
        Me.Controls.Add(Me.GetTreeView)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = StringResources.GetCachedString(1276624505)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276665275)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GetBottomPanel.ResumeLayout(False)
        Me.GetBottomPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    Friend WithEvents GetCodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents GetDescriptionTextBox As NORRARA.Visual.TextBox
    Friend WithEvents GetShortCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents GetDescriptionSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetHiddenTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GetPrimaryCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents GetThirdCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents GetLongDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents GetFourthSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents GetFourthCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents GetTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents GetImageList As System.Windows.Forms.ImageList
    Friend WithEvents GetTreeView As System.Windows.Forms.TreeView
    Friend WithEvents GetSearchButton As NORRARA.Visual.ButtonPesquisar
    Friend WithEvents GetNextMatchButton As System.Windows.Forms.Button
    Friend WithEvents GetSearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GetFindButton As System.Windows.Forms.Button
    Friend WithEvents GetCollapseButton As System.Windows.Forms.Button
    Friend WithEvents GetExpandButton As System.Windows.Forms.Button
    Friend WithEvents GetCloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GetBottomPanel As System.Windows.Forms.GroupBox
    Friend WithEvents GetLoadingLabel As System.Windows.Forms.Label
    Friend WithEvents GetValueLabel As System.Windows.Forms.Label
    Friend WithEvents GetCodeLabel As System.Windows.Forms.Label
    Friend WithEvents GetThirdLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetFirstLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetSecondLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GetCaptionLabel As System.Windows.Forms.Label
End Class
