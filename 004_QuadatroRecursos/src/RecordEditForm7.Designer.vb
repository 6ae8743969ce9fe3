<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditForm7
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
    Public HintTip As System.Windows.Forms.ToolTip
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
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
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents InfoFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents CategoryLabel As System.Windows.Forms.Label
    Friend WithEvents CategoryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FlagCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ActiveCheck As NORRARA.Visual.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm7))
        Me.HintTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.NotesBox = New System.Windows.Forms.TextBox
        Me.DescriptionBox = New System.Windows.Forms.TextBox
        Me.ButtonPanel = New System.Windows.Forms.GroupBox
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.SaveButton = New NORRARA.Visual.ButtonGravar
        Me.NewButton = New NORRARA.Visual.ButtonNovo
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior
        Me.NextButton = New NORRARA.Visual.ButtonProximo
        Me.LastButton = New NORRARA.Visual.ButtonUltimo
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao
        Me.LockButton = New NORRARA.Visual.ButtonBloquear
        Me.InfoFlag = New NORRARA.Visual.InfoFlag
        Me.NotesLabel = New System.Windows.Forms.Label
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.CodeLabel = New System.Windows.Forms.Label
        Me.CategoryLabel = New System.Windows.Forms.Label
        Me.CategoryCombo = New System.Windows.Forms.ComboBox
        Me.FlagCheck = New NORRARA.Visual.CheckBox
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.ActiveCheck = New NORRARA.Visual.CheckBox()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.InfoFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(117, 57)
        Me.NotesBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = "NotesBox"
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(490, 113)
        Me.NotesBox.TabIndex = 7
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(117, 35)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.DescriptionBox.MaxLength = 40
        Me.DescriptionBox.Name = "DescriptionBox"
        Me.DescriptionBox.Size = New System.Drawing.Size(490, 20)
        Me.DescriptionBox.TabIndex = 5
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
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.LockButton)
        Me.ButtonPanel.Controls.Add(Me.InfoFlag)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 198)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(613, 42)
        Me.ButtonPanel.TabIndex = 11
        Me.ButtonPanel.TabStop = False
        '
        'CloseButton
        '
        CType(Me.CloseButton, System.Windows.Forms.Button).DialogResult = System.Windows.Forms.DialogResult.Cancel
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
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(145, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = "PreviewButton"
        Me.PreviewButton.TabIndex = 12
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(172, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = "LockButton"
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 13
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InfoFlag
        '
        Me.InfoFlag.Disabled = False
        Me.InfoFlag.Location = New System.Drawing.Point(201, 12)
        Me.InfoFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.InfoFlag.Name = "InfoFlag"
        Me.InfoFlag.TabIndex = 18
        Me.InfoFlag.TabStop = False
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(38, 60)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = "NotesLabel"
        Me.NotesLabel.Size = New System.Drawing.Size(76, 13)
        Me.NotesLabel.TabIndex = 6
        Me.NotesLabel.Text = "Desc. Resumida:"
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(59, 38)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(55, 13)
        Me.DescriptionLabel.TabIndex = 4
        Me.DescriptionLabel.Text = "Descrição:"
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(74, 15)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "CodeLabel"
        Me.CodeLabel.Size = New System.Drawing.Size(40, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = "Código:"
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CategoryLabel
        '
        Me.CategoryLabel.AutoSize = True
        Me.CategoryLabel.Location = New System.Drawing.Point(29, 176)
        Me.CategoryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CategoryLabel.Name = "CategoryLabel"
        Me.CategoryLabel.Size = New System.Drawing.Size(85, 13)
        Me.CategoryLabel.TabIndex = 8
        Me.CategoryLabel.Text = "Pasta Principal:"
        Me.CategoryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CategoryCombo
        '
        Me.CategoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryCombo.Location = New System.Drawing.Point(117, 173)
        Me.CategoryCombo.Name = "CategoryCombo"
        Me.CategoryCombo.Size = New System.Drawing.Size(297, 21)
        Me.CategoryCombo.TabIndex = 9
        '
        'FlagCheck
        '
        CType(Me.FlagCheck, System.Windows.Forms.ButtonBase).AutoSize = True
        Me.FlagCheck.Location = New System.Drawing.Point(420, 175)
        Me.FlagCheck.Name = "FlagCheck"
        Me.FlagCheck.Size = New System.Drawing.Size(175, 17)
        Me.FlagCheck.TabIndex = 10
        CType(Me.FlagCheck, System.Windows.Forms.ButtonBase).Text = "Destacar Cliente como Entidade"
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(201, 11)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = "QuickSearchButton"
        Me.QuickSearchButton.TabIndex = 2
        Me.QuickSearchButton.TabStop = False
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = String.Empty
        Me.CodeBox.Location = New System.Drawing.Point(117, 12)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = "CodeBox"
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 1
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'ActiveCheck
        '
        CType(Me.ActiveCheck, System.Windows.Forms.ButtonBase).AutoSize = True
        Me.ActiveCheck.Location = New System.Drawing.Point(225, 14)
        Me.ActiveCheck.Name = "ActiveCheck"
        Me.ActiveCheck.Size = New System.Drawing.Size(58, 17)
        Me.ActiveCheck.TabIndex = 3
        CType(Me.ActiveCheck, System.Windows.Forms.ButtonBase).Text = "Ativo?"
        '
        'RecordEditForm7
        '
        Me.ClientSize = New System.Drawing.Size(613, 240)
        Me.Controls.Add(Me.ActiveCheck)
        Me.Controls.Add(Me.FlagCheck)
        Me.Controls.Add(Me.CategoryCombo)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.CategoryLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "RecordEditForm7"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro Organizacional Pastas"
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.InfoFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ' Names other screens use on this form.
    Friend Function GetCodeTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function
End Class
