<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordForm4
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Me.components IsNot Nothing Then
            Me.components.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm4))
        Me.HintTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusTextBox = New System.Windows.Forms.TextBox()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NumberTextBox = New NORRARA.Visual.TextBox()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.CostsTabPage = New System.Windows.Forms.TabPage()
        Me.CostsGrid = New NORRARA.Visual.FlexGrid()
        Me.MaterialsLabel = New System.Windows.Forms.Label()
        Me.MaterialsGrid = New NORRARA.Visual.FlexGrid()
        Me.NotesTabPage = New System.Windows.Forms.TabPage()
        Me.NotesTextBox = New System.Windows.Forms.TextBox()
        Me.SummaryTabPage = New System.Windows.Forms.TabPage()
        Me.SummaryTextBox = New System.Windows.Forms.TextBox()
        Me.TreeTabPage = New System.Windows.Forms.TabPage()
        Me.StructureTreeView = New System.Windows.Forms.TreeView()
        Me.ButtonsGroupBox = New System.Windows.Forms.GroupBox()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.TreeImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusCaptionLabel = New System.Windows.Forms.Label()
        Me.NumberLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.CalcOrderTextBox = New System.Windows.Forms.TextBox()
        Me.CalcOrderLabel = New System.Windows.Forms.Label()
        Me.MainTabControl.SuspendLayout()
        Me.CostsTabPage.SuspendLayout()
        CType(Me.CostsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaterialsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NotesTabPage.SuspendLayout()
        Me.SummaryTabPage.SuspendLayout()
        Me.TreeTabPage.SuspendLayout()
        Me.ButtonsGroupBox.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.StatusTextBox.Location = New System.Drawing.Point(105, 34)
        Me.StatusTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusTextBox.MaxLength = 0
        Me.StatusTextBox.Name = StringResources.GetCachedString(1276636229)
        Me.StatusTextBox.ReadOnly = True
        Me.StatusTextBox.Size = New System.Drawing.Size(553, 20)
        Me.StatusTextBox.TabIndex = 5
        Me.StatusTextBox.TabStop = False
        Me.DescriptionTextBox.Location = New System.Drawing.Point(231, 12)
        Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionTextBox.MaxLength = 0
        Me.DescriptionTextBox.Name = StringResources.GetCachedString(1276953739)
        Me.DescriptionTextBox.ReadOnly = True
        Me.DescriptionTextBox.Size = New System.Drawing.Size(427, 20)
        Me.DescriptionTextBox.TabIndex = 3
        Me.DescriptionTextBox.TabStop = False
        Me.QuickSearchButton.Location = New System.Drawing.Point(209, 11)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1276953756)
        Me.QuickSearchButton.TabIndex = 2
        Me.QuickSearchButton.TabStop = False
        Me.NumberTextBox.CaracterEspecialPermitir = String.Empty
        Me.NumberTextBox.Location = New System.Drawing.Point(105, 12)
        Me.NumberTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NumberTextBox.MaxLength = 13
        Me.NumberTextBox.Name = StringResources.GetCachedString(1276953846)
        Me.NumberTextBox.Size = New System.Drawing.Size(103, 20)
        Me.NumberTextBox.TabIndex = 1
        Me.NumberTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.MainTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainTabControl.Controls.Add(Me.CostsTabPage)
        Me.MainTabControl.Controls.Add(Me.NotesTabPage)
        Me.MainTabControl.Controls.Add(Me.SummaryTabPage)
        Me.MainTabControl.Controls.Add(Me.TreeTabPage)
        Me.MainTabControl.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabControl.Location = New System.Drawing.Point(6, 80)
        Me.MainTabControl.Name = StringResources.GetCachedString(1276636255)
        Me.MainTabControl.SelectedIndex = 3
        Me.MainTabControl.Size = New System.Drawing.Size(681, 310)
        Me.MainTabControl.TabIndex = 8
        Me.CostsTabPage.Controls.Add(Me.CostsGrid)
        Me.CostsTabPage.Controls.Add(Me.MaterialsLabel)
        Me.CostsTabPage.Controls.Add(Me.MaterialsGrid)
        Me.CostsTabPage.Location = New System.Drawing.Point(4, 22)
        Me.CostsTabPage.Name = StringResources.GetCachedString(1276636594)
        Me.CostsTabPage.Size = New System.Drawing.Size(673, 284)
        Me.CostsTabPage.TabIndex = 0
        Me.CostsTabPage.Text = StringResources.GetCachedString(1276636559)
        Me.CostsGrid.AllowInsertRemoveRows = False
        Me.CostsGrid.AllowMenus = False
        Me.CostsGrid.AllowMoveRows = False
        Me.CostsGrid.AllowSort = False
        Me.CostsGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.CostsGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.CostsGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CostsGrid.IsReady = True
        Me.CostsGrid.Location = New System.Drawing.Point(0, 0)
        Me.CostsGrid.Name = StringResources.GetCachedString(1277009187)
        Me.CostsGrid.ReadOnly = False
        Me.CostsGrid.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.CostsGrid.Size = New System.Drawing.Size(673, 165)
        Me.CostsGrid.TabIndex = 6
        Me.MaterialsLabel.AutoSize = True
        Me.MaterialsLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MaterialsLabel.Location = New System.Drawing.Point(0, 165)
        Me.MaterialsLabel.Name = StringResources.GetCachedString(1276823838)
        Me.MaterialsLabel.Size = New System.Drawing.Size(107, 13)
        Me.MaterialsLabel.TabIndex = 8
        Me.MaterialsLabel.Text = StringResources.GetCachedString(1276636575)
        Me.MaterialsGrid.AllowInsertRemoveRows = False
        Me.MaterialsGrid.AllowMenus = False
        Me.MaterialsGrid.AllowMoveRows = False
        Me.MaterialsGrid.AllowSort = False
        Me.MaterialsGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.MaterialsGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.MaterialsGrid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MaterialsGrid.IsReady = True
        Me.MaterialsGrid.Location = New System.Drawing.Point(0, 178)
        Me.MaterialsGrid.Name = StringResources.GetCachedString(1276636664)
        Me.MaterialsGrid.ReadOnly = False
        Me.MaterialsGrid.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.MaterialsGrid.Size = New System.Drawing.Size(673, 106)
        Me.MaterialsGrid.TabIndex = 7
        Me.NotesTabPage.Controls.Add(Me.NotesTextBox)
        Me.NotesTabPage.Location = New System.Drawing.Point(4, 22)
        Me.NotesTabPage.Name = StringResources.GetCachedString(1276636627)
        Me.NotesTabPage.Size = New System.Drawing.Size(673, 284)
        Me.NotesTabPage.TabIndex = 1
        Me.NotesTabPage.Text = StringResources.GetCachedString(1276672639)
        Me.NotesTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotesTextBox.Location = New System.Drawing.Point(0, 0)
        Me.NotesTextBox.MaxLength = 0
        Me.NotesTextBox.Multiline = True
        Me.NotesTextBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesTextBox.Size = New System.Drawing.Size(673, 284)
        Me.NotesTextBox.TabIndex = 8
        Me.SummaryTabPage.Controls.Add(Me.SummaryTextBox)
        Me.SummaryTabPage.Location = New System.Drawing.Point(4, 22)
        Me.SummaryTabPage.Name = StringResources.GetCachedString(1276636460)
        Me.SummaryTabPage.Padding = New System.Windows.Forms.Padding(12)
        Me.SummaryTabPage.Size = New System.Drawing.Size(673, 284)
        Me.SummaryTabPage.TabIndex = 2
        Me.SummaryTabPage.Text = StringResources.GetCachedString(1276149710)
        Me.SummaryTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SummaryTextBox.Font = New System.Drawing.Font(StringResources.GetCachedString(1276636425), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SummaryTextBox.Location = New System.Drawing.Point(12, 12)
        Me.SummaryTextBox.MaxLength = 0
        Me.SummaryTextBox.Multiline = True
        Me.SummaryTextBox.Name = StringResources.GetCachedString(1276636440)
        Me.SummaryTextBox.ReadOnly = True
        Me.SummaryTextBox.Size = New System.Drawing.Size(649, 260)
        Me.SummaryTextBox.TabIndex = 9
        Me.SummaryTextBox.TabStop = False
        Me.TreeTabPage.Controls.Add(Me.StructureTreeView)
        Me.TreeTabPage.Location = New System.Drawing.Point(4, 22)
        Me.TreeTabPage.Name = StringResources.GetCachedString(1276636531)
        Me.TreeTabPage.Size = New System.Drawing.Size(673, 284)
        Me.TreeTabPage.TabIndex = 3
        Me.TreeTabPage.Text = StringResources.GetCachedString(1276636492)
        Me.StructureTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StructureTreeView.HideSelection = False
        Me.StructureTreeView.Indent = 88
        Me.StructureTreeView.Location = New System.Drawing.Point(0, 0)
        Me.StructureTreeView.Name = StringResources.GetCachedString(1276635813)
        Me.StructureTreeView.Size = New System.Drawing.Size(673, 284)
        Me.StructureTreeView.TabIndex = 10
        Me.ButtonsGroupBox.Controls.Add(Me.LockButton)
        Me.ButtonsGroupBox.Controls.Add(Me.PreviewButton)
        Me.ButtonsGroupBox.Controls.Add(Me.PrintButton)
        Me.ButtonsGroupBox.Controls.Add(Me.LastButton)
        Me.ButtonsGroupBox.Controls.Add(Me.NextButton)
        Me.ButtonsGroupBox.Controls.Add(Me.PreviousButton)
        Me.ButtonsGroupBox.Controls.Add(Me.FirstButton)
        Me.ButtonsGroupBox.Controls.Add(Me.DeleteButton)
        Me.ButtonsGroupBox.Controls.Add(Me.NewButton)
        Me.ButtonsGroupBox.Controls.Add(Me.SaveButton)
        Me.ButtonsGroupBox.Controls.Add(Me.CloseButton)
        Me.ButtonsGroupBox.Controls.Add(Me.StatusFlag)
        Me.ButtonsGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsGroupBox.Location = New System.Drawing.Point(0, 390)
        Me.ButtonsGroupBox.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonsGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonsGroupBox.Size = New System.Drawing.Size(692, 42)
        Me.ButtonsGroupBox.TabIndex = 9
        Me.ButtonsGroupBox.TabStop = False
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 18
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PreviewButton.TabIndex = 17
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 16
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 15
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 14
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 13
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 12
        Me.DeleteButton.Location = New System.Drawing.Point(564, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 21
        Me.NewButton.Location = New System.Drawing.Point(438, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 19
        Me.SaveButton.Location = New System.Drawing.Point(501, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 20
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(627, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 22
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 23
        Me.StatusFlag.TabStop = False
        Me.TreeImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.TreeImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.TreeImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.StatusCaptionLabel.AutoSize = True
        Me.StatusCaptionLabel.Location = New System.Drawing.Point(14, 37)
        Me.StatusCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusCaptionLabel.Name = StringResources.GetCachedString(1276635832)
        Me.StatusCaptionLabel.Size = New System.Drawing.Size(90, 13)
        Me.StatusCaptionLabel.TabIndex = 4
        Me.StatusCaptionLabel.Text = StringResources.GetCachedString(1276635794)
        Me.StatusCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.NumberLinkLabel.AutoSize = True
        Me.NumberLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NumberLinkLabel.Location = New System.Drawing.Point(60, 15)
        Me.NumberLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NumberLinkLabel.Name = StringResources.GetCachedString(1276953644)
        Me.NumberLinkLabel.Size = New System.Drawing.Size(44, 13)
        Me.NumberLinkLabel.TabIndex = 0
        Me.NumberLinkLabel.Text = StringResources.GetCachedString(1276684478)
        Me.NumberLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CalcOrderTextBox.Location = New System.Drawing.Point(105, 56)
        Me.CalcOrderTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CalcOrderTextBox.MaxLength = 0
        Me.CalcOrderTextBox.Name = StringResources.GetCachedString(1276635877)
        Me.CalcOrderTextBox.ReadOnly = True
        Me.CalcOrderTextBox.Size = New System.Drawing.Size(553, 20)
        Me.CalcOrderTextBox.TabIndex = 7
        Me.CalcOrderTextBox.TabStop = False
        Me.CalcOrderLabel.AutoSize = True
        Me.CalcOrderLabel.Location = New System.Drawing.Point(14, 59)
        Me.CalcOrderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CalcOrderLabel.Name = StringResources.GetCachedString(1276981316)
        Me.CalcOrderLabel.Size = New System.Drawing.Size(89, 13)
        Me.CalcOrderLabel.TabIndex = 6
        Me.CalcOrderLabel.Text = StringResources.GetCachedString(1276635902)
        Me.CalcOrderLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ClientSize = New System.Drawing.Size(692, 432)
        Me.Controls.Add(Me.CalcOrderTextBox)
        Me.Controls.Add(Me.CalcOrderLabel)
        Me.Controls.Add(Me.StatusTextBox)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.NumberTextBox)
        Me.Controls.Add(Me.MainTabControl)
        Me.Controls.Add(Me.ButtonsGroupBox)
        Me.Controls.Add(Me.StatusCaptionLabel)
        Me.Controls.Add(Me.NumberLinkLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = StringResources.GetCachedString(1276635856)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276635698)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainTabControl.ResumeLayout(False)
        Me.CostsTabPage.ResumeLayout(False)
        Me.CostsTabPage.PerformLayout()
        CType(Me.CostsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaterialsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NotesTabPage.ResumeLayout(False)
        Me.NotesTabPage.PerformLayout()
        Me.SummaryTabPage.ResumeLayout(False)
        Me.SummaryTabPage.PerformLayout()
        Me.TreeTabPage.ResumeLayout(False)
        Me.ButtonsGroupBox.ResumeLayout(False)
        Me.ButtonsGroupBox.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public HintTip As System.Windows.Forms.ToolTip
    Friend WithEvents StatusTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NumberTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CostsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents MaterialsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents CostsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NotesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SummaryTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SummaryTabPage As System.Windows.Forms.TabPage
    Friend WithEvents StructureTreeView As System.Windows.Forms.TreeView
    Friend WithEvents TreeTabPage As System.Windows.Forms.TabPage
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TreeImageList As System.Windows.Forms.ImageList
    Friend WithEvents StatusCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents NumberLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents CalcOrderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CalcOrderLabel As System.Windows.Forms.Label
    Friend WithEvents MaterialsLabel As System.Windows.Forms.Label
End Class
