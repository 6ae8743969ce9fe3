<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MovementForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MovementForm))
        Me.Tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DayCombo = New System.Windows.Forms.ComboBox()
        Me.MonthCombo = New System.Windows.Forms.ComboBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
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
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.DescriptionBox = New NORRARA.Visual.TextBox()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.MonthLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.YearLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(591, 30)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1276940757)
        Me.QuickSearchButton.TabIndex = 3
        Me.QuickSearchButton.TabStop = False
        '
        'DayCombo
        '
        Me.DayCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DayCombo.Location = New System.Drawing.Point(327, 12)
        Me.DayCombo.Name = StringResources.GetCachedString(1276940591)
        Me.DayCombo.Size = New System.Drawing.Size(82, 21)
        Me.DayCombo.TabIndex = 1
        '
        'MonthCombo
        '
        Me.MonthCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MonthCombo.Location = New System.Drawing.Point(114, 12)
        Me.MonthCombo.Name = StringResources.GetCachedString(1276940600)
        Me.MonthCombo.Size = New System.Drawing.Size(139, 21)
        Me.MonthCombo.TabIndex = 0
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.NewButton)
        Me.ButtonPanel.Controls.Add(Me.DeleteButton)
        Me.ButtonPanel.Controls.Add(Me.FirstButton)
        Me.ButtonPanel.Controls.Add(Me.PreviousButton)
        Me.ButtonPanel.Controls.Add(Me.NextButton)
        Me.ButtonPanel.Controls.Add(Me.LastButton)
        Me.ButtonPanel.Controls.Add(Me.PrintButton)
        Me.ButtonPanel.Controls.Add(Me.PrintPreviewButton)
        Me.ButtonPanel.Controls.Add(Me.LockButton)
        Me.ButtonPanel.Controls.Add(Me.StatusFlag)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 167)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(615, 42)
        Me.ButtonPanel.TabIndex = 5
        Me.ButtonPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(550, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 16
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(424, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 14
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(361, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 13
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(487, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 15
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 6
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 7
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 8
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 9
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 10
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 11
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.TabIndex = 12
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
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(114, 57)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(496, 76)
        Me.NotesBox.TabIndex = 4
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(114, 36)
        Me.DescriptionBox.MaxLength = 254
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276819506)
        Me.DescriptionBox.Size = New System.Drawing.Size(475, 19)
        Me.DescriptionBox.TabIndex = 2
        '
        'HintLabel
        '
        Me.HintLabel.Location = New System.Drawing.Point(111, 138)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HintLabel.Name = StringResources.GetCachedString(1276831788)
        Me.HintLabel.Size = New System.Drawing.Size(493, 16)
        Me.HintLabel.TabIndex = 21
        Me.HintLabel.Text = StringResources.GetCachedString(1276940549)
        '
        'MonthLabel
        '
        Me.MonthLabel.Location = New System.Drawing.Point(66, 12)
        Me.MonthLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MonthLabel.Name = StringResources.GetCachedString(1276944045)
        Me.MonthLabel.Size = New System.Drawing.Size(43, 19)
        Me.MonthLabel.TabIndex = 20
        Me.MonthLabel.Text = StringResources.GetCachedString(1276933981)
        Me.MonthLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.Location = New System.Drawing.Point(27, 57)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.GetCachedString(1276819473)
        Me.NotesLabel.Size = New System.Drawing.Size(82, 19)
        Me.NotesLabel.TabIndex = 19
        Me.NotesLabel.Text = StringResources.GetCachedString(1276819562)
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Location = New System.Drawing.Point(42, 36)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = StringResources.GetCachedString(1276819582)
        Me.DescriptionLabel.Size = New System.Drawing.Size(67, 19)
        Me.DescriptionLabel.TabIndex = 18
        Me.DescriptionLabel.Text = StringResources.GetCachedString(1276819533)
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'YearLabel
        '
        Me.YearLabel.Location = New System.Drawing.Point(279, 12)
        Me.YearLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.YearLabel.Name = StringResources.GetCachedString(1276944062)
        Me.YearLabel.Size = New System.Drawing.Size(43, 19)
        Me.YearLabel.TabIndex = 17
        Me.YearLabel.Text = StringResources.GetCachedString(1276944011)
        Me.YearLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MovementForm
        '
        Me.ClientSize = New System.Drawing.Size(615, 209)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.DayCombo)
        Me.Controls.Add(Me.MonthCombo)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.MonthLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.YearLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276944017)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276944105)
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public Tips As System.Windows.Forms.ToolTip
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DayCombo As System.Windows.Forms.ComboBox
    Friend WithEvents MonthCombo As System.Windows.Forms.ComboBox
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
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionBox As NORRARA.Visual.TextBox
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents MonthLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents YearLabel As System.Windows.Forms.Label
End Class
