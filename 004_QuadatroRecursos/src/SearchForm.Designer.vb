<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SearchForm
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

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonPesqRapida1 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TBNomeCliente As System.Windows.Forms.TextBox
    Friend WithEvents CBCDesdobramento As System.Windows.Forms.ComboBox
    Friend WithEvents MEDesdobramento As NORRARA.Visual.TextBox
    Friend WithEvents ButtonPesqRapida2 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CBXDesdobramento As System.Windows.Forms.TextBox
    Friend WithEvents CBRelatorio As System.Windows.Forms.ComboBox
    Friend WithEvents DTPDataEmissaoFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPDataEmissaoInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LVVisualizacao As NORRARA.Visual.ListView
    Friend WithEvents FGRelatorio As NORRARA.Visual.FlexGrid
    Friend WithEvents LBTitulo As System.Windows.Forms.Label
    Friend WithEvents ButtonVisualizar1 As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents ButtonConsultar1 As NORRARA.Visual.ButtonConsultar
    Friend WithEvents ButtonFechar1 As NORRARA.Visual.ButtonFechar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CBXCliente As NORRARA.Visual.TextBox
    Friend WithEvents LinkLabel11 As NORRARA.Visual.LinkLabel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As NORRARA.Visual.LinkLabel
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonVisualizar1 = New NORRARA.Visual.ButtonVisualizar()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ButtonPesqRapida1 = New NORRARA.Visual.ButtonPesqRapida()
        Me.TBNomeCliente = New System.Windows.Forms.TextBox()
        Me.CBCDesdobramento = New System.Windows.Forms.ComboBox()
        Me.MEDesdobramento = New NORRARA.Visual.TextBox()
        Me.ButtonPesqRapida2 = New NORRARA.Visual.ButtonPesqRapida()
        Me.CBXDesdobramento = New System.Windows.Forms.TextBox()
        Me.CBRelatorio = New System.Windows.Forms.ComboBox()
        Me.DTPDataEmissaoFinal = New System.Windows.Forms.DateTimePicker()
        Me.DTPDataEmissaoInicial = New System.Windows.Forms.DateTimePicker()
        Me.LVVisualizacao = New NORRARA.Visual.ListView()
        Me.ColumnHeader34 = New System.Windows.Forms.ColumnHeader()
        Me.FGRelatorio = New NORRARA.Visual.FlexGrid()
        Me.LBTitulo = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ButtonConsultar1 = New NORRARA.Visual.ButtonConsultar()
        Me.ButtonFechar1 = New NORRARA.Visual.ButtonFechar()
        Me.CBXCliente = New NORRARA.Visual.TextBox()
        Me.LinkLabel11 = New NORRARA.Visual.LinkLabel()
        Me.LinkLabel2 = New NORRARA.Visual.LinkLabel()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        CType(Me.FGRelatorio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonVisualizar1
        '
        Me.ButtonVisualizar1.Location = New System.Drawing.Point(564, 12)
        Me.ButtonVisualizar1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonVisualizar1.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonVisualizar1.Name = "ButtonVisualizar1"
        Me.ButtonVisualizar1.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(59, 162)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(49, 13)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "Situação:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ButtonPesqRapida1
        '
        Me.ButtonPesqRapida1.Location = New System.Drawing.Point(194, 135)
        Me.ButtonPesqRapida1.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPesqRapida1.Name = "ButtonPesqRapida1"
        Me.ButtonPesqRapida1.TabIndex = 10
        Me.ButtonPesqRapida1.TabStop = False
        '
        'TBNomeCliente
        '
        Me.TBNomeCliente.Location = New System.Drawing.Point(216, 137)
        Me.TBNomeCliente.Margin = New System.Windows.Forms.Padding(1)
        Me.TBNomeCliente.MaxLength = 0
        Me.TBNomeCliente.Name = "TBNomeCliente"
        Me.TBNomeCliente.ReadOnly = True
        Me.TBNomeCliente.Size = New System.Drawing.Size(410, 20)
        Me.TBNomeCliente.TabIndex = 11
        Me.TBNomeCliente.TabStop = False
        '
        'CBCDesdobramento
        '
        Me.CBCDesdobramento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBCDesdobramento.Location = New System.Drawing.Point(111, 159)
        Me.CBCDesdobramento.Margin = New System.Windows.Forms.Padding(1)
        Me.CBCDesdobramento.Name = "CBCDesdobramento"
        Me.CBCDesdobramento.Size = New System.Drawing.Size(166, 21)
        Me.CBCDesdobramento.TabIndex = 13
        '
        'MEDesdobramento
        '
        Me.MEDesdobramento.CaracterEspecialPermitir = String.Empty
        Me.MEDesdobramento.Location = New System.Drawing.Point(111, 114)
        Me.MEDesdobramento.Margin = New System.Windows.Forms.Padding(1)
        Me.MEDesdobramento.MaxLength = 10
        Me.MEDesdobramento.Name = "MEDesdobramento"
        Me.MEDesdobramento.Size = New System.Drawing.Size(82, 20)
        Me.MEDesdobramento.TabIndex = 5
        Me.MEDesdobramento.TipoDados = NORRARA.Visual.TiposDados.Textual
        '
        'ButtonPesqRapida2
        '
        Me.ButtonPesqRapida2.Location = New System.Drawing.Point(194, 113)
        Me.ButtonPesqRapida2.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPesqRapida2.Name = "ButtonPesqRapida2"
        Me.ButtonPesqRapida2.TabIndex = 6
        Me.ButtonPesqRapida2.TabStop = False
        '
        'CBXDesdobramento
        '
        Me.CBXDesdobramento.Location = New System.Drawing.Point(216, 114)
        Me.CBXDesdobramento.Margin = New System.Windows.Forms.Padding(1)
        Me.CBXDesdobramento.MaxLength = 0
        Me.CBXDesdobramento.Name = "CBXDesdobramento"
        Me.CBXDesdobramento.ReadOnly = True
        Me.CBXDesdobramento.Size = New System.Drawing.Size(410, 20)
        Me.CBXDesdobramento.TabIndex = 7
        Me.CBXDesdobramento.TabStop = False
        '
        'CBRelatorio
        '
        Me.CBRelatorio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBRelatorio.Location = New System.Drawing.Point(111, 10)
        Me.CBRelatorio.Margin = New System.Windows.Forms.Padding(1)
        Me.CBRelatorio.Name = "CBRelatorio"
        Me.CBRelatorio.Size = New System.Drawing.Size(573, 21)
        Me.CBRelatorio.TabIndex = 1
        '
        'DTPDataEmissaoFinal
        '
        Me.DTPDataEmissaoFinal.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTPDataEmissaoFinal.Location = New System.Drawing.Point(544, 159)
        Me.DTPDataEmissaoFinal.Margin = New System.Windows.Forms.Padding(1)
        Me.DTPDataEmissaoFinal.Name = "DTPDataEmissaoFinal"
        Me.DTPDataEmissaoFinal.Size = New System.Drawing.Size(82, 20)
        Me.DTPDataEmissaoFinal.TabIndex = 16
        '
        'DTPDataEmissaoInicial
        '
        Me.DTPDataEmissaoInicial.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTPDataEmissaoInicial.Location = New System.Drawing.Point(460, 159)
        Me.DTPDataEmissaoInicial.Margin = New System.Windows.Forms.Padding(1)
        Me.DTPDataEmissaoInicial.Name = "DTPDataEmissaoInicial"
        Me.DTPDataEmissaoInicial.Size = New System.Drawing.Size(82, 20)
        Me.DTPDataEmissaoInicial.TabIndex = 15
        '
        'LVVisualizacao
        '
        Me.LVVisualizacao.CheckBoxes = True
        Me.LVVisualizacao.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader34})
        Me.LVVisualizacao.FullRowSelect = True
        Me.LVVisualizacao.Location = New System.Drawing.Point(111, 33)
        Me.LVVisualizacao.Margin = New System.Windows.Forms.Padding(1)
        Me.LVVisualizacao.Name = "LVVisualizacao"
        Me.LVVisualizacao.Size = New System.Drawing.Size(573, 79)
        Me.LVVisualizacao.TabIndex = 3
        Me.LVVisualizacao.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader34
        '
        Me.ColumnHeader34.Text = "Ordenar por"
        Me.ColumnHeader34.Width = 353
        '
        'FGRelatorio
        '
        Me.FGRelatorio.AllowMoveRows = False
        Me.FGRelatorio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FGRelatorio.Location = New System.Drawing.Point(6, 184)
        Me.FGRelatorio.Name = "FGRelatorio"
        Me.FGRelatorio.ShowLineNumbers = True
        Me.FGRelatorio.Size = New System.Drawing.Size(682, 243)
        Me.FGRelatorio.TabIndex = 17
        '
        'LBTitulo
        '
        Me.LBTitulo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LBTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBTitulo.ForeColor = System.Drawing.Color.Gray
        Me.LBTitulo.Location = New System.Drawing.Point(141, 291)
        Me.LBTitulo.Margin = New System.Windows.Forms.Padding(0)
        Me.LBTitulo.Name = "LBTitulo"
        Me.LBTitulo.Size = New System.Drawing.Size(412, 31)
        Me.LBTitulo.TabIndex = 18
        Me.LBTitulo.Text = "Contas a Receber"
        Me.LBTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ButtonVisualizar1)
        Me.GroupBox1.Controls.Add(Me.ButtonConsultar1)
        Me.GroupBox1.Controls.Add(Me.ButtonFechar1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 433)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Size = New System.Drawing.Size(694, 42)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        '
        'ButtonConsultar1
        '
        Me.ButtonConsultar1.Location = New System.Drawing.Point(500, 12)
        Me.ButtonConsultar1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonConsultar1.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonConsultar1.Name = "ButtonConsultar1"
        Me.ButtonConsultar1.TabIndex = 0
        '
        'ButtonFechar1
        '
        Me.ButtonFechar1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonFechar1.Location = New System.Drawing.Point(628, 12)
        Me.ButtonFechar1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonFechar1.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonFechar1.Name = "ButtonFechar1"
        Me.ButtonFechar1.TabIndex = 2
        '
        'CBXCliente
        '
        Me.CBXCliente.CaracterEspecialPermitir = String.Empty
        Me.CBXCliente.Location = New System.Drawing.Point(111, 136)
        Me.CBXCliente.Margin = New System.Windows.Forms.Padding(1)
        Me.CBXCliente.MaxLength = 10
        Me.CBXCliente.Name = "CBXCliente"
        Me.CBXCliente.Size = New System.Drawing.Size(82, 20)
        Me.CBXCliente.TabIndex = 9
        Me.CBXCliente.TipoDados = NORRARA.Visual.TiposDados.Textual
        '
        'LinkLabel11
        '
        Me.LinkLabel11.AutoSize = True
        Me.LinkLabel11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabel11.Location = New System.Drawing.Point(31, 139)
        Me.LinkLabel11.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkLabel11.Name = "LinkLabel11"
        Me.LinkLabel11.Size = New System.Drawing.Size(77, 13)
        Me.LinkLabel11.TabIndex = 8
        Me.LinkLabel11.Text = "Cliente:"
        Me.LinkLabel11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabel2.Location = New System.Drawing.Point(69, 117)
        Me.LinkLabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(39, 13)
        Me.LinkLabel2.TabIndex = 4
        Me.LinkLabel2.Text = "Série"
        Me.LinkLabel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(391, 162)
        Me.Label111.Margin = New System.Windows.Forms.Padding(0)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(68, 13)
        Me.Label111.TabIndex = 14
        Me.Label111.Text = "Emissão:"
        Me.Label111.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(44, 33)
        Me.Label39.Margin = New System.Windows.Forms.Padding(0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(64, 13)
        Me.Label39.TabIndex = 2
        Me.Label39.Text = "Ordenação:"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(60, 13)
        Me.Label47.Margin = New System.Windows.Forms.Padding(0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(48, 13)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "Relatório:"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SearchForm
        '
        Me.AcceptButton = Me.ButtonConsultar1
        Me.CancelButton = Me.ButtonFechar1
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.LBTitulo)
        Me.Controls.Add(Me.FGRelatorio)
        Me.Controls.Add(Me.ButtonPesqRapida1)
        Me.Controls.Add(Me.TBNomeCliente)
        Me.Controls.Add(Me.CBCDesdobramento)
        Me.Controls.Add(Me.MEDesdobramento)
        Me.Controls.Add(Me.ButtonPesqRapida2)
        Me.Controls.Add(Me.CBXDesdobramento)
        Me.Controls.Add(Me.CBRelatorio)
        Me.Controls.Add(Me.DTPDataEmissaoFinal)
        Me.Controls.Add(Me.DTPDataEmissaoInicial)
        Me.Controls.Add(Me.LVVisualizacao)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CBXCliente)
        Me.Controls.Add(Me.LinkLabel11)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.Label111)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.Label47)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "SearchForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Contas a Receber"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.FGRelatorio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
