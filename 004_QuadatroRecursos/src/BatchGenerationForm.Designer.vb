<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class BatchGenerationForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim dataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BatchGenerationForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnMenu = New System.Windows.Forms.Button()
        Me.chk_ExibirOrdemPreenchidasConcluidas = New NORRARA.Visual.CheckBox()
        Me.GridRegistros = New NORRARA.Visual.FlexGrid()
        Me.CmbTipo = New System.Windows.Forms.ComboBox()
        Me.TxtDescricaoCodigo1 = New System.Windows.Forms.TextBox()
        Me.BtnPesqRapidaCodigo1 = New NORRARA.Visual.ButtonPesqRapida()
        Me.TxtCodigo1 = New NORRARA.Visual.TextBox()
        Me.TxtDescricaoCodigo2 = New System.Windows.Forms.TextBox()
        Me.BtnPesqRapidaCodigo2 = New NORRARA.Visual.ButtonPesqRapida()
        Me.TxtCodigo2 = New NORRARA.Visual.TextBox()
        Me.GrpCabecalho = New System.Windows.Forms.GroupBox()
        Me.BtnPesquisar = New NORRARA.Visual.ButtonPesquisar()
        Me.BtnFechar = New NORRARA.Visual.ButtonFechar()
        Me.DtpPeriodoInicio = New System.Windows.Forms.DateTimePicker()
        Me.DtpPeriodoFim = New System.Windows.Forms.DateTimePicker()
        Me.LblAte = New System.Windows.Forms.Label()
        Me.LblPeriodo = New System.Windows.Forms.Label()
        Me.LnkPesquisaCodigo1 = New NORRARA.Visual.LinkLabel()
        Me.LnkPesquisaCodigo2 = New NORRARA.Visual.LinkLabel()
        Me.LblAviso = New System.Windows.Forms.Label()
        CType(Me.GridRegistros, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpCabecalho.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnMenu
        '
        Me.BtnMenu.AutoSize = True
        Me.BtnMenu.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnMenu.Location = New System.Drawing.Point(6, 12)
        Me.BtnMenu.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BtnMenu.Name = "BtnMenuRapido_Acoes"
        Me.BtnMenu.Size = New System.Drawing.Size(62, 24)
        Me.BtnMenu.TabIndex = 0
        Me.BtnMenu.TabStop = False
        Me.BtnMenu.Text = "Ações..."
        '
        'chk_ExibirOrdemPreenchidasConcluidas
        '
        Me.chk_ExibirOrdemPreenchidasConcluidas.AutoSize = True
        Me.chk_ExibirOrdemPreenchidasConcluidas.Location = New System.Drawing.Point(90, 123)
        Me.chk_ExibirOrdemPreenchidasConcluidas.Name = "chk_ExibirOrdemPreenchidasConcluidas"
        Me.chk_ExibirOrdemPreenchidasConcluidas.Size = New System.Drawing.Size(339, 17)
        Me.chk_ExibirOrdemPreenchidasConcluidas.TabIndex = 14
        Me.chk_ExibirOrdemPreenchidasConcluidas.Text = "Exibir somente itens com ordem em faturamento e itens concluídos"
        '
        'GridRegistros
        '
        Me.GridRegistros.AllowMoveRows = False
        Me.GridRegistros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridRegistros.AutoRedraw = True
        Me.GridRegistros.Location = New System.Drawing.Point(6, 149)
        Me.GridRegistros.Name = "FlexGrid"
        Me.GridRegistros.ShowLineNumbers = True
        Me.GridRegistros.Size = New System.Drawing.Size(671, 315)
        Me.GridRegistros.TabIndex = 15
        '
        'CmbTipo
        '
        Me.CmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTipo.Location = New System.Drawing.Point(369, 99)
        Me.CmbTipo.Margin = New System.Windows.Forms.Padding(1)
        Me.CmbTipo.Name = "cmb_Solicitante"
        Me.CmbTipo.Size = New System.Drawing.Size(169, 21)
        Me.CmbTipo.TabIndex = 13
        '
        'TxtDescricaoCodigo1
        '
        Me.TxtDescricaoCodigo1.Location = New System.Drawing.Point(195, 55)
        Me.TxtDescricaoCodigo1.Margin = New System.Windows.Forms.Padding(1)
        Me.TxtDescricaoCodigo1.MaxLength = 0
        Me.TxtDescricaoCodigo1.Name = "txt_RepCod"
        Me.TxtDescricaoCodigo1.ReadOnly = True
        Me.TxtDescricaoCodigo1.Size = New System.Drawing.Size(343, 20)
        Me.TxtDescricaoCodigo1.TabIndex = 4
        Me.TxtDescricaoCodigo1.TabStop = False
        '
        'BtnPesqRapidaCodigo1
        '
        Me.BtnPesqRapidaCodigo1.Location = New System.Drawing.Point(173, 54)
        Me.BtnPesqRapidaCodigo1.Margin = New System.Windows.Forms.Padding(0)
        Me.BtnPesqRapidaCodigo1.Name = "txt_RepCod_PesqRapida"
        Me.BtnPesqRapidaCodigo1.TabIndex = 3
        Me.BtnPesqRapidaCodigo1.TabStop = False
        '
        'TxtCodigo1
        '
        Me.TxtCodigo1.Location = New System.Drawing.Point(90, 55)
        Me.TxtCodigo1.Margin = New System.Windows.Forms.Padding(1)
        Me.TxtCodigo1.MaxLength = 10
        Me.TxtCodigo1.Name = "RptNome"
        Me.TxtCodigo1.Size = New System.Drawing.Size(82, 20)
        Me.TxtCodigo1.TabIndex = 2
        Me.TxtCodigo1.TipoDados = NORRARA.Visual.TiposDados.tdNumeric
        '
        'TxtDescricaoCodigo2
        '
        Me.TxtDescricaoCodigo2.Location = New System.Drawing.Point(195, 77)
        Me.TxtDescricaoCodigo2.Margin = New System.Windows.Forms.Padding(1)
        Me.TxtDescricaoCodigo2.MaxLength = 0
        Me.TxtDescricaoCodigo2.Name = "txt_EmpCod"
        Me.TxtDescricaoCodigo2.ReadOnly = True
        Me.TxtDescricaoCodigo2.Size = New System.Drawing.Size(343, 20)
        Me.TxtDescricaoCodigo2.TabIndex = 8
        Me.TxtDescricaoCodigo2.TabStop = False
        '
        'BtnPesqRapidaCodigo2
        '
        Me.BtnPesqRapidaCodigo2.Location = New System.Drawing.Point(173, 76)
        Me.BtnPesqRapidaCodigo2.Margin = New System.Windows.Forms.Padding(0)
        Me.BtnPesqRapidaCodigo2.Name = "txt_EmpCod_PesqRapida"
        Me.BtnPesqRapidaCodigo2.TabIndex = 7
        Me.BtnPesqRapidaCodigo2.TabStop = False
        '
        'TxtCodigo2
        '
        Me.TxtCodigo2.Location = New System.Drawing.Point(90, 77)
        Me.TxtCodigo2.Margin = New System.Windows.Forms.Padding(1)
        Me.TxtCodigo2.MaxLength = 10
        Me.TxtCodigo2.Name = "EmpNome"
        Me.TxtCodigo2.Size = New System.Drawing.Size(82, 20)
        Me.TxtCodigo2.TabIndex = 6
        Me.TxtCodigo2.TipoDados = NORRARA.Visual.TiposDados.tdNumeric
        '
        'GrpCabecalho
        '
        Me.GrpCabecalho.Controls.Add(Me.BtnMenu)
        Me.GrpCabecalho.Controls.Add(Me.BtnPesquisar)
        Me.GrpCabecalho.Controls.Add(Me.BtnFechar)
        Me.GrpCabecalho.Dock = System.Windows.Forms.DockStyle.Top
        Me.GrpCabecalho.Location = New System.Drawing.Point(0, 0)
        Me.GrpCabecalho.Margin = New System.Windows.Forms.Padding(3, 3, 3, 12)
        Me.GrpCabecalho.Name = "GD_Cabec"
        Me.GrpCabecalho.Padding = New System.Windows.Forms.Padding(0)
        Me.GrpCabecalho.Size = New System.Drawing.Size(682, 42)
        Me.GrpCabecalho.TabIndex = 0
        Me.GrpCabecalho.TabStop = False
        '
        'BtnPesquisar
        '
        Me.BtnPesquisar.Location = New System.Drawing.Point(551, 12)
        Me.BtnPesquisar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnPesquisar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BtnPesquisar.Name = "BtnPesquisar"
        Me.BtnPesquisar.TabIndex = 1
        '
        'BtnFechar
        '
        Me.BtnFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnFechar.Location = New System.Drawing.Point(617, 12)
        Me.BtnFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BtnFechar.Name = "BtnFechar"
        Me.BtnFechar.TabIndex = 2
        '
        'DtpPeriodoInicio
        '
        Me.DtpPeriodoInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpPeriodoInicio.Location = New System.Drawing.Point(90, 99)
        Me.DtpPeriodoInicio.Margin = New System.Windows.Forms.Padding(1)
        Me.DtpPeriodoInicio.Name = "ep_DataHoraEntregar_Inicial"
        Me.DtpPeriodoInicio.Size = New System.Drawing.Size(82, 20)
        Me.DtpPeriodoInicio.TabIndex = 10
        '
        'DtpPeriodoFim
        '
        Me.DtpPeriodoFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpPeriodoFim.Location = New System.Drawing.Point(174, 99)
        Me.DtpPeriodoFim.Margin = New System.Windows.Forms.Padding(1)
        Me.DtpPeriodoFim.Name = "ep_DataHoraEntregar_Final"
        Me.DtpPeriodoFim.Size = New System.Drawing.Size(82, 20)
        Me.DtpPeriodoFim.TabIndex = 11
        '
        'LblAte
        '
        Me.LblAte.AutoSize = True
        Me.LblAte.Location = New System.Drawing.Point(297, 102)
        Me.LblAte.Margin = New System.Windows.Forms.Padding(0)
        Me.LblAte.Name = "Label19"
        Me.LblAte.Size = New System.Drawing.Size(71, 13)
        Me.LblAte.TabIndex = 12
        Me.LblAte.Text = "Solicitante Por:"
        Me.LblAte.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblPeriodo
        '
        Me.LblPeriodo.AutoSize = True
        Me.LblPeriodo.Location = New System.Drawing.Point(19, 103)
        Me.LblPeriodo.Margin = New System.Windows.Forms.Padding(0)
        Me.LblPeriodo.Name = "Label4"
        Me.LblPeriodo.Size = New System.Drawing.Size(70, 13)
        Me.LblPeriodo.TabIndex = 9
        Me.LblPeriodo.Text = "Entregar em:"
        Me.LblPeriodo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LnkPesquisaCodigo1
        '
        Me.LnkPesquisaCodigo1.AutoSize = True
        Me.LnkPesquisaCodigo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LnkPesquisaCodigo1.Location = New System.Drawing.Point(43, 58)
        Me.LnkPesquisaCodigo1.Margin = New System.Windows.Forms.Padding(0)
        Me.LnkPesquisaCodigo1.Name = "LinkLabel_EmpCod"
        Me.LnkPesquisaCodigo1.Size = New System.Drawing.Size(46, 13)
        Me.LnkPesquisaCodigo1.TabIndex = 1
        Me.LnkPesquisaCodigo1.Text = "Prospect"
        Me.LnkPesquisaCodigo1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LnkPesquisaCodigo2
        '
        Me.LnkPesquisaCodigo2.AutoSize = True
        Me.LnkPesquisaCodigo2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LnkPesquisaCodigo2.Location = New System.Drawing.Point(15, 80)
        Me.LnkPesquisaCodigo2.Margin = New System.Windows.Forms.Padding(0)
        Me.LnkPesquisaCodigo2.Name = "LinkLabel_RepCod"
        Me.LnkPesquisaCodigo2.Size = New System.Drawing.Size(74, 13)
        Me.LnkPesquisaCodigo2.TabIndex = 5
        Me.LnkPesquisaCodigo2.Text = "Representante"
        Me.LnkPesquisaCodigo2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblAviso
        '
        Me.LblAviso.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblAviso.AutoSize = True
        Me.LblAviso.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAviso.ForeColor = System.Drawing.Color.Gray
        Me.LblAviso.Location = New System.Drawing.Point(86, 267)
        Me.LblAviso.Margin = New System.Windows.Forms.Padding(0)
        Me.LblAviso.Name = "lbl_Msg"
        Me.LblAviso.Size = New System.Drawing.Size(511, 24)
        Me.LblAviso.TabIndex = 16
        Me.LblAviso.Text = "Significado das cores: ROXO - Pedido atrasado,  AMARELO - Pedido com previsão de " &
    "entrega em 7 dias"
        Me.LblAviso.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LblAviso.Visible = False
        '
        'BatchGenerationForm
        '
        Me.ClientSize = New System.Drawing.Size(682, 469)
        Me.Controls.Add(Me.chk_ExibirOrdemPreenchidasConcluidas)
        Me.Controls.Add(Me.CmbTipo)
        Me.Controls.Add(Me.TxtDescricaoCodigo1)
        Me.Controls.Add(Me.BtnPesqRapidaCodigo1)
        Me.Controls.Add(Me.TxtCodigo1)
        Me.Controls.Add(Me.TxtDescricaoCodigo2)
        Me.Controls.Add(Me.BtnPesqRapidaCodigo2)
        Me.Controls.Add(Me.TxtCodigo2)
        Me.Controls.Add(Me.DtpPeriodoInicio)
        Me.Controls.Add(Me.DtpPeriodoFim)
        Me.Controls.Add(Me.LblAte)
        Me.Controls.Add(Me.LblPeriodo)
        Me.Controls.Add(Me.LnkPesquisaCodigo1)
        Me.Controls.Add(Me.LnkPesquisaCodigo2)
        Me.Controls.Add(Me.LblAviso)
        Me.Controls.Add(Me.GridRegistros)
        Me.Controls.Add(Me.GrpCabecalho)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(698, 508)
        Me.Name = "BatchGenerationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Base de Pedidos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GridRegistros, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpCabecalho.ResumeLayout(False)
        Me.GrpCabecalho.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents chk_ExibirOrdemPreenchidasConcluidas As NORRARA.Visual.CheckBox
    Friend WithEvents GridRegistros As NORRARA.Visual.FlexGrid
    Friend WithEvents CmbTipo As ComboBox
    Friend WithEvents TxtDescricaoCodigo1 As TextBox
    Friend WithEvents BtnPesqRapidaCodigo1 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TxtCodigo1 As NORRARA.Visual.TextBox
    Friend WithEvents TxtDescricaoCodigo2 As TextBox
    Friend WithEvents BtnPesqRapidaCodigo2 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TxtCodigo2 As NORRARA.Visual.TextBox
    Friend WithEvents BtnMenu As Button
    Friend WithEvents BtnPesquisar As NORRARA.Visual.ButtonPesquisar
    Friend WithEvents BtnFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents GrpCabecalho As GroupBox
    Friend WithEvents DtpPeriodoInicio As DateTimePicker
    Friend WithEvents DtpPeriodoFim As DateTimePicker
    Friend WithEvents LblAte As Label
    Friend WithEvents LblPeriodo As Label
    Friend WithEvents LnkPesquisaCodigo1 As NORRARA.Visual.LinkLabel
    Friend WithEvents LnkPesquisaCodigo2 As NORRARA.Visual.LinkLabel
    Friend WithEvents LblAviso As Label
End Class
