<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CategoryLookupForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public HintDisplay As System.Windows.Forms.ToolTip
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CategoryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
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
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents CategoryLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CategoryLookupForm))
        Me.HintDisplay = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.CategoryCombo = New System.Windows.Forms.ComboBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NotesTextBox = New System.Windows.Forms.TextBox()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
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
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.CategoryLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(513, 174)
        Me.StatusCombo.Name = "StatusCombo"
        Me.StatusCombo.Size = New System.Drawing.Size(94, 21)
        Me.StatusCombo.TabIndex = 5
        '
        'CategoryCombo
        '
        Me.CategoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryCombo.Location = New System.Drawing.Point(117, 174)
        Me.CategoryCombo.Name = "CategoryCombo"
        Me.CategoryCombo.Size = New System.Drawing.Size(297, 21)
        Me.CategoryCombo.TabIndex = 4
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(201, 11)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = "QuickSearchButton"
        Me.QuickSearchButton.TabIndex = 1
        Me.QuickSearchButton.TabStop = False
        '
        'NotesTextBox
        '
        Me.NotesTextBox.Location = New System.Drawing.Point(117, 58)
        Me.NotesTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.NotesTextBox.MaxLength = 0
        Me.NotesTextBox.Multiline = True
        Me.NotesTextBox.Name = "NotesTextBox"
        Me.NotesTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesTextBox.Size = New System.Drawing.Size(490, 113)
        Me.NotesTextBox.TabIndex = 3
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Location = New System.Drawing.Point(117, 36)
        Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.DescriptionTextBox.MaxLength = 40
        Me.DescriptionTextBox.Name = "DescriptionTextBox"
        Me.DescriptionTextBox.Size = New System.Drawing.Size(490, 20)
        Me.DescriptionTextBox.TabIndex = 2
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(117, 12)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = "CodeTextBox"
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 0
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.eOracleNro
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
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 198)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(613, 42)
        Me.ButtonPanel.TabIndex = 6
        Me.ButtonPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(547, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 17
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(421, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.TabIndex = 15
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(358, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = "NewButton"
        Me.NewButton.TabIndex = 14
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(484, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.TabIndex = 16
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.FirstButton.Name = "FirstButton"
        Me.FirstButton.TabIndex = 7
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = "PreviousButton"
        Me.PreviousButton.TabIndex = 8
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.TabIndex = 9
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(88, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = "LastButton"
        Me.LastButton.TabIndex = 10
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(118, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.TabIndex = 11
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(145, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = "PrintPreviewButton"
        Me.PrintPreviewButton.TabIndex = 12
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(172, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = "LockButton"
        Me.LockButton.TabIndex = 13
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Location = New System.Drawing.Point(201, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = "StatusFlag"
        Me.StatusFlag.TabIndex = 18
        Me.StatusFlag.TabStop = False
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(427, 177)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(83, 13)
        Me.StatusLabel.TabIndex = 22
        Me.StatusLabel.Text = "&Tipo do Servid"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CategoryLabel
        '
        Me.CategoryLabel.AutoSize = True
        Me.CategoryLabel.Location = New System.Drawing.Point(29, 177)
        Me.CategoryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CategoryLabel.Name = "CategoryLabel"
        Me.CategoryLabel.Size = New System.Drawing.Size(85, 13)
        Me.CategoryLabel.TabIndex = 21
        Me.CategoryLabel.Text = "&Tipo de Servid"
        Me.CategoryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(38, 61)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = "NotesLabel"
        Me.NotesLabel.Size = New System.Drawing.Size(76, 13)
        Me.NotesLabel.TabIndex = 20
        Me.NotesLabel.Text = "&Observações"
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(59, 39)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(55, 13)
        Me.DescriptionLabel.TabIndex = 19
        Me.DescriptionLabel.Text = "&Descrição"
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(74, 15)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "CodeLabel"
        Me.CodeLabel.Size = New System.Drawing.Size(40, 13)
        Me.CodeLabel.TabIndex = 18
        Me.CodeLabel.Text = "&Código"
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CategoryLookupForm
        '
        Me.AutoSize = False
        Me.ClientSize = New System.Drawing.Size(613, 240)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.CategoryCombo)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.NotesTextBox)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.CategoryLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "CategoryLookupForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro - 4.0.1.0"
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
