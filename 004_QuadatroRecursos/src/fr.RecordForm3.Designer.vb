Imports NORRARA

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RecordForm3
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public _toolTip As ToolTip
    Friend WithEvents Icons As ImageList
    Friend WithEvents NavTree As TreeView
    Friend WithEvents NotesBox As TextBox
    Friend WithEvents PopupButton As Button
    Friend WithEvents CloseButton As Visual.ButtonFechar
    Friend WithEvents SaveButton As Visual.ButtonGravar
    Friend WithEvents NewButton As Visual.ButtonNovo
    Friend WithEvents DeleteButton As Visual.ButtonExcluir
    Friend WithEvents FirstButton As Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As Visual.ButtonAnterior
    Friend WithEvents NextButton As Visual.ButtonProximo
    Friend WithEvents LastButton As Visual.ButtonUltimo
    Friend WithEvents PrintButton As Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As Visual.ButtonVisImpressao
    Friend WithEvents LockButton As Visual.ButtonBloquear
    Friend WithEvents StatusFlag As Visual.InfoFlag
    Friend WithEvents ButtonPanel As GroupBox
    Friend WithEvents QuickSearchButton As Visual.ButtonPesqRapida
    Friend WithEvents DescriptionBox As TextBox
    Friend WithEvents CodeBox As Visual.TextBox
    Friend WithEvents CodeLabel As Label
    Friend WithEvents DescriptionLabel As Label
    Friend WithEvents NotesLabel As Label

#Region "Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm3))
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Icons = New System.Windows.Forms.ImageList(Me.components)
        Me.NavTree = New System.Windows.Forms.TreeView
        Me.NotesBox = New System.Windows.Forms.TextBox
        Me.ButtonPanel = New System.Windows.Forms.GroupBox
        Me.PopupButton = New System.Windows.Forms.Button
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.SaveButton = New NORRARA.Visual.ButtonGravar
        Me.NewButton = New NORRARA.Visual.ButtonNovo
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior
        Me.NextButton = New NORRARA.Visual.ButtonProximo
        Me.LastButton = New NORRARA.Visual.ButtonUltimo
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao
        Me.LockButton = New NORRARA.Visual.ButtonBloquear
        Me.StatusFlag = New NORRARA.Visual.InfoFlag
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.DescriptionBox = New System.Windows.Forms.TextBox
        Me.CodeBox = New NORRARA.Visual.TextBox
        Me.CodeLabel = New Label
        Me.DescriptionLabel = New Label
        Me.NotesLabel = New Label
        Me.ButtonPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Icons
        '
        Me.Icons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.Icons.ImageSize = New System.Drawing.Size(16, 16)
        Me.Icons.TransparentColor = System.Drawing.Color.Transparent
        '
        'NavTree
        '
        Me.NavTree.HideSelection = False
        Me.NavTree.LabelEdit = True
        Me.NavTree.Location = New System.Drawing.Point(3, 153)
        Me.NavTree.Name = "___xu"
        Me.NavTree.Size = New System.Drawing.Size(610, 274)
        Me.NavTree.TabIndex = 4
        '
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(123, 54)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = "___x"
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(490, 94)
        Me.NotesBox.TabIndex = 3
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.PopupButton)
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
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = "___b"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(618, 42)
        Me.ButtonPanel.TabIndex = 5
        Me.ButtonPanel.TabStop = False
        '
        'PopupButton
        '
        Me.PopupButton.AutoSize = True
        Me.PopupButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PopupButton.Location = New System.Drawing.Point(228, 12)
        Me.PopupButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.PopupButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PopupButton.Name = "___xx"
        Me.PopupButton.Size = New System.Drawing.Size(62, 24)
        Me.PopupButton.TabIndex = 13
        Me.PopupButton.TabStop = False
        Me.PopupButton.Text = "Visualizar"
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(554, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "___o"
        Me.CloseButton.TabIndex = 17
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(428, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "___f"
        Me.SaveButton.TabIndex = 15
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(365, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = "___x"
        Me.NewButton.TabIndex = 14
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(491, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = "____m"
        Me.DeleteButton.TabIndex = 16
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = "___ax"
        Me.FirstButton.TabIndex = 6
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = "___7"
        Me.PreviousButton.TabIndex = 7
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = "___bt"
        Me.NextButton.TabIndex = 8
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = "____9"
        Me.LastButton.TabIndex = 9
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = "___ek"
        Me.PrintButton.TabIndex = 10
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = "___il"
        Me.PrintPreviewButton.TabIndex = 11
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = "___ar"
        Me.LockButton.TabIndex = 12
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = "___fy"
        Me.StatusFlag.TabIndex = 18
        Me.StatusFlag.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(207, 12)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = "___j"
        Me.QuickSearchButton.TabIndex = 1
        Me.QuickSearchButton.TabStop = False
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(123, 33)
        Me.DescriptionBox.MaxLength = 40
        Me.DescriptionBox.Name = "___f"
        Me.DescriptionBox.Size = New System.Drawing.Size(490, 20)
        Me.DescriptionBox.TabIndex = 2
        '
        'CodeBox
        '
        Me.CodeBox.Location = New System.Drawing.Point(123, 12)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = "___g"
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 0
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'CodeLabel
        '
        Me.CodeLabel.Location = New System.Drawing.Point(36, 54)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "___7"
        Me.CodeLabel.Size = New System.Drawing.Size(82, 19)
        Me.CodeLabel.TabIndex = 20
        Me.CodeLabel.Text = "Observação"
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Location = New System.Drawing.Point(51, 33)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = "___a"
        Me.DescriptionLabel.Size = New System.Drawing.Size(67, 19)
        Me.DescriptionLabel.TabIndex = 19
        Me.DescriptionLabel.Text = "Nome"
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.Location = New System.Drawing.Point(75, 12)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = "___w"
        Me.NotesLabel.Size = New System.Drawing.Size(43, 19)
        Me.NotesLabel.TabIndex = 18
        Me.NotesLabel.Text = "Código"
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordForm3
        '
        Me.ClientSize = New System.Drawing.Size(618, 475)
        Me.Controls.Add(Me.NavTree)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "__xnb"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Plano de Contas"
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
