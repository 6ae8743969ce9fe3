<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RecordForm5
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public HintTip As System.Windows.Forms.ToolTip
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ToolBarPanel As System.Windows.Forms.GroupBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents ItemOneCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ItemTwoCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ItemThreeCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ItemFourCheck As NORRARA.Visual.CheckBox
    Friend WithEvents SwapButton As System.Windows.Forms.Button
    Friend WithEvents ItemFiveCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ItemSixCheck As NORRARA.Visual.CheckBox

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm5))
        Me.HintTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NameBox = New System.Windows.Forms.TextBox()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.ToolBarPanel = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.ItemOneCheck = New NORRARA.Visual.CheckBox()
        Me.ItemTwoCheck = New NORRARA.Visual.CheckBox()
        Me.ItemThreeCheck = New NORRARA.Visual.CheckBox()
        Me.ItemFourCheck = New NORRARA.Visual.CheckBox()
        Me.SwapButton = New System.Windows.Forms.Button()
        Me.ItemFiveCheck = New NORRARA.Visual.CheckBox()
        Me.ItemSixCheck = New NORRARA.Visual.CheckBox()
        Me.ToolBarPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(114, 54)
        Me.NotesBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(500, 172)
        Me.NotesBox.TabIndex = 6
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(197, 9)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1275598090)
        Me.QuickSearchButton.TabIndex = 2
        Me.QuickSearchButton.TabStop = False
        '
        'NameBox
        '
        Me.NameBox.Location = New System.Drawing.Point(114, 32)
        Me.NameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameBox.MaxLength = 40
        Me.NameBox.Name = StringResources.GetCachedString(1276819506)
        Me.NameBox.Size = New System.Drawing.Size(500, 20)
        Me.NameBox.TabIndex = 4
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = ""
        Me.CodeBox.Location = New System.Drawing.Point(114, 10)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = StringResources.GetCachedString(1276819457)
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 1
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ToolBarPanel
        '
        Me.ToolBarPanel.Controls.Add(Me.CloseButton)
        Me.ToolBarPanel.Controls.Add(Me.SaveButton)
        Me.ToolBarPanel.Controls.Add(Me.NewButton)
        Me.ToolBarPanel.Controls.Add(Me.DeleteButton)
        Me.ToolBarPanel.Controls.Add(Me.FirstButton)
        Me.ToolBarPanel.Controls.Add(Me.PreviousButton)
        Me.ToolBarPanel.Controls.Add(Me.NextButton)
        Me.ToolBarPanel.Controls.Add(Me.LastButton)
        Me.ToolBarPanel.Controls.Add(Me.PrintButton)
        Me.ToolBarPanel.Controls.Add(Me.PrintPreviewButton)
        Me.ToolBarPanel.Controls.Add(Me.LockButton)
        Me.ToolBarPanel.Controls.Add(Me.StatusFlag)
        Me.ToolBarPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolBarPanel.Location = New System.Drawing.Point(0, 299)
        Me.ToolBarPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ToolBarPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolBarPanel.Size = New System.Drawing.Size(624, 42)
        Me.ToolBarPanel.TabIndex = 14
        Me.ToolBarPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(559, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 10
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(433, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 8
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(370, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 7
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(496, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 9
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 5
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 6
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 17
        Me.StatusFlag.TabStop = False
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(41, 57)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = StringResources.GetCachedString(1276819473)
        Me.DescriptionLabel.Size = New System.Drawing.Size(70, 13)
        Me.DescriptionLabel.TabIndex = 5
        Me.DescriptionLabel.Text = StringResources.GetCachedString(1276672639)
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(56, 35)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = StringResources.GetCachedString(1276819582)
        Me.NameLabel.Size = New System.Drawing.Size(55, 13)
        Me.NameLabel.TabIndex = 3
        Me.NameLabel.Text = StringResources.GetCachedString(1276819533)
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(71, 13)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276819549)
        Me.CodeLabel.Size = New System.Drawing.Size(40, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = StringResources.GetCachedString(1276778758)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemOneCheck
        '
        Me.ItemOneCheck.AutoSize = True
        Me.ItemOneCheck.Location = New System.Drawing.Point(117, 230)
        Me.ItemOneCheck.Name = StringResources.GetCachedString(1275598107)
        Me.ItemOneCheck.Size = New System.Drawing.Size(174, 17)
        Me.ItemOneCheck.TabIndex = 7
        Me.ItemOneCheck.Text = StringResources.GetCachedString(1275598194)
        '
        'ItemTwoCheck
        '
        Me.ItemTwoCheck.AutoSize = True
        Me.ItemTwoCheck.Location = New System.Drawing.Point(117, 253)
        Me.ItemTwoCheck.Name = StringResources.GetCachedString(1275598161)
        Me.ItemTwoCheck.Size = New System.Drawing.Size(193, 17)
        Me.ItemTwoCheck.TabIndex = 8
        Me.ItemTwoCheck.Text = StringResources.GetCachedString(1275597486)
        '
        'ItemThreeCheck
        '
        Me.ItemThreeCheck.AutoSize = True
        Me.ItemThreeCheck.Location = New System.Drawing.Point(316, 253)
        Me.ItemThreeCheck.Name = StringResources.GetCachedString(1275597456)
        Me.ItemThreeCheck.Size = New System.Drawing.Size(198, 17)
        Me.ItemThreeCheck.TabIndex = 11
        Me.ItemThreeCheck.Text = StringResources.GetCachedString(1275597550)
        '
        'ItemFourCheck
        '
        Me.ItemFourCheck.AutoSize = True
        Me.ItemFourCheck.Location = New System.Drawing.Point(316, 230)
        Me.ItemFourCheck.Name = StringResources.GetCachedString(1276506435)
        Me.ItemFourCheck.Size = New System.Drawing.Size(175, 17)
        Me.ItemFourCheck.TabIndex = 10
        Me.ItemFourCheck.Text = StringResources.GetCachedString(1276506449)
        '
        'SwapButton
        '
        Me.SwapButton.AutoSize = True
        Me.SwapButton.Location = New System.Drawing.Point(529, 230)
        Me.SwapButton.Name = StringResources.GetCachedString(1275597521)
        Me.SwapButton.Size = New System.Drawing.Size(76, 23)
        Me.SwapButton.TabIndex = 13
        Me.SwapButton.Text = StringResources.GetCachedString(1276504042)
        '
        'ItemFiveCheck
        '
        Me.ItemFiveCheck.AutoSize = True
        Me.ItemFiveCheck.Location = New System.Drawing.Point(117, 276)
        Me.ItemFiveCheck.Name = StringResources.GetCachedString(1275597348)
        Me.ItemFiveCheck.Size = New System.Drawing.Size(284, 17)
        Me.ItemFiveCheck.TabIndex = 9
        Me.ItemFiveCheck.Text = StringResources.GetCachedString(1275597322)
        '
        'ItemSixCheck
        '
        Me.ItemSixCheck.AutoSize = True
        Me.ItemSixCheck.Location = New System.Drawing.Point(400, 276)
        Me.ItemSixCheck.Name = StringResources.GetCachedString(1275597378)
        Me.ItemSixCheck.Size = New System.Drawing.Size(224, 17)
        Me.ItemSixCheck.TabIndex = 12
        Me.ItemSixCheck.Text = StringResources.GetCachedString(1275597729)
        '
        'RecordForm5
        '
        Me.ClientSize = New System.Drawing.Size(624, 341)
        Me.Controls.Add(Me.ItemSixCheck)
        Me.Controls.Add(Me.ItemFiveCheck)
        Me.Controls.Add(Me.SwapButton)
        Me.Controls.Add(Me.ItemThreeCheck)
        Me.Controls.Add(Me.ItemFourCheck)
        Me.Controls.Add(Me.ItemTwoCheck)
        Me.Controls.Add(Me.ItemOneCheck)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.ToolBarPanel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1275597712)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275597799)
        Me.ToolBarPanel.ResumeLayout(False)
        Me.ToolBarPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
