<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditorForm3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditorForm3))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCodTipo = New NORRARA.Visual.TextBox()
        Me.rbLancamento = New System.Windows.Forms.RadioButton()
        Me.rbSoma = New System.Windows.Forms.RadioButton()
        Me.txtCodSetor = New NORRARA.Visual.TextBox()
        Me.btnSetor = New NORRARA.Visual.ButtonPesqRapida()
        Me.txtDescSetor = New System.Windows.Forms.TextBox()
        Me.txtSaldo = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtObservacao = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.FlexGrid2 = New NORRARA.Visual.FlexGrid()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.FlexGrid3 = New NORRARA.Visual.FlexGrid()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCodMarca = New NORRARA.Visual.TextBox()
        Me.txtMaterial = New System.Windows.Forms.TextBox()
        Me.txtCodTamanho = New NORRARA.Visual.TextBox()
        Me.txtCodCor = New NORRARA.Visual.TextBox()
        Me.txtCodMaterial = New System.Windows.Forms.TextBox()
        Me.dtpDataCompra = New System.Windows.Forms.TextBox()
        Me.txtCodBitola = New NORRARA.Visual.TextBox()
        Me.btnBitola = New NORRARA.Visual.ButtonPesqRapida()
        Me.txtTamanho = New System.Windows.Forms.TextBox()
        Me.txtCodTipoMaq = New NORRARA.Visual.TextBox()
        Me.btnMarca = New NORRARA.Visual.ButtonPesqRapida()
        Me.txtDescMarca = New System.Windows.Forms.TextBox()
        Me.txtImagens = New NORRARA.Visual.Anexos()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New NORRARA.Visual.LinkLabel()
        Me.LinkLabel4 = New NORRARA.Visual.LinkLabel()
        Me.btnCodigo = New NORRARA.Visual.ButtonPesqRapida()
        Me.txtDescBitola = New System.Windows.Forms.TextBox()
        Me.txtDescTipo = New NORRARA.Visual.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnBloqueado = New NORRARA.Visual.ButtonBloquear()
        Me.btnVisImpressao = New NORRARA.Visual.ButtonVisImpressao()
        Me.btnImprimir = New NORRARA.Visual.ButtonImprimir()
        Me.btnUltimo = New NORRARA.Visual.ButtonUltimo()
        Me.btnProximo = New NORRARA.Visual.ButtonProximo()
        Me.btnAnterior = New NORRARA.Visual.ButtonAnterior()
        Me.btnPrimeiro = New NORRARA.Visual.ButtonPrimeiro()
        Me.btnExcluir = New NORRARA.Visual.ButtonExcluir()
        Me.btnNovo = New NORRARA.Visual.ButtonNovo()
        Me.btnAtualizar = New NORRARA.Visual.ButtonGravar()
        Me.btnCancelar = New NORRARA.Visual.ButtonFechar()
        Me.InfoFlag1 = New NORRARA.Visual.InfoFlag()
        Me.dtpDataAquisicao = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New NORRARA.Visual.LinkLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.FlexGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.FlexGrid3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.InfoFlag1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCodTipo
        '
        Me.txtCodTipo.CaracterEspecialPermitir = String.Empty
        Me.txtCodTipo.Location = New System.Drawing.Point(372, 76)
        Me.txtCodTipo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCodTipo.MaxLength = 10
        Me.txtCodTipo.Name = StringResources.GetCachedString(1275750219)
        Me.txtCodTipo.Size = New System.Drawing.Size(82, 20)
        Me.txtCodTipo.TabIndex = 9
        Me.txtCodTipo.TipoDados = NORRARA.Visual.TiposDados.INTEIRO
        '
        'rbLancamento
        '
        Me.rbLancamento.AutoSize = True
        Me.rbLancamento.Location = New System.Drawing.Point(444, 12)
        Me.rbLancamento.Name = StringResources.GetCachedString(1275750237)
        Me.rbLancamento.Size = New System.Drawing.Size(62, 17)
        Me.rbLancamento.TabIndex = 3
        Me.rbLancamento.TabStop = True
        Me.rbLancamento.Text = StringResources.GetCachedString(1276846936)
        Me.rbLancamento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbSoma
        '
        Me.rbSoma.AutoSize = True
        Me.rbSoma.Checked = True
        Me.rbSoma.Location = New System.Drawing.Point(372, 11)
        Me.rbSoma.Name = StringResources.GetCachedString(1275749558)
        Me.rbSoma.Size = New System.Drawing.Size(66, 17)
        Me.rbSoma.TabIndex = 2
        Me.rbSoma.TabStop = True
        Me.rbSoma.Text = StringResources.GetCachedString(1276846250)
        Me.rbSoma.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCodSetor
        '
        Me.txtCodSetor.CaracterEspecialPermitir = String.Empty
        Me.txtCodSetor.Location = New System.Drawing.Point(114, 54)
        Me.txtCodSetor.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCodSetor.MaxLength = 10
        Me.txtCodSetor.Name = StringResources.GetCachedString(1276630910)
        Me.txtCodSetor.Size = New System.Drawing.Size(82, 20)
        Me.txtCodSetor.TabIndex = 5
        Me.txtCodSetor.TipoDados = NORRARA.Visual.TiposDados.INTEIRO
        '
        'btnSetor
        '
        Me.btnSetor.Location = New System.Drawing.Point(197, 53)
        Me.btnSetor.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSetor.Name = StringResources.GetCachedString(1275749515)
        Me.btnSetor.TabIndex = 6
        Me.btnSetor.TabStop = False
        '
        'txtDescSetor
        '
        Me.txtDescSetor.Location = New System.Drawing.Point(219, 54)
        Me.txtDescSetor.Margin = New System.Windows.Forms.Padding(1)
        Me.txtDescSetor.MaxLength = 0
        Me.txtDescSetor.Name = StringResources.GetCachedString(1275749532)
        Me.txtDescSetor.ReadOnly = True
        Me.txtDescSetor.Size = New System.Drawing.Size(403, 20)
        Me.txtDescSetor.TabIndex = 7
        Me.txtDescSetor.TabStop = False
        '
        'txtSaldo
        '
        Me.txtSaldo.Location = New System.Drawing.Point(114, 98)
        Me.txtSaldo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtSaldo.MaxLength = 0
        Me.txtSaldo.Name = StringResources.GetCachedString(1275749619)
        Me.txtSaldo.ReadOnly = True
        Me.txtSaldo.Size = New System.Drawing.Size(340, 20)
        Me.txtSaldo.TabIndex = 10
        Me.txtSaldo.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.ItemSize = New System.Drawing.Size(42, 18)
        Me.TabControl1.Location = New System.Drawing.Point(6, 122)
        Me.TabControl1.Name = StringResources.GetCachedString(1277098178)
        Me.TabControl1.SelectedIndex = 2
        Me.TabControl1.Size = New System.Drawing.Size(622, 273)
        Me.TabControl1.TabIndex = 11
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtObservacao)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = StringResources.GetCachedString(1276117046)
        Me.TabPage1.Size = New System.Drawing.Size(614, 247)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = StringResources.GetCachedString(1276672639)
        '
        'txtObservacao
        '
        Me.txtObservacao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtObservacao.Location = New System.Drawing.Point(0, 0)
        Me.txtObservacao.MaxLength = 0
        Me.txtObservacao.Multiline = True
        Me.txtObservacao.Name = StringResources.GetCachedString(1276820269)
        Me.txtObservacao.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObservacao.Size = New System.Drawing.Size(614, 247)
        Me.txtObservacao.TabIndex = 12
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.FlexGrid2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = StringResources.GetCachedString(1276117010)
        Me.TabPage2.Size = New System.Drawing.Size(614, 247)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = StringResources.GetCachedString(1275749579)
        '
        'FlexGrid2
        '
        Me.FlexGrid2.AllowMoveRows = False
        Me.FlexGrid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexGrid2.Location = New System.Drawing.Point(0, 0)
        Me.FlexGrid2.Name = StringResources.GetCachedString(1275749592)
        Me.FlexGrid2.ShowLineNumbers = True
        Me.FlexGrid2.Size = New System.Drawing.Size(614, 247)
        Me.FlexGrid2.TabIndex = 14
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.FlexGrid3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = StringResources.GetCachedString(1276121012)
        Me.TabPage4.Size = New System.Drawing.Size(614, 247)
        Me.TabPage4.TabIndex = 2
        Me.TabPage4.Text = StringResources.GetCachedString(1275749421)
        '
        'FlexGrid3
        '
        Me.FlexGrid3.AllowMoveRows = False
        Me.FlexGrid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexGrid3.Location = New System.Drawing.Point(0, 0)
        Me.FlexGrid3.Name = StringResources.GetCachedString(1277098028)
        Me.FlexGrid3.ShowLineNumbers = True
        Me.FlexGrid3.Size = New System.Drawing.Size(614, 247)
        Me.FlexGrid3.TabIndex = 16
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox1)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = StringResources.GetCachedString(1276136923)
        Me.TabPage6.Size = New System.Drawing.Size(614, 247)
        Me.TabPage6.TabIndex = 3
        Me.TabPage6.Text = StringResources.GetCachedString(1277154558)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCodMarca)
        Me.GroupBox1.Controls.Add(Me.txtMaterial)
        Me.GroupBox1.Controls.Add(Me.txtCodTamanho)
        Me.GroupBox1.Controls.Add(Me.txtCodCor)
        Me.GroupBox1.Controls.Add(Me.txtCodMaterial)
        Me.GroupBox1.Controls.Add(Me.dtpDataCompra)
        Me.GroupBox1.Controls.Add(Me.txtCodBitola)
        Me.GroupBox1.Controls.Add(Me.btnBitola)
        Me.GroupBox1.Controls.Add(Me.txtTamanho)
        Me.GroupBox1.Controls.Add(Me.txtCodTipoMaq)
        Me.GroupBox1.Controls.Add(Me.btnMarca)
        Me.GroupBox1.Controls.Add(Me.txtDescMarca)
        Me.GroupBox1.Controls.Add(Me.txtImagens)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.GroupBox1.Controls.Add(Me.LinkLabel4)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = StringResources.GetCachedString(1276947095)
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Size = New System.Drawing.Size(614, 247)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        '
        'txtCodMarca
        '
        Me.txtCodMarca.CaracterEspecialPermitir = String.Empty
        Me.txtCodMarca.Location = New System.Drawing.Point(393, 100)
        Me.txtCodMarca.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCodMarca.MaxLength = 4
        Me.txtCodMarca.Name = StringResources.GetCachedString(1277096404)
        Me.txtCodMarca.Size = New System.Drawing.Size(55, 20)
        Me.txtCodMarca.TabIndex = 27
        Me.txtCodMarca.TipoDados = NORRARA.Visual.TiposDados.INTEIRO
        '
        'txtMaterial
        '
        Me.txtMaterial.Location = New System.Drawing.Point(108, 100)
        Me.txtMaterial.Margin = New System.Windows.Forms.Padding(1)
        Me.txtMaterial.MaxLength = 10
        Me.txtMaterial.Name = StringResources.GetCachedString(1275749385)
        Me.txtMaterial.Size = New System.Drawing.Size(103, 20)
        Me.txtMaterial.TabIndex = 26
        '
        'txtCodTamanho
        '
        Me.txtCodTamanho.CaracterEspecialPermitir = String.Empty
        Me.txtCodTamanho.Location = New System.Drawing.Point(108, 78)
        Me.txtCodTamanho.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCodTamanho.MaxLength = 20
        Me.txtCodTamanho.Name = StringResources.GetCachedString(1277094073)
        Me.txtCodTamanho.Size = New System.Drawing.Size(139, 20)
        Me.txtCodTamanho.TabIndex = 24
        Me.txtCodTamanho.TipoDados = NORRARA.Visual.TiposDados.INTEIRO
        '
        'txtCodCor
        '
        Me.txtCodCor.CaracterEspecialPermitir = String.Empty
        Me.txtCodCor.Location = New System.Drawing.Point(309, 78)
        Me.txtCodCor.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCodCor.MaxLength = 20
        Me.txtCodCor.Name = StringResources.GetCachedString(1275749407)
        Me.txtCodCor.Size = New System.Drawing.Size(139, 20)
        Me.txtCodCor.TabIndex = 25
        Me.txtCodCor.TipoDados = NORRARA.Visual.TiposDados.INTEIRO
        '
        'txtCodMaterial
        '
        Me.txtCodMaterial.Location = New System.Drawing.Point(108, 56)
        Me.txtCodMaterial.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCodMaterial.MaxLength = 20
        Me.txtCodMaterial.Name = StringResources.GetCachedString(1277008725)
        Me.txtCodMaterial.Size = New System.Drawing.Size(139, 20)
        Me.txtCodMaterial.TabIndex = 22
        '
        'dtpDataCompra
        '
        Me.dtpDataCompra.Location = New System.Drawing.Point(309, 56)
        Me.dtpDataCompra.Margin = New System.Windows.Forms.Padding(1)
        Me.dtpDataCompra.MaxLength = 20
        Me.dtpDataCompra.Name = StringResources.GetCachedString(1275749484)
        Me.dtpDataCompra.Size = New System.Drawing.Size(139, 20)
        Me.dtpDataCompra.TabIndex = 23
        '
        'txtCodBitola
        '
        Me.txtCodBitola.CaracterEspecialPermitir = String.Empty
        Me.txtCodBitola.Location = New System.Drawing.Point(108, 34)
        Me.txtCodBitola.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCodBitola.MaxLength = 10
        Me.txtCodBitola.Name = StringResources.GetCachedString(1275749500)
        Me.txtCodBitola.Size = New System.Drawing.Size(82, 20)
        Me.txtCodBitola.TabIndex = 20
        Me.txtCodBitola.TipoDados = NORRARA.Visual.TiposDados.INTEIRO
        '
        'btnBitola
        '
        Me.btnBitola.Location = New System.Drawing.Point(191, 33)
        Me.btnBitola.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBitola.Name = StringResources.GetCachedString(1275749453)
        Me.btnBitola.TabIndex = 21
        Me.btnBitola.TabStop = False
        '
        'txtTamanho
        '
        Me.txtTamanho.Location = New System.Drawing.Point(213, 34)
        Me.txtTamanho.Margin = New System.Windows.Forms.Padding(1)
        Me.txtTamanho.MaxLength = 0
        Me.txtTamanho.Name = StringResources.GetCachedString(1275749798)
        Me.txtTamanho.ReadOnly = True
        Me.txtTamanho.Size = New System.Drawing.Size(394, 20)
        Me.txtTamanho.TabIndex = 46
        Me.txtTamanho.TabStop = False
        '
        'txtCodTipoMaq
        '
        Me.txtCodTipoMaq.CaracterEspecialPermitir = String.Empty
        Me.txtCodTipoMaq.Location = New System.Drawing.Point(108, 12)
        Me.txtCodTipoMaq.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCodTipoMaq.MaxLength = 10
        Me.txtCodTipoMaq.Name = StringResources.GetCachedString(1275749819)
        Me.txtCodTipoMaq.Size = New System.Drawing.Size(82, 20)
        Me.txtCodTipoMaq.TabIndex = 18
        Me.txtCodTipoMaq.TipoDados = NORRARA.Visual.TiposDados.INTEIRO
        '
        'btnMarca
        '
        Me.btnMarca.Location = New System.Drawing.Point(191, 11)
        Me.btnMarca.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMarca.Name = StringResources.GetCachedString(1275749775)
        Me.btnMarca.TabIndex = 19
        Me.btnMarca.TabStop = False
        '
        'txtDescMarca
        '
        Me.txtDescMarca.Location = New System.Drawing.Point(213, 12)
        Me.txtDescMarca.Margin = New System.Windows.Forms.Padding(1)
        Me.txtDescMarca.MaxLength = 0
        Me.txtDescMarca.Name = StringResources.GetCachedString(1275749861)
        Me.txtDescMarca.ReadOnly = True
        Me.txtDescMarca.Size = New System.Drawing.Size(394, 20)
        Me.txtDescMarca.TabIndex = 45
        Me.txtDescMarca.TabStop = False
        '
        'txtImagens
        '
        Me.txtImagens.Text = StringResources.GetCachedString(1276823240)
        Me.txtImagens.Location = New System.Drawing.Point(108, 124)
        Me.txtImagens.MinimumSize = New System.Drawing.Size(183, 0)
        Me.txtImagens.Name = StringResources.GetCachedString(1275606830)
        Me.txtImagens.Size = New System.Drawing.Size(183, 25)
        Me.txtImagens.TabIndex = 28
        Me.txtImagens.TemAnexo = False
        Me.txtImagens.TextoExibirAnexo = StringResources.GetCachedString(1276823076)
        Me.txtImagens.TextoRemoverAnexo = StringResources.GetCachedString(1276823103)
        Me.txtImagens.TextoSelecionarAnexo = StringResources.GetCachedString(1276823056)
        Me.txtImagens.ToolTip = StringResources.GetCachedString(1276823240)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(289, 103)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = StringResources.GetCachedString(1277096244)
        Me.Label9.Size = New System.Drawing.Size(103, 13)
        Me.Label9.TabIndex = 54
        Me.Label9.Text = StringResources.GetCachedString(1277020934)
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(52, 103)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = StringResources.GetCachedString(1275749885)
        Me.Label10.Size = New System.Drawing.Size(55, 13)
        Me.Label10.TabIndex = 53
        Me.Label10.Text = StringResources.GetCachedString(1275749843)
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 81)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = StringResources.GetCachedString(1277094142)
        Me.Label11.Size = New System.Drawing.Size(104, 13)
        Me.Label11.TabIndex = 52
        Me.Label11.Text = StringResources.GetCachedString(1275749664)
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(259, 81)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = StringResources.GetCachedString(1275749695)
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = StringResources.GetCachedString(1275749644)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(64, 59)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = StringResources.GetCachedString(1277008059)
        Me.Label7.Size = New System.Drawing.Size(43, 13)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = StringResources.GetCachedString(1277100636)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(260, 59)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = StringResources.GetCachedString(1275749660)
        Me.Label8.Size = New System.Drawing.Size(48, 13)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = StringResources.GetCachedString(1275749740)
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabel1.Location = New System.Drawing.Point(59, 37)
        Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkLabel1.Name = StringResources.GetCachedString(1275749759)
        Me.LinkLabel1.Size = New System.Drawing.Size(48, 13)
        Me.LinkLabel1.TabIndex = 48
        Me.LinkLabel1.Text = StringResources.GetCachedString(1275749708)
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabel4.Location = New System.Drawing.Point(40, 15)
        Me.LinkLabel4.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkLabel4.Name = StringResources.GetCachedString(1275749724)
        Me.LinkLabel4.Size = New System.Drawing.Size(67, 13)
        Me.LinkLabel4.TabIndex = 47
        Me.LinkLabel4.Text = StringResources.GetCachedString(1276178900)
        Me.LinkLabel4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnCodigo
        '
        Me.btnCodigo.Location = New System.Drawing.Point(197, 9)
        Me.btnCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCodigo.Name = StringResources.GetCachedString(1275729020)
        Me.btnCodigo.TabIndex = 1
        Me.btnCodigo.TabStop = False
        '
        'txtDescBitola
        '
        Me.txtDescBitola.Location = New System.Drawing.Point(114, 32)
        Me.txtDescBitola.Margin = New System.Windows.Forms.Padding(1)
        Me.txtDescBitola.MaxLength = 40
        Me.txtDescBitola.Name = StringResources.GetCachedString(1276819506)
        Me.txtDescBitola.Size = New System.Drawing.Size(508, 20)
        Me.txtDescBitola.TabIndex = 4
        '
        'txtDescTipo
        '
        Me.txtDescTipo.CaracterEspecialPermitir = String.Empty
        Me.txtDescTipo.Location = New System.Drawing.Point(114, 10)
        Me.txtDescTipo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtDescTipo.MaxLength = 10
        Me.txtDescTipo.Name = StringResources.GetCachedString(1276819457)
        Me.txtDescTipo.Size = New System.Drawing.Size(82, 20)
        Me.txtDescTipo.TabIndex = 0
        Me.txtDescTipo.TipoDados = NORRARA.Visual.TiposDados.INTEIRO
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnBloqueado)
        Me.GroupBox2.Controls.Add(Me.btnVisImpressao)
        Me.GroupBox2.Controls.Add(Me.btnImprimir)
        Me.GroupBox2.Controls.Add(Me.btnUltimo)
        Me.GroupBox2.Controls.Add(Me.btnProximo)
        Me.GroupBox2.Controls.Add(Me.btnAnterior)
        Me.GroupBox2.Controls.Add(Me.btnPrimeiro)
        Me.GroupBox2.Controls.Add(Me.btnExcluir)
        Me.GroupBox2.Controls.Add(Me.btnNovo)
        Me.GroupBox2.Controls.Add(Me.btnAtualizar)
        Me.GroupBox2.Controls.Add(Me.btnCancelar)
        Me.GroupBox2.Controls.Add(Me.InfoFlag1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(0, 396)
        Me.GroupBox2.Name = StringResources.GetCachedString(1276820286)
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.Size = New System.Drawing.Size(635, 42)
        Me.GroupBox2.TabIndex = 29
        Me.GroupBox2.TabStop = False
        '
        'btnBloqueado
        '
        Me.btnBloqueado.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnBloqueado.Location = New System.Drawing.Point(171, 12)
        Me.btnBloqueado.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnBloqueado.Name = StringResources.GetCachedString(1276644096)
        Me.btnBloqueado.NaoDestacarBloqueado = False
        Me.btnBloqueado.TabIndex = 36
        Me.btnBloqueado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnVisImpressao
        '
        Me.btnVisImpressao.Enabled = False
        Me.btnVisImpressao.Location = New System.Drawing.Point(144, 12)
        Me.btnVisImpressao.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnVisImpressao.Name = StringResources.GetCachedString(1276819703)
        Me.btnVisImpressao.TabIndex = 35
        '
        'btnImprimir
        '
        Me.btnImprimir.Enabled = False
        Me.btnImprimir.Location = New System.Drawing.Point(117, 12)
        Me.btnImprimir.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnImprimir.Name = StringResources.GetCachedString(1276819681)
        Me.btnImprimir.TabIndex = 34
        '
        'btnUltimo
        '
        Me.btnUltimo.Location = New System.Drawing.Point(87, 12)
        Me.btnUltimo.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnUltimo.Name = StringResources.GetCachedString(1276819596)
        Me.btnUltimo.TabIndex = 33
        '
        'btnProximo
        '
        Me.btnProximo.Location = New System.Drawing.Point(60, 12)
        Me.btnProximo.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnProximo.Name = StringResources.GetCachedString(1276819643)
        Me.btnProximo.TabIndex = 32
        '
        'btnAnterior
        '
        Me.btnAnterior.Location = New System.Drawing.Point(33, 12)
        Me.btnAnterior.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnAnterior.Name = StringResources.GetCachedString(1276819622)
        Me.btnAnterior.TabIndex = 31
        '
        'btnPrimeiro
        '
        Me.btnPrimeiro.Location = New System.Drawing.Point(6, 12)
        Me.btnPrimeiro.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnPrimeiro.Name = StringResources.GetCachedString(1276820301)
        Me.btnPrimeiro.TabIndex = 30
        '
        'btnExcluir
        '
        Me.btnExcluir.Location = New System.Drawing.Point(505, 12)
        Me.btnExcluir.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnExcluir.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnExcluir.Name = StringResources.GetCachedString(1276820348)
        Me.btnExcluir.TabIndex = 39
        '
        'btnNovo
        '
        Me.btnNovo.Location = New System.Drawing.Point(379, 12)
        Me.btnNovo.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnNovo.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnNovo.Name = StringResources.GetCachedString(1276820338)
        Me.btnNovo.TabIndex = 37
        '
        'btnAtualizar
        '
        Me.btnAtualizar.Location = New System.Drawing.Point(442, 12)
        Me.btnAtualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnAtualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnAtualizar.Name = StringResources.GetCachedString(1276820322)
        Me.btnAtualizar.TabIndex = 38
        '
        'btnCancelar
        '
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(568, 12)
        Me.btnCancelar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnCancelar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnCancelar.Name = StringResources.GetCachedString(1276820242)
        Me.btnCancelar.TabIndex = 40
        '
        'InfoFlag1
        '
        Me.InfoFlag1.Disabled = False
        Me.InfoFlag1.Location = New System.Drawing.Point(198, 12)
        Me.InfoFlag1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.InfoFlag1.Name = StringResources.GetCachedString(1276819657)
        Me.InfoFlag1.TabIndex = 41
        Me.InfoFlag1.TabStop = False
        '
        'dtpDataAquisicao
        '
        Me.dtpDataAquisicao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataAquisicao.Location = New System.Drawing.Point(114, 76)
        Me.dtpDataAquisicao.Margin = New System.Windows.Forms.Padding(1)
        Me.dtpDataAquisicao.Name = StringResources.GetCachedString(1277027628)
        Me.dtpDataAquisicao.Size = New System.Drawing.Size(82, 20)
        Me.dtpDataAquisicao.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(455, 101)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = StringResources.GetCachedString(1275749040)
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = StringResources.GetCachedString(1275749001)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(341, 13)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = StringResources.GetCachedString(1276955311)
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = StringResources.GetCachedString(1276644508)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(261, 79)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = StringResources.GetCachedString(1276824179)
        Me.Label3.Size = New System.Drawing.Size(108, 13)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = StringResources.GetCachedString(1275749089)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(27, 79)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = StringResources.GetCachedString(1277027655)
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = StringResources.GetCachedString(1276907837)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkLabel2.Location = New System.Drawing.Point(73, 57)
        Me.LinkLabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkLabel2.Name = StringResources.GetCachedString(1276630872)
        Me.LinkLabel2.Size = New System.Drawing.Size(38, 13)
        Me.LinkLabel2.TabIndex = 44
        Me.LinkLabel2.Text = StringResources.GetCachedString(1276630187)
        Me.LinkLabel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(34, 101)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = StringResources.GetCachedString(1275749116)
        Me.Label6.Size = New System.Drawing.Size(77, 13)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = StringResources.GetCachedString(1275749076)
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(56, 35)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = StringResources.GetCachedString(1276819582)
        Me.Label12.Size = New System.Drawing.Size(55, 13)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = StringResources.GetCachedString(1276819533)
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(71, 13)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = StringResources.GetCachedString(1276819549)
        Me.Label13.Size = New System.Drawing.Size(40, 13)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = StringResources.GetCachedString(1276778758)
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordEditorForm3
        '
        Me.ClientSize = New System.Drawing.Size(635, 438)
        Me.Controls.Add(Me.txtCodTipo)
        Me.Controls.Add(Me.rbLancamento)
        Me.Controls.Add(Me.rbSoma)
        Me.Controls.Add(Me.txtCodSetor)
        Me.Controls.Add(Me.btnSetor)
        Me.Controls.Add(Me.txtDescSetor)
        Me.Controls.Add(Me.txtSaldo)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCodigo)
        Me.Controls.Add(Me.txtDescBitola)
        Me.Controls.Add(Me.txtDescTipo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.dtpDataAquisicao)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1275748910)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275737904)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.FlexGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.FlexGrid3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.InfoFlag1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HintTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents txtCodTipo As NORRARA.Visual.TextBox
    Friend WithEvents rbLancamento As System.Windows.Forms.RadioButton
    Friend WithEvents rbSoma As System.Windows.Forms.RadioButton
    Friend WithEvents txtCodSetor As NORRARA.Visual.TextBox
    Friend WithEvents btnSetor As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents txtDescSetor As System.Windows.Forms.TextBox
    Friend WithEvents txtSaldo As System.Windows.Forms.TextBox
    Friend WithEvents txtObservacao As System.Windows.Forms.TextBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents FlexGrid2 As NORRARA.Visual.FlexGrid
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents FlexGrid3 As NORRARA.Visual.FlexGrid
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtCodMarca As NORRARA.Visual.TextBox
    Friend WithEvents txtMaterial As System.Windows.Forms.TextBox
    Friend WithEvents txtCodTamanho As NORRARA.Visual.TextBox
    Friend WithEvents txtCodCor As NORRARA.Visual.TextBox
    Friend WithEvents txtCodMaterial As System.Windows.Forms.TextBox
    Friend WithEvents dtpDataCompra As System.Windows.Forms.TextBox
    Friend WithEvents txtCodBitola As NORRARA.Visual.TextBox
    Friend WithEvents btnBitola As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents txtTamanho As System.Windows.Forms.TextBox
    Friend WithEvents txtCodTipoMaq As NORRARA.Visual.TextBox
    Friend WithEvents btnMarca As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents txtDescMarca As System.Windows.Forms.TextBox
    Friend WithEvents txtImagens As NORRARA.Visual.Anexos
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As NORRARA.Visual.LinkLabel
    Friend WithEvents LinkLabel4 As NORRARA.Visual.LinkLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents btnCodigo As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents txtDescBitola As System.Windows.Forms.TextBox
    Friend WithEvents txtDescTipo As NORRARA.Visual.TextBox
    Friend WithEvents btnBloqueado As NORRARA.Visual.ButtonBloquear
    Friend WithEvents btnVisImpressao As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents btnImprimir As NORRARA.Visual.ButtonImprimir
    Friend WithEvents btnUltimo As NORRARA.Visual.ButtonUltimo
    Friend WithEvents btnProximo As NORRARA.Visual.ButtonProximo
    Friend WithEvents btnAnterior As NORRARA.Visual.ButtonAnterior
    Friend WithEvents btnPrimeiro As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents btnExcluir As NORRARA.Visual.ButtonExcluir
    Friend WithEvents btnNovo As NORRARA.Visual.ButtonNovo
    Friend WithEvents btnAtualizar As NORRARA.Visual.ButtonGravar
    Friend WithEvents btnCancelar As NORRARA.Visual.ButtonFechar
    Friend WithEvents InfoFlag1 As NORRARA.Visual.InfoFlag
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpDataAquisicao As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As NORRARA.Visual.LinkLabel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
