<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditorForm2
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ApplyToAllCheck As NORRARA.Visual.CheckBox
    Friend WithEvents OptionCheck1 As NORRARA.Visual.CheckBox
    Friend WithEvents OptionCheck2 As NORRARA.Visual.CheckBox
    Friend WithEvents OptionCheck3 As NORRARA.Visual.CheckBox
    Friend WithEvents OptionCheck4 As NORRARA.Visual.CheckBox
    Friend WithEvents OptionCheck5 As NORRARA.Visual.CheckBox
    Friend WithEvents OptionCheck6 As NORRARA.Visual.CheckBox
    Friend WithEvents OptionCheck7 As NORRARA.Visual.CheckBox
    Friend WithEvents OptionCheck8 As NORRARA.Visual.CheckBox
    Friend WithEvents ChoicesHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents ChoicesNoteLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents InstallmentCountCombo As System.Windows.Forms.ComboBox
    Friend WithEvents NotesTextBox As System.Windows.Forms.TextBox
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
    Friend WithEvents ToolbarGroup As System.Windows.Forms.GroupBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ItemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents GridGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ExtraCheck1 As NORRARA.Visual.CheckBox
    Friend WithEvents ExtraCheck2 As NORRARA.Visual.CheckBox
    Friend WithEvents ExtraCheck3 As NORRARA.Visual.CheckBox
    Friend WithEvents ExtraCheck4 As NORRARA.Visual.CheckBox
    Friend WithEvents ExtraCheck5 As NORRARA.Visual.CheckBox
    Friend WithEvents ExtraCheck6 As NORRARA.Visual.CheckBox
    Friend WithEvents FlagsHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents FlagsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DueDaysTextBox As NORRARA.Visual.TextBox
    Friend WithEvents DueDaysSuffixLabel As System.Windows.Forms.Label
    Friend WithEvents DueDaysLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditorForm2))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.ApplyToAllCheck = New NORRARA.Visual.CheckBox()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.OptionCheck1 = New NORRARA.Visual.CheckBox()
        Me.OptionCheck2 = New NORRARA.Visual.CheckBox()
        Me.OptionCheck3 = New NORRARA.Visual.CheckBox()
        Me.OptionCheck4 = New NORRARA.Visual.CheckBox()
        Me.OptionCheck5 = New NORRARA.Visual.CheckBox()
        Me.OptionCheck6 = New NORRARA.Visual.CheckBox()
        Me.OptionCheck7 = New NORRARA.Visual.CheckBox()
        Me.OptionCheck8 = New NORRARA.Visual.CheckBox()
        Me.ChoicesHeaderLabel = New System.Windows.Forms.Label()
        Me.ChoicesNoteLabel = New System.Windows.Forms.Label()
        Me.InstallmentCountCombo = New System.Windows.Forms.ComboBox()
        Me.NotesTextBox = New System.Windows.Forms.TextBox()
        Me.ToolbarGroup = New System.Windows.Forms.GroupBox()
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
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.GridGroup = New System.Windows.Forms.GroupBox()
        Me.ItemsGrid = New NORRARA.Visual.FlexGrid()
        Me.FlagsGroup = New System.Windows.Forms.GroupBox()
        Me.ExtraCheck1 = New NORRARA.Visual.CheckBox()
        Me.ExtraCheck2 = New NORRARA.Visual.CheckBox()
        Me.ExtraCheck3 = New NORRARA.Visual.CheckBox()
        Me.ExtraCheck4 = New NORRARA.Visual.CheckBox()
        Me.ExtraCheck5 = New NORRARA.Visual.CheckBox()
        Me.ExtraCheck6 = New NORRARA.Visual.CheckBox()
        Me.FlagsHeaderLabel = New System.Windows.Forms.Label()
        Me.DueDaysTextBox = New NORRARA.Visual.TextBox()
        Me.DueDaysSuffixLabel = New System.Windows.Forms.Label()
        Me.DueDaysLabel = New System.Windows.Forms.Label()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.ValueLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.TemplateCombo = New System.Windows.Forms.ComboBox()
        Me.TemplateLabel = New System.Windows.Forms.Label()
        Me.OptionsGroup.SuspendLayout()
        Me.ToolbarGroup.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GridGroup.SuspendLayout()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlagsGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(420, 54)
        Me.StatusCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusCombo.Name = "StatusCombo"
        Me.StatusCombo.Size = New System.Drawing.Size(193, 21)
        Me.StatusCombo.TabIndex = 10
        Me.StatusCombo.Visible = False
        '
        'ApplyToAllCheck
        '
        Me.ApplyToAllCheck.AutoSize = True
        Me.ApplyToAllCheck.Location = New System.Drawing.Point(411, 322)
        Me.ApplyToAllCheck.Name = "ApplyToAllCheck"
        Me.ApplyToAllCheck.Size = New System.Drawing.Size(175, 17)
        Me.ApplyToAllCheck.TabIndex = 16
        Me.ApplyToAllCheck.Text = "Saldo Migrado do Ano Anterior"
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.OptionCheck1)
        Me.OptionsGroup.Controls.Add(Me.OptionCheck2)
        Me.OptionsGroup.Controls.Add(Me.OptionCheck3)
        Me.OptionsGroup.Controls.Add(Me.OptionCheck4)
        Me.OptionsGroup.Controls.Add(Me.OptionCheck5)
        Me.OptionsGroup.Controls.Add(Me.OptionCheck6)
        Me.OptionsGroup.Controls.Add(Me.OptionCheck7)
        Me.OptionsGroup.Controls.Add(Me.OptionCheck8)
        Me.OptionsGroup.Controls.Add(Me.ChoicesHeaderLabel)
        Me.OptionsGroup.Controls.Add(Me.ChoicesNoteLabel)
        Me.OptionsGroup.Location = New System.Drawing.Point(342, 75)
        Me.OptionsGroup.Name = "OptionsGroup"
        Me.OptionsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.OptionsGroup.Size = New System.Drawing.Size(271, 154)
        Me.OptionsGroup.TabIndex = 12
        Me.OptionsGroup.TabStop = False
        '
        'OptionCheck1
        '
        Me.OptionCheck1.AutoSize = True
        Me.OptionCheck1.Location = New System.Drawing.Point(147, 131)
        Me.OptionCheck1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionCheck1.Name = "OptionCheck1"
        Me.OptionCheck1.Size = New System.Drawing.Size(66, 17)
        Me.OptionCheck1.TabIndex = 9
        Me.OptionCheck1.Text = "Agosto"
        '
        'OptionCheck2
        '
        Me.OptionCheck2.AutoSize = True
        Me.OptionCheck2.Location = New System.Drawing.Point(147, 114)
        Me.OptionCheck2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionCheck2.Name = "OptionCheck2"
        Me.OptionCheck2.Size = New System.Drawing.Size(73, 17)
        Me.OptionCheck2.TabIndex = 8
        Me.OptionCheck2.Text = "Outubro"
        '
        'OptionCheck3
        '
        Me.OptionCheck3.AutoSize = True
        Me.OptionCheck3.Location = New System.Drawing.Point(147, 97)
        Me.OptionCheck3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionCheck3.Name = "OptionCheck3"
        Me.OptionCheck3.Size = New System.Drawing.Size(68, 17)
        Me.OptionCheck3.TabIndex = 7
        Me.OptionCheck3.Text = "Novembro"
        '
        'OptionCheck4
        '
        Me.OptionCheck4.AutoSize = True
        Me.OptionCheck4.Location = New System.Drawing.Point(147, 80)
        Me.OptionCheck4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionCheck4.Name = "OptionCheck4"
        Me.OptionCheck4.Size = New System.Drawing.Size(58, 17)
        Me.OptionCheck4.TabIndex = 6
        Me.OptionCheck4.Text = "Janeiro"
        '
        'OptionCheck5
        '
        Me.OptionCheck5.AutoSize = True
        Me.OptionCheck5.Location = New System.Drawing.Point(9, 131)
        Me.OptionCheck5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionCheck5.Name = "OptionCheck5"
        Me.OptionCheck5.Size = New System.Drawing.Size(62, 17)
        Me.OptionCheck5.TabIndex = 5
        Me.OptionCheck5.Text = "Junho"
        '
        'OptionCheck6
        '
        Me.OptionCheck6.AutoSize = True
        Me.OptionCheck6.Location = New System.Drawing.Point(9, 114)
        Me.OptionCheck6.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionCheck6.Name = "OptionCheck6"
        Me.OptionCheck6.Size = New System.Drawing.Size(63, 17)
        Me.OptionCheck6.TabIndex = 4
        Me.OptionCheck6.Text = "Maio"
        '
        'OptionCheck7
        '
        Me.OptionCheck7.AutoSize = True
        Me.OptionCheck7.Location = New System.Drawing.Point(9, 97)
        Me.OptionCheck7.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionCheck7.Name = "OptionCheck7"
        Me.OptionCheck7.Size = New System.Drawing.Size(59, 17)
        Me.OptionCheck7.TabIndex = 3
        Me.OptionCheck7.Text = "Abril"
        '
        'OptionCheck8
        '
        Me.OptionCheck8.AutoSize = True
        Me.OptionCheck8.Location = New System.Drawing.Point(9, 80)
        Me.OptionCheck8.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionCheck8.Name = "OptionCheck8"
        Me.OptionCheck8.Size = New System.Drawing.Size(74, 17)
        Me.OptionCheck8.TabIndex = 2
        Me.OptionCheck8.Text = "Fevereiro"
        '
        'ChoicesHeaderLabel
        '
        Me.ChoicesHeaderLabel.AutoSize = True
        Me.ChoicesHeaderLabel.Location = New System.Drawing.Point(6, 13)
        Me.ChoicesHeaderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ChoicesHeaderLabel.Name = "ChoicesHeaderLabel"
        Me.ChoicesHeaderLabel.Size = New System.Drawing.Size(173, 13)
        Me.ChoicesHeaderLabel.TabIndex = 0
        Me.ChoicesHeaderLabel.Text = "Meses para Gerar Parcelamento"
        '
        'ChoicesNoteLabel
        '
        Me.ChoicesNoteLabel.Location = New System.Drawing.Point(6, 33)
        Me.ChoicesNoteLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ChoicesNoteLabel.Name = "ChoicesNoteLabel"
        Me.ChoicesNoteLabel.Size = New System.Drawing.Size(250, 40)
        Me.ChoicesNoteLabel.TabIndex = 1
        Me.ChoicesNoteLabel.Text = "Para os meses selecionados, será Gerado o Parcelamento de Juros por Percentuais, c" & _
    "onforme configuração a seguir:"
        '
        'InstallmentCountCombo
        '
        Me.InstallmentCountCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.InstallmentCountCombo.Location = New System.Drawing.Point(99, 54)
        Me.InstallmentCountCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.InstallmentCountCombo.Name = "InstallmentCountCombo"
        Me.InstallmentCountCombo.Size = New System.Drawing.Size(139, 21)
        Me.InstallmentCountCombo.TabIndex = 6
        '
        'NotesTextBox
        '
        Me.NotesTextBox.Location = New System.Drawing.Point(6, 344)
        Me.NotesTextBox.MaxLength = 0
        Me.NotesTextBox.Multiline = True
        Me.NotesTextBox.Name = "NotesTextBox"
        Me.NotesTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesTextBox.Size = New System.Drawing.Size(604, 92)
        Me.NotesTextBox.TabIndex = 17
        '
        'ToolbarGroup
        '
        Me.ToolbarGroup.Controls.Add(Me.CloseButton)
        Me.ToolbarGroup.Controls.Add(Me.SaveButton)
        Me.ToolbarGroup.Controls.Add(Me.NewButton)
        Me.ToolbarGroup.Controls.Add(Me.DeleteButton)
        Me.ToolbarGroup.Controls.Add(Me.FirstButton)
        Me.ToolbarGroup.Controls.Add(Me.PreviousButton)
        Me.ToolbarGroup.Controls.Add(Me.NextButton)
        Me.ToolbarGroup.Controls.Add(Me.LastButton)
        Me.ToolbarGroup.Controls.Add(Me.PrintButton)
        Me.ToolbarGroup.Controls.Add(Me.PrintPreviewButton)
        Me.ToolbarGroup.Controls.Add(Me.LockButton)
        Me.ToolbarGroup.Controls.Add(Me.StatusFlag)
        Me.ToolbarGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolbarGroup.Location = New System.Drawing.Point(0, 439)
        Me.ToolbarGroup.Name = "ToolbarGroup"
        Me.ToolbarGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolbarGroup.Size = New System.Drawing.Size(617, 42)
        Me.ToolbarGroup.TabIndex = 18
        Me.ToolbarGroup.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(552, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.TabIndex = 10
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(425, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.TabIndex = 8
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(363, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = "NewButton"
        Me.NewButton.TabIndex = 7
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(489, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.TabIndex = 9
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
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = "PrintPreviewButton"
        Me.PrintPreviewButton.TabIndex = 5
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
        Me.StatusFlag.TabIndex = 37
        Me.StatusFlag.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(182, 9)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = "QuickSearchButton"
        Me.QuickSearchButton.TabIndex = 2
        Me.QuickSearchButton.TabStop = False
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Location = New System.Drawing.Point(99, 32)
        Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionTextBox.MaxLength = 40
        Me.DescriptionTextBox.Name = "DescriptionTextBox"
        Me.DescriptionTextBox.Size = New System.Drawing.Size(514, 20)
        Me.DescriptionTextBox.TabIndex = 4
        '
        'CodeTextBox
        '
        Me.CodeTextBox.CaracterEspecialPermitir = ""
        Me.CodeTextBox.Location = New System.Drawing.Point(99, 10)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = "CodeTextBox"
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 1
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'GridGroup
        '
        Me.GridGroup.Controls.Add(Me.ItemsGrid)
        Me.GridGroup.Location = New System.Drawing.Point(3, 75)
        Me.GridGroup.Name = "GridGroup"
        Me.GridGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.GridGroup.Size = New System.Drawing.Size(337, 154)
        Me.GridGroup.TabIndex = 11
        Me.GridGroup.TabStop = False
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AllowMoveRows = False
        Me.ItemsGrid.Location = New System.Drawing.Point(6, 12)
        Me.ItemsGrid.Name = "ItemsGrid"
        Me.ItemsGrid.ShowLineNumbers = True
        Me.ItemsGrid.Size = New System.Drawing.Size(325, 136)
        Me.ItemsGrid.TabIndex = 0
        '
        'FlagsGroup
        '
        Me.FlagsGroup.Controls.Add(Me.ExtraCheck1)
        Me.FlagsGroup.Controls.Add(Me.ExtraCheck2)
        Me.FlagsGroup.Controls.Add(Me.ExtraCheck3)
        Me.FlagsGroup.Controls.Add(Me.ExtraCheck4)
        Me.FlagsGroup.Controls.Add(Me.ExtraCheck5)
        Me.FlagsGroup.Controls.Add(Me.ExtraCheck6)
        Me.FlagsGroup.Controls.Add(Me.FlagsHeaderLabel)
        Me.FlagsGroup.Location = New System.Drawing.Point(3, 228)
        Me.FlagsGroup.Name = "FlagsGroup"
        Me.FlagsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FlagsGroup.Size = New System.Drawing.Size(610, 87)
        Me.FlagsGroup.TabIndex = 12
        Me.FlagsGroup.TabStop = False
        '
        'ExtraCheck1
        '
        Me.ExtraCheck1.AutoSize = True
        Me.ExtraCheck1.Location = New System.Drawing.Point(6, 29)
        Me.ExtraCheck1.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraCheck1.Name = "ExtraCheck1"
        Me.ExtraCheck1.Size = New System.Drawing.Size(63, 17)
        Me.ExtraCheck1.TabIndex = 1
        Me.ExtraCheck1.Text = "Empresa"
        '
        'ExtraCheck2
        '
        Me.ExtraCheck2.AutoSize = True
        Me.ExtraCheck2.Location = New System.Drawing.Point(6, 46)
        Me.ExtraCheck2.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraCheck2.Name = "ExtraCheck2"
        Me.ExtraCheck2.Size = New System.Drawing.Size(63, 17)
        Me.ExtraCheck2.TabIndex = 2
        Me.ExtraCheck2.Text = "Cliente"
        '
        'ExtraCheck3
        '
        Me.ExtraCheck3.AutoSize = True
        Me.ExtraCheck3.Location = New System.Drawing.Point(6, 63)
        Me.ExtraCheck3.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraCheck3.Name = "ExtraCheck3"
        Me.ExtraCheck3.Size = New System.Drawing.Size(63, 17)
        Me.ExtraCheck3.TabIndex = 3
        Me.ExtraCheck3.Text = "Contas"
        '
        'ExtraCheck4
        '
        Me.ExtraCheck4.AutoSize = True
        Me.ExtraCheck4.Location = New System.Drawing.Point(216, 29)
        Me.ExtraCheck4.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraCheck4.Name = "ExtraCheck4"
        Me.ExtraCheck4.Size = New System.Drawing.Size(63, 17)
        Me.ExtraCheck4.TabIndex = 4
        Me.ExtraCheck4.Text = "Pagar"
        '
        'ExtraCheck5
        '
        Me.ExtraCheck5.AutoSize = True
        Me.ExtraCheck5.Location = New System.Drawing.Point(216, 46)
        Me.ExtraCheck5.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraCheck5.Name = "ExtraCheck5"
        Me.ExtraCheck5.Size = New System.Drawing.Size(63, 17)
        Me.ExtraCheck5.TabIndex = 5
        Me.ExtraCheck5.Text = "Receber"
        '
        'ExtraCheck6
        '
        Me.ExtraCheck6.AutoSize = True
        Me.ExtraCheck6.Location = New System.Drawing.Point(216, 63)
        Me.ExtraCheck6.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraCheck6.Name = "ExtraCheck6"
        Me.ExtraCheck6.Size = New System.Drawing.Size(138, 17)
        Me.ExtraCheck6.TabIndex = 6
        Me.ExtraCheck6.Text = "Aplicações Financeiras"
        '
        'FlagsHeaderLabel
        '
        Me.FlagsHeaderLabel.AutoSize = True
        Me.FlagsHeaderLabel.Location = New System.Drawing.Point(6, 13)
        Me.FlagsHeaderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FlagsHeaderLabel.Name = "FlagsHeaderLabel"
        Me.FlagsHeaderLabel.Size = New System.Drawing.Size(577, 13)
        Me.FlagsHeaderLabel.TabIndex = 0
        Me.FlagsHeaderLabel.Text = "Será possível escolher juros a considerar para pessoas físicas e/ou jurídicas de q" & _
    "ualquer Empresa desde que seja compatível com esse cliente."
        '
        'DueDaysTextBox
        '
        Me.DueDaysTextBox.CaracterEspecialPermitir = ""
        Me.DueDaysTextBox.Location = New System.Drawing.Point(300, 54)
        Me.DueDaysTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DueDaysTextBox.MaxLength = 3
        Me.DueDaysTextBox.Name = "DueDaysTextBox"
        Me.DueDaysTextBox.Size = New System.Drawing.Size(34, 20)
        Me.DueDaysTextBox.TabIndex = 8
        Me.DueDaysTextBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'DueDaysSuffixLabel
        '
        Me.DueDaysSuffixLabel.AutoSize = True
        Me.DueDaysSuffixLabel.Location = New System.Drawing.Point(348, 57)
        Me.DueDaysSuffixLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DueDaysSuffixLabel.Name = "DueDaysSuffixLabel"
        Me.DueDaysSuffixLabel.Size = New System.Drawing.Size(69, 13)
        Me.DueDaysSuffixLabel.TabIndex = 9
        Me.DueDaysSuffixLabel.Text = "Dias Mínimo"
        Me.DueDaysSuffixLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DueDaysSuffixLabel.Visible = False
        '
        'DueDaysLabel
        '
        Me.DueDaysLabel.AutoSize = True
        Me.DueDaysLabel.Location = New System.Drawing.Point(255, 57)
        Me.DueDaysLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DueDaysLabel.Name = "DueDaysLabel"
        Me.DueDaysLabel.Size = New System.Drawing.Size(42, 13)
        Me.DueDaysLabel.TabIndex = 7
        Me.DueDaysLabel.Text = "Prefixo"
        Me.DueDaysLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodLabel
        '
        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(18, 57)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = "PeriodLabel"
        Me.PeriodLabel.Size = New System.Drawing.Size(78, 13)
        Me.PeriodLabel.TabIndex = 5
        Me.PeriodLabel.Text = "Sigla Parcelas"
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(6, 328)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = "NotesLabel"
        Me.NotesLabel.Size = New System.Drawing.Size(76, 13)
        Me.NotesLabel.TabIndex = 13
        Me.NotesLabel.Text = "Observações"
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(41, 35)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueLabel.Name = "ValueLabel"
        Me.ValueLabel.Size = New System.Drawing.Size(55, 13)
        Me.ValueLabel.TabIndex = 3
        Me.ValueLabel.Text = "Descrição"
        Me.ValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(56, 13)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "CodeLabel"
        Me.CodeLabel.Size = New System.Drawing.Size(40, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = "Código"
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TemplateCombo
        '
        Me.TemplateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TemplateCombo.Location = New System.Drawing.Point(219, 319)
        Me.TemplateCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.TemplateCombo.Name = "TemplateCombo"
        Me.TemplateCombo.Size = New System.Drawing.Size(180, 21)
        Me.TemplateCombo.TabIndex = 15
        '
        'TemplateLabel
        '
        Me.TemplateLabel.AutoSize = True
        Me.TemplateLabel.Location = New System.Drawing.Point(148, 323)
        Me.TemplateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TemplateLabel.Name = "TemplateLabel"
        Me.TemplateLabel.Size = New System.Drawing.Size(70, 13)
        Me.TemplateLabel.TabIndex = 14
        Me.TemplateLabel.Text = "Cálculo Juros"
        '
        'RecordEditorForm2
        '
        Me.ClientSize = New System.Drawing.Size(617, 481)
        Me.Controls.Add(Me.TemplateLabel)
        Me.Controls.Add(Me.TemplateCombo)
        Me.Controls.Add(Me.StatusCombo)
        Me.Controls.Add(Me.ApplyToAllCheck)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.InstallmentCountCombo)
        Me.Controls.Add(Me.NotesTextBox)
        Me.Controls.Add(Me.ToolbarGroup)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.GridGroup)
        Me.Controls.Add(Me.FlagsGroup)
        Me.Controls.Add(Me.DueDaysTextBox)
        Me.Controls.Add(Me.DueDaysSuffixLabel)
        Me.Controls.Add(Me.DueDaysLabel)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "RecordEditorForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Regras para Parcelamento de Juros"
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        Me.ToolbarGroup.ResumeLayout(False)
        Me.ToolbarGroup.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GridGroup.ResumeLayout(False)
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlagsGroup.ResumeLayout(False)
        Me.FlagsGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TemplateCombo As System.Windows.Forms.ComboBox
    Friend WithEvents TemplateLabel As System.Windows.Forms.Label

    ' Controls and accessors the code uses that no designer declared.
    Friend WithEvents gbCampos As New System.Windows.Forms.GroupBox
    Friend WithEvents gbString As New System.Windows.Forms.GroupBox
    Friend WithEvents gbTables As New System.Windows.Forms.GroupBox
End Class
