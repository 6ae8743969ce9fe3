<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DateQueryForm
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

	Public HintToolTip As System.Windows.Forms.ToolTip
	Friend WithEvents MessagesBox As System.Windows.Forms.TextBox
	Friend WithEvents SearchButton As System.Windows.Forms.Button
	Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
	Friend WithEvents BottomPanel As System.Windows.Forms.GroupBox
	Friend WithEvents ValueBox As NORRARA.Visual.TextBox
	Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
	Friend WithEvents CountBox As NORRARA.Visual.TextBox
	Friend WithEvents CountLabel As System.Windows.Forms.Label
	Friend WithEvents DateLabel As System.Windows.Forms.Label
	Friend WithEvents TitleLabel As System.Windows.Forms.Label
	Friend WithEvents InstructionLabel As System.Windows.Forms.Label
	'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.  
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DateQueryForm))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.MessagesBox = New System.Windows.Forms.TextBox()
        Me.BottomPanel = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.ValueBox = New NORRARA.Visual.TextBox()
        Me.DatePicker = New System.Windows.Forms.DateTimePicker()
        Me.CountBox = New NORRARA.Visual.TextBox()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.BottomPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'SearchButton
        '
        Me.SearchButton.AutoSize = True
        Me.SearchButton.Location = New System.Drawing.Point(331, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = "btC"
        Me.SearchButton.Size = New System.Drawing.Size(61, 24)
        Me.SearchButton.TabIndex = 0
        Me.SearchButton.Text = "Começar"
        Me.HintToolTip.SetToolTip(Me.SearchButton, "Iniciar o processo de atualização do cadastro de produtos.")
        '
        'InstructionLabel
        '
        Me.InstructionLabel.AutoSize = True
        Me.InstructionLabel.Location = New System.Drawing.Point(77, 81)
        Me.InstructionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.InstructionLabel.Name = "Label5"
        Me.InstructionLabel.Size = New System.Drawing.Size(195, 13)
        Me.InstructionLabel.TabIndex = 1
        Me.InstructionLabel.Text = "Tabela Preço Padrão para Revenda:"
        Me.InstructionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintToolTip.SetToolTip(Me.InstructionLabel, "Informe a tabela de preço padrão, é usada quando não se informa a tabela no " &
        "site da loja.")
        '
        'MessagesBox
        '
        Me.MessagesBox.Location = New System.Drawing.Point(12, 149)
        Me.MessagesBox.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.MessagesBox.MaxLength = 0
        Me.MessagesBox.Multiline = True
        Me.MessagesBox.Name = "txt_Msgs"
        Me.MessagesBox.ReadOnly = True
        Me.MessagesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MessagesBox.Size = New System.Drawing.Size(436, 133)
        Me.MessagesBox.TabIndex = 7
        Me.MessagesBox.TabStop = False
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.SearchButton)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 288)
        Me.BottomPanel.Name = "GroupBox1"
        Me.BottomPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.BottomPanel.Size = New System.Drawing.Size(460, 42)
        Me.BottomPanel.TabIndex = 8
        Me.BottomPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(395, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "btF"
        Me.CloseButton.TabIndex = 1
        '
        'ValueBox
        '
        Me.ValueBox.Location = New System.Drawing.Point(273, 78)
        Me.ValueBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ValueBox.MaxLength = 10
        Me.ValueBox.Name = "txtCodProduto"
        Me.ValueBox.Size = New System.Drawing.Size(82, 20)
        Me.ValueBox.TabIndex = 2
        Me.ValueBox.TipoDados = NORRARA.Visual.TiposDados.tpNumero0a9
        '
        'DatePicker
        '
        Me.DatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DatePicker.Location = New System.Drawing.Point(273, 100)
        Me.DatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.DatePicker.Name = "dtpDataDe"
        Me.DatePicker.Size = New System.Drawing.Size(82, 20)
        Me.DatePicker.TabIndex = 4
        '
        'CountBox
        '
        Me.CountBox.Location = New System.Drawing.Point(273, 122)
        Me.CountBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CountBox.MaxLength = 10
        Me.CountBox.Name = "txtValorPorContaDe"
        Me.CountBox.Size = New System.Drawing.Size(82, 20)
        Me.CountBox.TabIndex = 6
        Me.CountBox.TipoDados = NORRARA.Visual.TiposDados.tpNumero0a9
        '
        'CountLabel
        '
        Me.CountLabel.AutoSize = True
        Me.CountLabel.Location = New System.Drawing.Point(213, 125)
        Me.CountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CountLabel.Name = "lbl_VrPorContaDe"
        Me.CountLabel.Size = New System.Drawing.Size(59, 13)
        Me.CountLabel.TabIndex = 5
        Me.CountLabel.Text = "Valor Abaixo:"
        Me.CountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(217, 103)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = "lblDe"
        Me.DateLabel.Size = New System.Drawing.Size(55, 13)
        Me.DateLabel.TabIndex = 3
        Me.DateLabel.Text = "Modificado:"
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(9, 9)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = "Label1"
        Me.TitleLabel.Size = New System.Drawing.Size(442, 58)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = resources.GetString("grj.Text")
        '
        'DateQueryForm
        '
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(460, 330)
        Me.Controls.Add(Me.ValueBox)
        Me.Controls.Add(Me.DatePicker)
        Me.Controls.Add(Me.CountBox)
        Me.Controls.Add(Me.CountLabel)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.InstructionLabel)
        Me.Controls.Add(Me.MessagesBox)
        Me.Controls.Add(Me.BottomPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ZZ001_wfpi_FerramentasBase1_CadRedefineValores"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Redefinir valores de produtos"
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
