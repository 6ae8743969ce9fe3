Imports NORRARA

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PageEntryForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PageEntryForm))
        Me.TipHelper = New System.Windows.Forms.ToolTip(Me.components)
        Me.TreeImages = New System.Windows.Forms.ImageList(Me.components)
        Me.NavTree = New System.Windows.Forms.TreeView()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.CategoryCombo = New System.Windows.Forms.ComboBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.MenuButton = New System.Windows.Forms.Button()
        Me.CloseButton = New Visual.ButtonFechar()
        Me.SaveButton = New Visual.ButtonGravar()
        Me.NewButton = New Visual.ButtonNovo()
        Me.DeleteButton = New Visual.ButtonExcluir()
        Me.FirstButton = New Visual.ButtonPrimeiro()
        Me.PreviousButton = New Visual.ButtonAnterior()
        Me.NextButton = New Visual.ButtonProximo()
        Me.LastButton = New Visual.ButtonUltimo()
        Me.PrintButton = New Visual.ButtonImprimir()
        Me.PreviewButton = New Visual.ButtonVisImpressao()
        Me.LockButton = New Visual.ButtonBloquear()
        Me.StatusFlag = New Visual.InfoFlag()
        Me.QuickSearchButton = New Visual.ButtonPesqRapida()
        Me.NameBox = New System.Windows.Forms.TextBox()
        Me.CodeBox = New Visual.TextBox()
        Me.ParentCodeBox = New Visual.TextBox()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.ParentLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.CategoryLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeImages
        '
        Me.TreeImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.TreeImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.TreeImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'NavTree
        '
        Me.NavTree.HideSelection = False
        Me.NavTree.LabelEdit = True
        Me.NavTree.Location = New System.Drawing.Point(6, 197)
        Me.NavTree.Name = StringResources.GetCachedString(1276639333)
        Me.NavTree.Size = New System.Drawing.Size(607, 233)
        Me.NavTree.TabIndex = 14
        '
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(123, 54)
        Me.NotesBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(485, 94)
        Me.NotesBox.TabIndex = 6
        '
        'CategoryCombo
        '
        Me.CategoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryCombo.Location = New System.Drawing.Point(123, 150)
        Me.CategoryCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.CategoryCombo.Name = StringResources.GetCachedString(1276639352)
        Me.CategoryCombo.Size = New System.Drawing.Size(304, 21)
        Me.CategoryCombo.TabIndex = 8
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.MenuButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.NewButton)
        Me.ButtonPanel.Controls.Add(Me.DeleteButton)
        Me.ButtonPanel.Controls.Add(Me.FirstButton)
        Me.ButtonPanel.Controls.Add(Me.PreviousButton)
        Me.ButtonPanel.Controls.Add(Me.NextButton)
        Me.ButtonPanel.Controls.Add(Me.LastButton)
        Me.ButtonPanel.Controls.Add(Me.PrintButton)
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.LockButton)
        Me.ButtonPanel.Controls.Add(Me.StatusFlag)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(618, 42)
        Me.ButtonPanel.TabIndex = 15
        Me.ButtonPanel.TabStop = False
        '
        'MenuButton
        '
        Me.MenuButton.AutoSize = True
        Me.MenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MenuButton.Location = New System.Drawing.Point(228, 12)
        Me.MenuButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.MenuButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.MenuButton.Name = StringResources.GetCachedString(1276942837)
        Me.MenuButton.Size = New System.Drawing.Size(62, 24)
        Me.MenuButton.TabIndex = 7
        Me.MenuButton.TabStop = False
        Me.MenuButton.Text = StringResources.GetCachedString(1276942788)
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(553, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 11
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(427, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 9
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(364, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 8
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(490, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 10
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
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PreviewButton.TabIndex = 5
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
        Me.StatusFlag.TabIndex = 20
        Me.StatusFlag.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(206, 9)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1276953799)
        Me.QuickSearchButton.TabIndex = 2
        Me.QuickSearchButton.TabStop = False
        '
        'NameBox
        '
        Me.NameBox.Location = New System.Drawing.Point(123, 32)
        Me.NameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameBox.MaxLength = 40
        Me.NameBox.Name = StringResources.GetCachedString(1276819506)
        Me.NameBox.Size = New System.Drawing.Size(485, 20)
        Me.NameBox.TabIndex = 4
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = String.Empty
        Me.CodeBox.Location = New System.Drawing.Point(123, 10)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = StringResources.GetCachedString(1276819457)
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 1
        Me.CodeBox.TipoDados = Visual.TiposDados.Inteiro
        '
        'ParentCodeBox
        '
        Me.ParentCodeBox.CaracterEspecialPermitir = String.Empty
        Me.ParentCodeBox.Location = New System.Drawing.Point(123, 173)
        Me.ParentCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ParentCodeBox.MaxLength = 10
        Me.ParentCodeBox.Name = StringResources.GetCachedString(1277087123)
        Me.ParentCodeBox.Size = New System.Drawing.Size(103, 20)
        Me.ParentCodeBox.TabIndex = 12
        Me.ParentCodeBox.TipoDados = Visual.TiposDados.Inteiro
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.HintLabel.Location = New System.Drawing.Point(227, 176)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HintLabel.Name = StringResources.GetCachedString(1277087210)
        Me.HintLabel.Size = New System.Drawing.Size(329, 13)
        Me.HintLabel.TabIndex = 13
        Me.HintLabel.Text = StringResources.GetCachedString(1277087169)
        '
        'ParentLabel
        '
        Me.ParentLabel.AutoSize = True
        Me.ParentLabel.Location = New System.Drawing.Point(46, 176)
        Me.ParentLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ParentLabel.Name = StringResources.GetCachedString(1277086985)
        Me.ParentLabel.Size = New System.Drawing.Size(76, 13)
        Me.ParentLabel.TabIndex = 11
        Me.ParentLabel.Text = StringResources.GetCachedString(1277087072)
        Me.ParentLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(46, 57)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.GetCachedString(1276819473)
        Me.NotesLabel.Size = New System.Drawing.Size(76, 13)
        Me.NotesLabel.TabIndex = 5
        Me.NotesLabel.Text = StringResources.GetCachedString(1276819562)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CategoryLabel
        '
        Me.CategoryLabel.AutoSize = True
        Me.CategoryLabel.Location = New System.Drawing.Point(81, 153)
        Me.CategoryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CategoryLabel.Name = StringResources.GetCachedString(1276639305)
        Me.CategoryLabel.Size = New System.Drawing.Size(41, 13)
        Me.CategoryLabel.TabIndex = 7
        Me.CategoryLabel.Text = StringResources.GetCachedString(1276906935)
        Me.CategoryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(67, 35)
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
        Me.CodeLabel.Location = New System.Drawing.Point(82, 13)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276819549)
        Me.CodeLabel.Size = New System.Drawing.Size(40, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = StringResources.GetCachedString(1276778758)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PageEntryForm
        '
        Me.ClientSize = New System.Drawing.Size(618, 475)
        Me.Controls.Add(Me.NavTree)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.CategoryCombo)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.ParentCodeBox)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.ParentLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.CategoryLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276955727)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276639326)
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public TipHelper As ToolTip
    Friend WithEvents TreeImages As ImageList
    Friend WithEvents NavTree As TreeView
    Friend WithEvents NotesBox As TextBox
    Friend WithEvents CategoryCombo As ComboBox
    Friend WithEvents MenuButton As Button
    Friend WithEvents CloseButton As Visual.ButtonFechar
    Friend WithEvents SaveButton As Visual.ButtonGravar
    Friend WithEvents NewButton As Visual.ButtonNovo
    Friend WithEvents DeleteButton As Visual.ButtonExcluir
    Friend WithEvents FirstButton As Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As Visual.ButtonAnterior
    Friend WithEvents NextButton As Visual.ButtonProximo
    Friend WithEvents LastButton As Visual.ButtonUltimo
    Friend WithEvents PrintButton As Visual.ButtonImprimir
    Friend WithEvents PreviewButton As Visual.ButtonVisImpressao
    Friend WithEvents LockButton As Visual.ButtonBloquear
    Friend WithEvents StatusFlag As Visual.InfoFlag
    Friend WithEvents ButtonPanel As GroupBox
    Friend WithEvents QuickSearchButton As Visual.ButtonPesqRapida
    Friend WithEvents NameBox As TextBox
    Friend WithEvents CodeBox As Visual.TextBox
    Friend WithEvents ParentCodeBox As Visual.TextBox
    Friend WithEvents HintLabel As Label
    Friend WithEvents ParentLabel As Label
    Friend WithEvents NotesLabel As Label
    Friend WithEvents CategoryLabel As Label
    Friend WithEvents NameLabel As Label
    Friend WithEvents CodeLabel As Label
End Class
