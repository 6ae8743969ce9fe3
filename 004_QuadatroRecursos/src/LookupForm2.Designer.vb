<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LookupForm2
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

    Public HelpTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents EditNow As System.Windows.Forms.TextBox
    Friend WithEvents ButtonPesqRapida1 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents EditNowNow As System.Windows.Forms.TextBox
    Friend WithEvents ButtonPesqRapida2 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents cmbSituacao As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstSituacao As NORRARA.Visual.ListView
    Friend WithEvents btnVisualizar As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents btnConsultar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents btnFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox7 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox8 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox9 As NORRARA.Visual.TextBox
    Friend WithEvents TextBox11 As NORRARA.Visual.TextBox
    Friend WithEvents FlexGridDeVisualizacao As NORRARA.Visual.FlexGrid
    Friend WithEvents lblShowingRecords As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents llbDiskMontagemCriterios As NORRARA.Visual.LinkLabel
    Friend WithEvents llbDiskCriterio2 As NORRARA.Visual.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LookupForm2))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HelpTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnVisualizar = New NORRARA.Visual.ButtonVisualizar()
        Me.EditNow = New System.Windows.Forms.TextBox()
        Me.ButtonPesqRapida1 = New NORRARA.Visual.ButtonPesqRapida()
        Me.EditNowNow = New System.Windows.Forms.TextBox()
        Me.ButtonPesqRapida2 = New NORRARA.Visual.ButtonPesqRapida()
        Me.cmbSituacao = New System.Windows.Forms.ComboBox()
        Me.lstSituacao = New NORRARA.Visual.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnConsultar = New NORRARA.Visual.ButtonConsultar()
        Me.btnFechar = New NORRARA.Visual.ButtonFechar()
        Me.TextBox7 = New NORRARA.Visual.TextBox()
        Me.TextBox8 = New NORRARA.Visual.TextBox()
        Me.TextBox9 = New NORRARA.Visual.TextBox()
        Me.TextBox11 = New NORRARA.Visual.TextBox()
        Me.FlexGridDeVisualizacao = New NORRARA.Visual.FlexGrid()
        Me.lblShowingRecords = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.llbDiskMontagemCriterios = New NORRARA.Visual.LinkLabel()
        Me.llbDiskCriterio2 = New NORRARA.Visual.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.EditNowNowNow = New System.Windows.Forms.TextBox()
        Me.ButtonPesqRapida3 = New NORRARA.Visual.ButtonPesqRapida()
        Me.TextBox13 = New NORRARA.Visual.TextBox()
        Me.llbDiskCriterio1 = New NORRARA.Visual.LinkLabel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.FlexGridDeVisualizacao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnVisualizar
        '
        Me.btnVisualizar.Location = New System.Drawing.Point(564, 12)
        Me.btnVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnVisualizar.Name = "btnVisualizar"
        Me.btnVisualizar.TabIndex = 1
        '
        'EditNow
        '
        Me.EditNow.Location = New System.Drawing.Point(234, 112)
        Me.EditNow.Margin = New System.Windows.Forms.Padding(1)
        Me.EditNow.MaxLength = 0
        Me.EditNow.Name = "EditNow"
        Me.EditNow.ReadOnly = True
        Me.EditNow.Size = New System.Drawing.Size(301, 20)
        Me.EditNow.TabIndex = 7
        Me.EditNow.TabStop = False
        '
        'ButtonPesqRapida1
        '
        Me.ButtonPesqRapida1.Location = New System.Drawing.Point(212, 111)
        Me.ButtonPesqRapida1.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPesqRapida1.Name = "ButtonPesqRapida1"
        Me.ButtonPesqRapida1.TabIndex = 6
        Me.ButtonPesqRapida1.TabStop = False
        '
        'EditNowNow
        '
        Me.EditNowNow.Location = New System.Drawing.Point(210, 134)
        Me.EditNowNow.Margin = New System.Windows.Forms.Padding(1)
        Me.EditNowNow.MaxLength = 0
        Me.EditNowNow.Name = "EditNowNow"
        Me.EditNowNow.ReadOnly = True
        Me.EditNowNow.Size = New System.Drawing.Size(325, 20)
        Me.EditNowNow.TabIndex = 11
        Me.EditNowNow.TabStop = False
        '
        'ButtonPesqRapida2
        '
        Me.ButtonPesqRapida2.Location = New System.Drawing.Point(188, 133)
        Me.ButtonPesqRapida2.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPesqRapida2.Name = "ButtonPesqRapida2"
        Me.ButtonPesqRapida2.TabIndex = 10
        Me.ButtonPesqRapida2.TabStop = False
        '
        'cmbSituacao
        '
        Me.cmbSituacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSituacao.Location = New System.Drawing.Point(105, 3)
        Me.cmbSituacao.Name = "cmbSituacao"
        Me.cmbSituacao.Size = New System.Drawing.Size(583, 21)
        Me.cmbSituacao.TabIndex = 1
        '
        'lstSituacao
        '
        Me.lstSituacao.CheckBoxes = True
        Me.lstSituacao.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lstSituacao.FullRowSelect = True
        Me.lstSituacao.Location = New System.Drawing.Point(105, 27)
        Me.lstSituacao.Name = "lstSituacao"
        Me.lstSituacao.Size = New System.Drawing.Size(583, 81)
        Me.lstSituacao.TabIndex = 3
        Me.lstSituacao.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Descrição"
        Me.ColumnHeader1.Width = 353
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnVisualizar)
        Me.GroupBox1.Controls.Add(Me.btnConsultar)
        Me.GroupBox1.Controls.Add(Me.btnFechar)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 433)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Size = New System.Drawing.Size(694, 42)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        '
        'btnConsultar
        '
        Me.btnConsultar.Location = New System.Drawing.Point(500, 12)
        Me.btnConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnConsultar.Name = "btnConsultar"
        Me.btnConsultar.TabIndex = 0
        '
        'btnFechar
        '
        Me.btnFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnFechar.Location = New System.Drawing.Point(628, 12)
        Me.btnFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.TabIndex = 2
        '
        'TextBox7
        '
        Me.TextBox7.CaracterEspecialPermitir = String.Empty
        Me.TextBox7.Location = New System.Drawing.Point(105, 134)
        Me.TextBox7.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox7.MaxLength = 10
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(82, 20)
        Me.TextBox7.TabIndex = 9
        Me.TextBox7.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'TextBox8
        '
        Me.TextBox8.CaracterEspecialPermitir = String.Empty
        Me.TextBox8.Location = New System.Drawing.Point(105, 112)
        Me.TextBox8.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox8.MaxLength = 13
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(106, 20)
        Me.TextBox8.TabIndex = 5
        Me.TextBox8.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'TextBox9
        '
        Me.TextBox9.CaracterEspecialPermitir = String.Empty
        Me.TextBox9.Location = New System.Drawing.Point(189, 178)
        Me.TextBox9.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox9.MaxLength = 10
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(82, 20)
        Me.TextBox9.TabIndex = 18
        Me.TextBox9.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'TextBox11
        '
        Me.TextBox11.CaracterEspecialPermitir = String.Empty
        Me.TextBox11.Location = New System.Drawing.Point(105, 178)
        Me.TextBox11.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox11.MaxLength = 10
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(82, 20)
        Me.TextBox11.TabIndex = 17
        Me.TextBox11.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'FlexGridDeVisualizacao
        '
        Me.FlexGridDeVisualizacao.AllowMoveRows = False
        Me.FlexGridDeVisualizacao.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlexGridDeVisualizacao.AutoRedraw = True
        Me.FlexGridDeVisualizacao.Location = New System.Drawing.Point(6, 206)
        Me.FlexGridDeVisualizacao.Name = "FlexGridDeVisualizacao"
        Me.FlexGridDeVisualizacao.ShowLineNumbers = True
        Me.FlexGridDeVisualizacao.Size = New System.Drawing.Size(682, 225)
        Me.FlexGridDeVisualizacao.TabIndex = 19
        '
        'lblShowingRecords
        '
        Me.lblShowingRecords.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblShowingRecords.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShowingRecords.ForeColor = System.Drawing.Color.Gray
        Me.lblShowingRecords.Location = New System.Drawing.Point(141, 288)
        Me.lblShowingRecords.Margin = New System.Windows.Forms.Padding(0)
        Me.lblShowingRecords.Name = "lblShowingRecords"
        Me.lblShowingRecords.Size = New System.Drawing.Size(412, 31)
        Me.lblShowingRecords.TabIndex = 20
        Me.lblShowingRecords.Text = "Utilize o botão Consultar para ver os Registros aqui."
        Me.lblShowingRecords.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 181)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Cód. CNAE2 de"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'llbDiskMontagemCriterios
        '
        Me.llbDiskMontagemCriterios.AutoSize = True
        Me.llbDiskMontagemCriterios.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.llbDiskMontagemCriterios.Location = New System.Drawing.Point(4, 115)
        Me.llbDiskMontagemCriterios.Margin = New System.Windows.Forms.Padding(0)
        Me.llbDiskMontagemCriterios.Name = "llbDiskMontagemCriterios"
        Me.llbDiskMontagemCriterios.Size = New System.Drawing.Size(98, 13)
        Me.llbDiskMontagemCriterios.TabIndex = 4
        Me.llbDiskMontagemCriterios.Text = StringResources.GetCachedString(1276953661)
        Me.llbDiskMontagemCriterios.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'llbDiskCriterio2
        '
        Me.llbDiskCriterio2.AutoSize = True
        Me.llbDiskCriterio2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.llbDiskCriterio2.Location = New System.Drawing.Point(25, 137)
        Me.llbDiskCriterio2.Margin = New System.Windows.Forms.Padding(0)
        Me.llbDiskCriterio2.Name = "llbDiskCriterio2"
        Me.llbDiskCriterio2.Size = New System.Drawing.Size(77, 13)
        Me.llbDiskCriterio2.TabIndex = 8
        Me.llbDiskCriterio2.Text = "Nr do estalecimento"
        Me.llbDiskCriterio2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(38, 27)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = StringResources.GetCachedString(1276826466)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(54, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = StringResources.GetCachedString(1276826439)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox13
        '
        Me.TextBox13.CaracterEspecialPermitir = String.Empty
        Me.TextBox13.Location = New System.Drawing.Point(105, 156)
        Me.TextBox13.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox13.MaxLength = 10
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(82, 20)
        Me.TextBox13.TabIndex = 13
        Me.TextBox13.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ButtonPesqRapida3
        '
        Me.ButtonPesqRapida3.Location = New System.Drawing.Point(188, 155)
        Me.ButtonPesqRapida3.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPesqRapida3.Name = "ButtonPesqRapida3"
        Me.ButtonPesqRapida3.TabIndex = 14
        Me.ButtonPesqRapida3.TabStop = False
        '
        'EditNowNowNow
        '
        Me.EditNowNowNow.Location = New System.Drawing.Point(210, 156)
        Me.EditNowNowNow.Margin = New System.Windows.Forms.Padding(1)
        Me.EditNowNowNow.MaxLength = 0
        Me.EditNowNowNow.Name = "EditNowNowNow"
        Me.EditNowNowNow.ReadOnly = True
        Me.EditNowNowNow.Size = New System.Drawing.Size(325, 20)
        Me.EditNowNowNow.TabIndex = 15
        Me.EditNowNowNow.TabStop = False
        '
        'llbDiskCriterio1
        '
        Me.llbDiskCriterio1.AutoSize = True
        Me.llbDiskCriterio1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.llbDiskCriterio1.Location = New System.Drawing.Point(56, 159)
        Me.llbDiskCriterio1.Margin = New System.Windows.Forms.Padding(0)
        Me.llbDiskCriterio1.Name = "llbDiskCriterio1"
        Me.llbDiskCriterio1.Size = New System.Drawing.Size(46, 13)
        Me.llbDiskCriterio1.TabIndex = 12
        Me.llbDiskCriterio1.Text = "Nr Inicial"
        Me.llbDiskCriterio1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LookupForm2
        '
        Me.AcceptButton = Me.btnConsultar
        Me.AutoSize = True
        Me.CancelButton = Me.btnFechar
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EditNowNowNow)
        Me.Controls.Add(Me.ButtonPesqRapida3)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.llbDiskCriterio1)
        Me.Controls.Add(Me.lblShowingRecords)
        Me.Controls.Add(Me.FlexGridDeVisualizacao)
        Me.Controls.Add(Me.EditNow)
        Me.Controls.Add(Me.ButtonPesqRapida1)
        Me.Controls.Add(Me.EditNowNow)
        Me.Controls.Add(Me.ButtonPesqRapida2)
        Me.Controls.Add(Me.cmbSituacao)
        Me.Controls.Add(Me.lstSituacao)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.llbDiskMontagemCriterios)
        Me.Controls.Add(Me.llbDiskCriterio2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "LookupForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LSFL290235 - Controle de solicitações de retirada de conteúdos digitais fiscais"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.FlexGridDeVisualizacao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EditNowNowNow As System.Windows.Forms.TextBox
    Friend WithEvents ButtonPesqRapida3 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBox13 As NORRARA.Visual.TextBox
    Friend WithEvents llbDiskCriterio1 As NORRARA.Visual.LinkLabel
End Class
