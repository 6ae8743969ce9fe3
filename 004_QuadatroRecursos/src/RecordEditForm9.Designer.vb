<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditForm9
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm9))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SeparatorBox = New System.Windows.Forms.GroupBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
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
        Me.ReferenceBox = New NORRARA.Visual.TextBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDateLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.ReferenceLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.DetailsGroup.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SeparatorBox
        '
        Me.SeparatorBox.Location = New System.Drawing.Point(-45, 23)
        Me.SeparatorBox.Name = "GroupBox1"
        Me.SeparatorBox.Padding = New System.Windows.Forms.Padding(0)
        Me.SeparatorBox.Size = New System.Drawing.Size(700, 10)
        Me.SeparatorBox.TabIndex = 23
        Me.SeparatorBox.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(288, 6)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = "BTPesqRapida"
        Me.QuickSearchButton.TabIndex = 1
        Me.QuickSearchButton.TabStop = False
        '
        'NotesBox
        '
        Me.NotesBox.Location = New System.Drawing.Point(120, 78)
        Me.NotesBox.MaxLength = 0
        Me.NotesBox.Multiline = True
        Me.NotesBox.Name = "LBPesquisa"
        Me.NotesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesBox.Size = New System.Drawing.Size(481, 175)
        Me.NotesBox.TabIndex = 5
        '
        'CodeBox
        '
        Me.CodeBox.Location = New System.Drawing.Point(120, 6)
        Me.CodeBox.MaxLength = 20
        Me.CodeBox.Name = "TXCodAgrupamento"
        Me.CodeBox.Size = New System.Drawing.Size(166, 20)
        Me.CodeBox.TabIndex = 0
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'DetailsGroup
        '
        Me.DetailsGroup.Controls.Add(Me.CloseButton)
        Me.DetailsGroup.Controls.Add(Me.SaveButton)
        Me.DetailsGroup.Controls.Add(Me.NewButton)
        Me.DetailsGroup.Controls.Add(Me.DeleteButton)
        Me.DetailsGroup.Controls.Add(Me.FirstButton)
        Me.DetailsGroup.Controls.Add(Me.PreviousButton)
        Me.DetailsGroup.Controls.Add(Me.NextButton)
        Me.DetailsGroup.Controls.Add(Me.LastButton)
        Me.DetailsGroup.Controls.Add(Me.PrintButton)
        Me.DetailsGroup.Controls.Add(Me.PrintPreviewButton)
        Me.DetailsGroup.Controls.Add(Me.LockButton)
        Me.DetailsGroup.Controls.Add(Me.StatusFlag)
        Me.DetailsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DetailsGroup.Location = New System.Drawing.Point(0, 252)
        Me.DetailsGroup.Name = "GroupBox2"
        Me.DetailsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.DetailsGroup.Size = New System.Drawing.Size(607, 42)
        Me.DetailsGroup.TabIndex = 6
        Me.DetailsGroup.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(541, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "BTFechar"
        Me.CloseButton.TabIndex = 17
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(415, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = "BTGravar"
        Me.SaveButton.TabIndex = 15
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(352, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = "BTNovo"
        Me.NewButton.TabIndex = 14
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(478, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = "BTExcluir"
        Me.DeleteButton.TabIndex = 16
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = "BTPrimeiro"
        Me.FirstButton.TabIndex = 7
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = "BTAnterior"
        Me.PreviousButton.TabIndex = 8
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = "BTProximo"
        Me.NextButton.TabIndex = 9
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = "BTUltimo"
        Me.LastButton.TabIndex = 10
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = "BTImprimir"
        Me.PrintButton.TabIndex = 11
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = "BTVisImpressao"
        Me.PrintPreviewButton.TabIndex = 12
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = "BTFixo"
        Me.LockButton.TabIndex = 13
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = "Flag"
        Me.StatusFlag.TabIndex = 18
        Me.StatusFlag.TabStop = False
        '
        'ReferenceBox
        '
        Me.ReferenceBox.Location = New System.Drawing.Point(120, 36)
        Me.ReferenceBox.MaxLength = 20
        Me.ReferenceBox.Name = "TXNome"
        Me.ReferenceBox.Size = New System.Drawing.Size(166, 20)
        Me.ReferenceBox.TabIndex = 2
        Me.ReferenceBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(120, 57)
        Me.StartDatePicker.Name = "DTDataInicio"
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 3
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(375, 57)
        Me.EndDatePicker.Name = "DTDataFim"
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 4
        '
        'EndDateLabel
        '
        Me.EndDateLabel.Location = New System.Drawing.Point(279, 57)
        Me.EndDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndDateLabel.Name = "Label9"
        Me.EndDateLabel.Size = New System.Drawing.Size(91, 19)
        Me.EndDateLabel.TabIndex = 22
        Me.EndDateLabel.Text = "Data fim"
        Me.EndDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartDateLabel
        '
        Me.StartDateLabel.Location = New System.Drawing.Point(24, 57)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = "Label3"
        Me.StartDateLabel.Size = New System.Drawing.Size(91, 19)
        Me.StartDateLabel.TabIndex = 21
        Me.StartDateLabel.Text = "Data de Início"
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReferenceLabel
        '
        Me.ReferenceLabel.Location = New System.Drawing.Point(-6, 36)
        Me.ReferenceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReferenceLabel.Name = "a"
        Me.ReferenceLabel.Size = New System.Drawing.Size(121, 19)
        Me.ReferenceLabel.TabIndex = 20
        Me.ReferenceLabel.Text = "Grupo de Empresas"
        Me.ReferenceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.Location = New System.Drawing.Point(33, 78)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = "Label4"
        Me.NotesLabel.Size = New System.Drawing.Size(82, 19)
        Me.NotesLabel.TabIndex = 19
        Me.NotesLabel.Text = "Observações "
        Me.NotesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.Location = New System.Drawing.Point(12, 6)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = "Label5"
        Me.CodeLabel.Size = New System.Drawing.Size(103, 19)
        Me.CodeLabel.TabIndex = 18
        Me.CodeLabel.Text = "Código Agrupam."
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordEditForm9
        '
        Me.ClientSize = New System.Drawing.Size(607, 294)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.DetailsGroup)
        Me.Controls.Add(Me.ReferenceBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.EndDateLabel)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.ReferenceLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.SeparatorBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "ov"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Agrupamento"
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents SeparatorBox As System.Windows.Forms.GroupBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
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
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ReferenceBox As NORRARA.Visual.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDateLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents ReferenceLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
End Class
