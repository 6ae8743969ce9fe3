<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditorForm4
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditorForm4))
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.NotesTab = New System.Windows.Forms.TabPage()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.ItemsTab = New System.Windows.Forms.TabPage()
        Me.ItemGrid = New NORRARA.Visual.FlexGrid()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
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
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.MainTabs.SuspendLayout()
        Me.NotesTab.SuspendLayout()
        Me.ItemsTab.SuspendLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.NotesTab)
        Me.MainTabs.Controls.Add(Me.ItemsTab)
        Me.MainTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabs.Location = New System.Drawing.Point(6, 59)
        Me.MainTabs.Name = "MainTabs"
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New System.Drawing.Size(609, 267)
        Me.MainTabs.TabIndex = 5
        '
        'NotesTab
        '
        Me.NotesTab.Controls.Add(Me.NotesBox)
        Me.NotesTab.Location = New System.Drawing.Point(4, 22)
        Me.NotesTab.Name = "NotesTab"
        Me.NotesTab.Size = New System.Drawing.Size(601, 241)
        Me.NotesTab.TabIndex = 0
        Me.NotesTab.Text = "Observações"
        '
        'NotesBox
        '
        Me.NotesBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotesBox.Location = New System.Drawing.Point(0, 0)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = "NotesBox"
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(601, 241)
        Me.NotesBox.TabIndex = 0
        '
        'ItemsTab
        '
        Me.ItemsTab.Controls.Add(Me.ItemGrid)
        Me.ItemsTab.Location = New System.Drawing.Point(4, 22)
        Me.ItemsTab.Name = "ItemsTab"
        Me.ItemsTab.Size = New System.Drawing.Size(601, 241)
        Me.ItemsTab.TabIndex = 2
        Me.ItemsTab.Text = "Itens"
        '
        'ItemGrid
        '
        Me.ItemGrid.AllowMoveRows = False
        Me.ItemGrid.AutoRedraw = True
        Me.ItemGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemGrid.Location = New System.Drawing.Point(0, 0)
        Me.ItemGrid.Name = "ItemGrid"
        Me.ItemGrid.ShowLineNumbers = True
        Me.ItemGrid.Size = New System.Drawing.Size(601, 241)
        Me.ItemGrid.TabIndex = 0
        '
        'CodeBox
        '
        Me.CodeBox.Location = New System.Drawing.Point(108, 12)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = "CodeBox"
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 1
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(191, 11)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = "QuickSearchButton"
        Me.QuickSearchButton.TabIndex = 2
        Me.QuickSearchButton.TabStop = False
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(108, 33)
        Me.DescriptionBox.MaxLength = 40
        Me.DescriptionBox.Name = "DescriptionBox"
        Me.DescriptionBox.Size = New System.Drawing.Size(493, 20)
        Me.DescriptionBox.TabIndex = 4
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.LockButton)
        Me.ButtonPanel.Controls.Add(Me.PrintPreviewButton)
        Me.ButtonPanel.Controls.Add(Me.PrintButton)
        Me.ButtonPanel.Controls.Add(Me.LastButton)
        Me.ButtonPanel.Controls.Add(Me.NextButton)
        Me.ButtonPanel.Controls.Add(Me.PreviousButton)
        Me.ButtonPanel.Controls.Add(Me.FirstButton)
        Me.ButtonPanel.Controls.Add(Me.DeleteButton)
        Me.ButtonPanel.Controls.Add(Me.NewButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.StatusFlag)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 332)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(620, 42)
        Me.ButtonPanel.TabIndex = 6
        Me.ButtonPanel.TabStop = False
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = "LockButton"
        Me.LockButton.TabIndex = 7
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = "PrintPreviewButton"
        Me.PrintPreviewButton.TabIndex = 6
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.TabIndex = 5
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = "LastButton"
        Me.LastButton.TabIndex = 3
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.TabIndex = 2
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = "PreviousButton"
        Me.PreviousButton.TabIndex = 1
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = "FirstButton"
        Me.FirstButton.TabIndex = 0
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(492, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.TabIndex = 10
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(366, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = "NewButton"
        Me.NewButton.TabIndex = 8
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(429, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.TabIndex = 9
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(555, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 0
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = "StatusFlag"
        Me.StatusFlag.TabIndex = 35
        Me.StatusFlag.TabStop = False
        '
        'CodeLabel
        '
        Me.CodeLabel.Location = New System.Drawing.Point(60, 12)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "CodeLabel"
        Me.CodeLabel.Size = New System.Drawing.Size(43, 19)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = "Código:"
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Location = New System.Drawing.Point(10, 33)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(93, 19)
        Me.DescriptionLabel.TabIndex = 3
        Me.DescriptionLabel.Text = "Descrição:"
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordEditorForm4
        '
        Me.ClientSize = New System.Drawing.Size(620, 374)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "RecordEditorForm4"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Venda"
        Me.MainTabs.ResumeLayout(False)
        Me.NotesTab.ResumeLayout(False)
        Me.NotesTab.PerformLayout()
        Me.ItemsTab.ResumeLayout(False)
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents NotesTab As System.Windows.Forms.TabPage
    Friend WithEvents ItemGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents ItemsTab As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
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
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
End Class
