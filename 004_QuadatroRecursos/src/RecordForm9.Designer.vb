<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordForm9
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ActiveRadio As System.Windows.Forms.RadioButton
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ValueBox As NORRARA.Visual.TextBox
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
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
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonBar As System.Windows.Forms.GroupBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents QuickSearchBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents InactiveRadio As System.Windows.Forms.RadioButton
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents HelpLabel As System.Windows.Forms.Label
    Friend WithEvents ActiveStatusLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm9))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ActiveRadio = New System.Windows.Forms.RadioButton()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.ValueBox = New NORRARA.Visual.TextBox()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.ButtonBar = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.QuickSearchBox = New System.Windows.Forms.TextBox()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.InactiveRadio = New System.Windows.Forms.RadioButton()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.HelpLabel = New System.Windows.Forms.Label()
        Me.ActiveStatusLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.OptionsHintLabel = New System.Windows.Forms.Label()
        Me.ThresholdOneBox = New NORRARA.Visual.TextBox()
        Me.ThresholdTwoBox = New NORRARA.Visual.TextBox()
        Me.ThresholdOneLabel = New System.Windows.Forms.Label()
        Me.ThresholdTwoLabel = New System.Windows.Forms.Label()
        Me.ShowOptionsCheck = New NORRARA.Visual.CheckBox()
        Me.ShowThresholdCheck = New NORRARA.Visual.CheckBox()
        Me.MenuButton = New System.Windows.Forms.Button()
        Me.ButtonBar.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ActiveRadio
        '
        Me.ActiveRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.ActiveRadio.AutoSize = True
        Me.ActiveRadio.Checked = True
        Me.ActiveRadio.Location = New System.Drawing.Point(352, 56)
        Me.ActiveRadio.Margin = New System.Windows.Forms.Padding(1)
        Me.ActiveRadio.Name = "ActiveRadio"
        Me.ActiveRadio.Size = New System.Drawing.Size(57, 23)
        Me.ActiveRadio.TabIndex = 7
        Me.ActiveRadio.TabStop = True
        Me.ActiveRadio.Text = "Ativo"
        Me.ActiveRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(114, 56)
        Me.TypeCombo.Name = "TypeCombo"
        Me.TypeCombo.Size = New System.Drawing.Size(235, 21)
        Me.TypeCombo.TabIndex = 6
        '
        'ValueBox
        '
        Me.ValueBox.CaracterEspecialPermitir = ""
        Me.ValueBox.Location = New System.Drawing.Point(531, 56)
        Me.ValueBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ValueBox.MaxLength = 10
        Me.ValueBox.Name = "ValueBox"
        Me.ValueBox.Size = New System.Drawing.Size(80, 20)
        Me.ValueBox.TabIndex = 10
        Me.ValueBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(114, 323)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = "NotesBox"
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(497, 90)
        Me.NotesBox.TabIndex = 17
        '
        'ButtonBar
        '
        Me.ButtonBar.Controls.Add(Me.MenuButton)
        Me.ButtonBar.Controls.Add(Me.CloseButton)
        Me.ButtonBar.Controls.Add(Me.SaveButton)
        Me.ButtonBar.Controls.Add(Me.NewButton)
        Me.ButtonBar.Controls.Add(Me.DeleteButton)
        Me.ButtonBar.Controls.Add(Me.FirstButton)
        Me.ButtonBar.Controls.Add(Me.PreviousButton)
        Me.ButtonBar.Controls.Add(Me.NextButton)
        Me.ButtonBar.Controls.Add(Me.LastButton)
        Me.ButtonBar.Controls.Add(Me.PrintButton)
        Me.ButtonBar.Controls.Add(Me.PreviewButton)
        Me.ButtonBar.Controls.Add(Me.LockButton)
        Me.ButtonBar.Controls.Add(Me.StatusFlag)
        Me.ButtonBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonBar.Location = New System.Drawing.Point(0, 419)
        Me.ButtonBar.Name = "ButtonBar"
        Me.ButtonBar.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonBar.Size = New System.Drawing.Size(616, 42)
        Me.ButtonBar.TabIndex = 0
        Me.ButtonBar.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(551, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 11
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(425, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.TabIndex = 9
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(362, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = "NewButton"
        Me.NewButton.TabIndex = 8
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(488, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.TabIndex = 10
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = "FirstButton"
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = "PreviousButton"
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = "LastButton"
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.TabIndex = 4
        '
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = "PreviewButton"
        Me.PreviewButton.TabIndex = 5
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = "LockButton"
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 6
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = "StatusFlag"
        Me.StatusFlag.TabIndex = 18
        Me.StatusFlag.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(197, 11)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = "QuickSearchButton"
        Me.QuickSearchButton.TabIndex = 2
        Me.QuickSearchButton.TabStop = False
        '
        'QuickSearchBox
        '
        Me.QuickSearchBox.Location = New System.Drawing.Point(114, 34)
        Me.QuickSearchBox.Margin = New System.Windows.Forms.Padding(1)
        Me.QuickSearchBox.MaxLength = 40
        Me.QuickSearchBox.Name = "QuickSearchBox"
        Me.QuickSearchBox.Size = New System.Drawing.Size(497, 20)
        Me.QuickSearchBox.TabIndex = 4
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = ""
        Me.CodeBox.Location = New System.Drawing.Point(114, 12)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox.MaxLength = 11
        Me.CodeBox.Name = "CodeBox"
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 1
        Me.CodeBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'InactiveRadio
        '
        Me.InactiveRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.InactiveRadio.AutoSize = True
        Me.InactiveRadio.Location = New System.Drawing.Point(411, 56)
        Me.InactiveRadio.Margin = New System.Windows.Forms.Padding(1)
        Me.InactiveRadio.Name = "InactiveRadio"
        Me.InactiveRadio.Size = New System.Drawing.Size(45, 23)
        Me.InactiveRadio.TabIndex = 8
        Me.InactiveRadio.TabStop = True
        Me.InactiveRadio.Text = "Latente "
        Me.InactiveRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TypeLabel
        '
        Me.TypeLabel.Location = New System.Drawing.Point(33, 56)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = "TypeLabel"
        Me.TypeLabel.Size = New System.Drawing.Size(76, 19)
        Me.TypeLabel.TabIndex = 5
        Me.TypeLabel.Text = "Tabela:"
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HelpLabel
        '
        Me.HelpLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.HelpLabel.Location = New System.Drawing.Point(17, 86)
        Me.HelpLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLabel.Name = "HelpLabel"
        Me.HelpLabel.Size = New System.Drawing.Size(583, 136)
        Me.HelpLabel.TabIndex = 11
        Me.HelpLabel.Text = resources.GetString("Label2.Text")
        '
        'ActiveStatusLabel
        '
        Me.ActiveStatusLabel.Location = New System.Drawing.Point(446, 59)
        Me.ActiveStatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ActiveStatusLabel.Name = "ActiveStatusLabel"
        Me.ActiveStatusLabel.Size = New System.Drawing.Size(82, 19)
        Me.ActiveStatusLabel.TabIndex = 9
        Me.ActiveStatusLabel.Text = "Código Tab.:"
        Me.ActiveStatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.Location = New System.Drawing.Point(27, 326)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = "NotesLabel"
        Me.NotesLabel.Size = New System.Drawing.Size(82, 19)
        Me.NotesLabel.TabIndex = 16
        Me.NotesLabel.Text = "Dados Extras:"
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Location = New System.Drawing.Point(42, 34)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(67, 19)
        Me.DescriptionLabel.TabIndex = 3
        Me.DescriptionLabel.Text = "Pesquisa:"
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.Location = New System.Drawing.Point(66, 12)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "CodeLabel"
        Me.CodeLabel.Size = New System.Drawing.Size(43, 19)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = "Cod.:"
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.OptionsHintLabel)
        Me.OptionsGroup.Controls.Add(Me.ThresholdOneBox)
        Me.OptionsGroup.Controls.Add(Me.ThresholdTwoBox)
        Me.OptionsGroup.Controls.Add(Me.ThresholdOneLabel)
        Me.OptionsGroup.Controls.Add(Me.ThresholdTwoLabel)
        Me.OptionsGroup.Location = New System.Drawing.Point(48, 220)
        Me.OptionsGroup.Name = "OptionsGroup"
        Me.OptionsGroup.Size = New System.Drawing.Size(521, 72)
        Me.OptionsGroup.TabIndex = 14
        Me.OptionsGroup.TabStop = False
        Me.OptionsGroup.Text = "Campos Auxiliares (Extende)"
        Me.OptionsGroup.Visible = False
        '
        'OptionsHintLabel
        '
        Me.OptionsHintLabel.AutoSize = True
        Me.OptionsHintLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptionsHintLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.OptionsHintLabel.Location = New System.Drawing.Point(24, 49)
        Me.OptionsHintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionsHintLabel.Name = "OptionsHintLabel"
        Me.OptionsHintLabel.Size = New System.Drawing.Size(473, 14)
        Me.OptionsHintLabel.TabIndex = 0
        Me.OptionsHintLabel.Text = "Os valores destes campos serão inseridos automaticamente nos gravames de segurado" &
    "s."
        '
        'ThresholdOneBox
        '
        Me.ThresholdOneBox.CaracterEspecialPermitir = ""
        Me.ThresholdOneBox.Location = New System.Drawing.Point(198, 22)
        Me.ThresholdOneBox.MaxLength = 10
        Me.ThresholdOneBox.Name = "ThresholdOneBox"
        Me.ThresholdOneBox.Size = New System.Drawing.Size(82, 20)
        Me.ThresholdOneBox.TabIndex = 1
        Me.ThresholdOneBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'ThresholdTwoBox
        '
        Me.ThresholdTwoBox.CaracterEspecialPermitir = ""
        Me.ThresholdTwoBox.Location = New System.Drawing.Point(364, 22)
        Me.ThresholdTwoBox.MaxLength = 10
        Me.ThresholdTwoBox.Name = "ThresholdTwoBox"
        Me.ThresholdTwoBox.Size = New System.Drawing.Size(82, 20)
        Me.ThresholdTwoBox.TabIndex = 4
        Me.ThresholdTwoBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'ThresholdOneLabel
        '
        Me.ThresholdOneLabel.AutoSize = True
        Me.ThresholdOneLabel.Location = New System.Drawing.Point(145, 25)
        Me.ThresholdOneLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ThresholdOneLabel.Name = "ThresholdOneLabel"
        Me.ThresholdOneLabel.Size = New System.Drawing.Size(50, 13)
        Me.ThresholdOneLabel.TabIndex = 0
        Me.ThresholdOneLabel.Text = "Usuário:"
        Me.ThresholdOneLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ThresholdTwoLabel
        '
        Me.ThresholdTwoLabel.AutoSize = True
        Me.ThresholdTwoLabel.Location = New System.Drawing.Point(289, 25)
        Me.ThresholdTwoLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ThresholdTwoLabel.Name = "ThresholdTwoLabel"
        Me.ThresholdTwoLabel.Size = New System.Drawing.Size(72, 13)
        Me.ThresholdTwoLabel.TabIndex = 3
        Me.ThresholdTwoLabel.Text = "Usuário PLS:"
        Me.ThresholdTwoLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ShowOptionsCheck
        '
        Me.ShowOptionsCheck.AutoSize = True
        Me.ShowOptionsCheck.Location = New System.Drawing.Point(61, 219)
        Me.ShowOptionsCheck.Name = "ShowOptionsCheck"
        Me.ShowOptionsCheck.Size = New System.Drawing.Size(186, 17)
        Me.ShowOptionsCheck.TabIndex = 13
        Me.ShowOptionsCheck.Text = "Selecionar como tabela principal"
        '
        'ShowThresholdCheck
        '
        Me.ShowThresholdCheck.AutoSize = True
        Me.ShowThresholdCheck.Location = New System.Drawing.Point(61, 298)
        Me.ShowThresholdCheck.Name = "ShowThresholdCheck"
        Me.ShowThresholdCheck.Size = New System.Drawing.Size(177, 17)
        Me.ShowThresholdCheck.TabIndex = 15
        Me.ShowThresholdCheck.Text = "Utilizar Campos Auxiliares Extende?"
        '
        'MenuButton
        '
        Me.MenuButton.AutoSize = True
        Me.MenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MenuButton.Location = New System.Drawing.Point(228, 12)
        Me.MenuButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.MenuButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.MenuButton.Name = "MenuButton"
        Me.MenuButton.Size = New System.Drawing.Size(62, 24)
        Me.MenuButton.TabIndex = 7
        Me.MenuButton.TabStop = False
        Me.MenuButton.Text = "Incluir"
        '
        'RecordForm9
        '
        Me.ClientSize = New System.Drawing.Size(616, 461)
        Me.Controls.Add(Me.ShowThresholdCheck)
        Me.Controls.Add(Me.ShowOptionsCheck)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.ActiveRadio)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.ValueBox)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.ButtonBar)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.QuickSearchBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.InactiveRadio)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.HelpLabel)
        Me.Controls.Add(Me.ActiveStatusLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "RecordForm9"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tabelas Auxiliares"
        Me.ButtonBar.ResumeLayout(False)
        Me.ButtonBar.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ThresholdOneBox As NORRARA.Visual.TextBox
    Friend WithEvents ThresholdTwoBox As NORRARA.Visual.TextBox
    Friend WithEvents ThresholdOneLabel As System.Windows.Forms.Label
    Friend WithEvents ThresholdTwoLabel As System.Windows.Forms.Label
    Friend WithEvents ShowOptionsCheck As NORRARA.Visual.CheckBox
    Friend WithEvents OptionsHintLabel As System.Windows.Forms.Label
    Friend WithEvents ShowThresholdCheck As NORRARA.Visual.CheckBox
    Friend WithEvents MenuButton As System.Windows.Forms.Button

End Class
