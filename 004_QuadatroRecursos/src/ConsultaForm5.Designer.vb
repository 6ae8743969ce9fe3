<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaForm5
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

    Public DicaAjuda As System.Windows.Forms.ToolTip
    Friend WithEvents SituacaoCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DescricaoFiltro As System.Windows.Forms.TextBox
    Friend WithEvents PesquisaFiltro As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodigoFiltro As NORRARA.Visual.TextBox
    Friend WithEvents TipoFiltro As System.Windows.Forms.ComboBox
    Friend WithEvents DescricaoTipo As System.Windows.Forms.TextBox
    Friend WithEvents PesquisaTipo As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodigoTipo As NORRARA.Visual.TextBox
    Friend WithEvents CodigoRegistro As NORRARA.Visual.TextBox
    Friend WithEvents PesquisaRegistro As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescricaoRegistro As System.Windows.Forms.TextBox
    Friend WithEvents TabelaCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DataFim As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents ColunaDescricao As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListaItens As NORRARA.Visual.ListView
    Friend WithEvents DataEmissaoFim As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataEmissaoInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents GradeResultados As NORRARA.Visual.FlexGrid
    Friend WithEvents MensagemVazia As System.Windows.Forms.Label
    Friend WithEvents BotaoVisualizar As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents BotaoConsultar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents BotaoFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents PainelBotoes As System.Windows.Forms.GroupBox
    Friend WithEvents RotuloSituacao As System.Windows.Forms.Label
    Friend WithEvents LinkFiltro As NORRARA.Visual.LinkLabel
    Friend WithEvents RotuloDataFim As System.Windows.Forms.Label
    Friend WithEvents RotuloTipoFiltro As System.Windows.Forms.Label
    Friend WithEvents LinkTipo As NORRARA.Visual.LinkLabel
    Friend WithEvents LinkRegistro As NORRARA.Visual.LinkLabel
    Friend WithEvents RotuloDataInicio As System.Windows.Forms.Label
    Friend WithEvents RotuloLista As System.Windows.Forms.Label
    Friend WithEvents RotuloTabela As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaForm5))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DicaAjuda = New System.Windows.Forms.ToolTip(Me.components)
        Me.BotaoVisualizar = New NORRARA.Visual.ButtonVisualizar()
        Me.SituacaoCombo = New System.Windows.Forms.ComboBox()
        Me.DescricaoFiltro = New System.Windows.Forms.TextBox()
        Me.PesquisaFiltro = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodigoFiltro = New NORRARA.Visual.TextBox()
        Me.TipoFiltro = New System.Windows.Forms.ComboBox()
        Me.DescricaoTipo = New System.Windows.Forms.TextBox()
        Me.PesquisaTipo = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodigoTipo = New NORRARA.Visual.TextBox()
        Me.CodigoRegistro = New NORRARA.Visual.TextBox()
        Me.PesquisaRegistro = New NORRARA.Visual.ButtonPesqRapida()
        Me.DescricaoRegistro = New System.Windows.Forms.TextBox()
        Me.TabelaCombo = New System.Windows.Forms.ComboBox()
        Me.DataFim = New System.Windows.Forms.DateTimePicker()
        Me.DataInicio = New System.Windows.Forms.DateTimePicker()
        Me.ListaItens = New NORRARA.Visual.ListView()
        Me.ColunaDescricao = New System.Windows.Forms.ColumnHeader()
        Me.DataEmissaoFim = New System.Windows.Forms.DateTimePicker()
        Me.DataEmissaoInicio = New System.Windows.Forms.DateTimePicker()
        Me.GradeResultados = New NORRARA.Visual.FlexGrid()
        Me.MensagemVazia = New System.Windows.Forms.Label()
        Me.PainelBotoes = New System.Windows.Forms.GroupBox()
        Me.BotaoConsultar = New NORRARA.Visual.ButtonConsultar()
        Me.BotaoFechar = New NORRARA.Visual.ButtonFechar()
        Me.RotuloSituacao = New System.Windows.Forms.Label()
        Me.LinkFiltro = New NORRARA.Visual.LinkLabel()
        Me.RotuloDataFim = New System.Windows.Forms.Label()
        Me.RotuloTipoFiltro = New System.Windows.Forms.Label()
        Me.LinkTipo = New NORRARA.Visual.LinkLabel()
        Me.LinkRegistro = New NORRARA.Visual.LinkLabel()
        Me.RotuloDataInicio = New System.Windows.Forms.Label()
        Me.RotuloLista = New System.Windows.Forms.Label()
        Me.RotuloTabela = New System.Windows.Forms.Label()
        CType(Me.GradeResultados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PainelBotoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'BotaoVisualizar
        '
        Me.BotaoVisualizar.Location = New System.Drawing.Point(563, 12)
        Me.BotaoVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BotaoVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BotaoVisualizar.Name = "btnVisualizar"
        Me.BotaoVisualizar.TabIndex = 1
        '
        'SituacaoCombo
        '
        Me.SituacaoCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SituacaoCombo.Location = New System.Drawing.Point(381, 196)
        Me.SituacaoCombo.Name = "cmbModo"
        Me.SituacaoCombo.Size = New System.Drawing.Size(166, 21)
        Me.SituacaoCombo.TabIndex = 25
        '
        'DescricaoFiltro
        '
        Me.DescricaoFiltro.Location = New System.Drawing.Point(240, 175)
        Me.DescricaoFiltro.MaxLength = 0
        Me.DescricaoFiltro.Name = "txtPessoa"
        Me.DescricaoFiltro.ReadOnly = True
        Me.DescricaoFiltro.Size = New System.Drawing.Size(307, 20)
        Me.DescricaoFiltro.TabIndex = 21
        Me.DescricaoFiltro.TabStop = False
        '
        'PesquisaFiltro
        '
        Me.PesquisaFiltro.Location = New System.Drawing.Point(219, 175)
        Me.PesquisaFiltro.Margin = New System.Windows.Forms.Padding(0)
        Me.PesquisaFiltro.Name = "btnPessoa"
        Me.PesquisaFiltro.TabIndex = 20
        Me.PesquisaFiltro.TabStop = False
        '
        'CodigoFiltro
        '
        Me.CodigoFiltro.Location = New System.Drawing.Point(111, 175)
        Me.CodigoFiltro.MaxLength = 13
        Me.CodigoFiltro.Name = "txtCodPessoa"
        Me.CodigoFiltro.Size = New System.Drawing.Size(106, 20)
        Me.CodigoFiltro.TabIndex = 19
        Me.CodigoFiltro.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'TipoFiltro
        '
        Me.TipoFiltro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoFiltro.Location = New System.Drawing.Point(111, 196)
        Me.TipoFiltro.Name = "cmbTipoInfo"
        Me.TipoFiltro.Size = New System.Drawing.Size(166, 21)
        Me.TipoFiltro.TabIndex = 23
        '
        'DescricaoTipo
        '
        Me.DescricaoTipo.Location = New System.Drawing.Point(216, 133)
        Me.DescricaoTipo.MaxLength = 0
        Me.DescricaoTipo.Name = "txtTipoInfo"
        Me.DescricaoTipo.ReadOnly = True
        Me.DescricaoTipo.Size = New System.Drawing.Size(331, 20)
        Me.DescricaoTipo.TabIndex = 13
        Me.DescricaoTipo.TabStop = False
        '
        'PesquisaTipo
        '
        Me.PesquisaTipo.Location = New System.Drawing.Point(195, 133)
        Me.PesquisaTipo.Margin = New System.Windows.Forms.Padding(0)
        Me.PesquisaTipo.Name = "btnTipoInfo"
        Me.PesquisaTipo.TabIndex = 12
        Me.PesquisaTipo.TabStop = False
        '
        'CodigoTipo
        '
        Me.CodigoTipo.Location = New System.Drawing.Point(111, 133)
        Me.CodigoTipo.MaxLength = 10
        Me.CodigoTipo.Name = "txtCodTipoInfo"
        Me.CodigoTipo.Size = New System.Drawing.Size(82, 20)
        Me.CodigoTipo.TabIndex = 11
        Me.CodigoTipo.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'CodigoRegistro
        '
        Me.CodigoRegistro.Location = New System.Drawing.Point(111, 154)
        Me.CodigoRegistro.MaxLength = 10
        Me.CodigoRegistro.Name = "txtCodInfo"
        Me.CodigoRegistro.Size = New System.Drawing.Size(82, 20)
        Me.CodigoRegistro.TabIndex = 15
        Me.CodigoRegistro.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'PesquisaRegistro
        '
        Me.PesquisaRegistro.Location = New System.Drawing.Point(195, 154)
        Me.PesquisaRegistro.Margin = New System.Windows.Forms.Padding(0)
        Me.PesquisaRegistro.Name = "btnInformacao"
        Me.PesquisaRegistro.TabIndex = 16
        Me.PesquisaRegistro.TabStop = False
        '
        'DescricaoRegistro
        '
        Me.DescricaoRegistro.Location = New System.Drawing.Point(216, 154)
        Me.DescricaoRegistro.MaxLength = 0
        Me.DescricaoRegistro.Name = "txtInfo"
        Me.DescricaoRegistro.ReadOnly = True
        Me.DescricaoRegistro.Size = New System.Drawing.Size(331, 20)
        Me.DescricaoRegistro.TabIndex = 17
        Me.DescricaoRegistro.TabStop = False
        '
        'TabelaCombo
        '
        Me.TabelaCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabelaCombo.Location = New System.Drawing.Point(111, 3)
        Me.TabelaCombo.Name = "cmbProprietario"
        Me.TabelaCombo.Size = New System.Drawing.Size(577, 21)
        Me.TabelaCombo.TabIndex = 1
        '
        'DataFim
        '
        Me.DataFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataFim.Location = New System.Drawing.Point(195, 112)
        Me.DataFim.Name = "dtpCadInfoDe"
        Me.DataFim.Size = New System.Drawing.Size(82, 20)
        Me.DataFim.TabIndex = 6
        '
        'DataInicio
        '
        Me.DataInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataInicio.Location = New System.Drawing.Point(111, 112)
        Me.DataInicio.Name = "dtpCadPessoaDe"
        Me.DataInicio.Size = New System.Drawing.Size(82, 20)
        Me.DataInicio.TabIndex = 5
        '
        'ListaItens
        '
        Me.ListaItens.CheckBoxes = True
        Me.ListaItens.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColunaDescricao})
        Me.ListaItens.FullRowSelect = True
        Me.ListaItens.Location = New System.Drawing.Point(111, 27)
        Me.ListaItens.Name = "lvwSel"
        Me.ListaItens.Size = New System.Drawing.Size(577, 79)
        Me.ListaItens.TabIndex = 3
        Me.ListaItens.View = System.Windows.Forms.View.Details
        '
        'ColunaDescricao
        '
        Me.ColunaDescricao.Text = "Seleção de períodos de Cadastro da Informação"
        Me.ColunaDescricao.Width = 353
        '
        'DataEmissaoFim
        '
        Me.DataEmissaoFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataEmissaoFim.Location = New System.Drawing.Point(465, 112)
        Me.DataEmissaoFim.Name = "dtpCadInfoAte"
        Me.DataEmissaoFim.Size = New System.Drawing.Size(82, 20)
        Me.DataEmissaoFim.TabIndex = 9
        '
        'DataEmissaoInicio
        '
        Me.DataEmissaoInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataEmissaoInicio.Location = New System.Drawing.Point(381, 112)
        Me.DataEmissaoInicio.Name = "dtpCadPessoaAte"
        Me.DataEmissaoInicio.Size = New System.Drawing.Size(82, 20)
        Me.DataEmissaoInicio.TabIndex = 8
        '
        'GradeResultados
        '
        Me.GradeResultados.AllowMoveRows = False
        Me.GradeResultados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradeResultados.AutoRedraw = True
        Me.GradeResultados.Location = New System.Drawing.Point(6, 223)
        Me.GradeResultados.Name = "fgRelatorio"
        Me.GradeResultados.ShowLineNumbers = True
        Me.GradeResultados.Size = New System.Drawing.Size(681, 204)
        Me.GradeResultados.TabIndex = 26
        '
        'MensagemVazia
        '
        Me.MensagemVazia.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MensagemVazia.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MensagemVazia.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.MensagemVazia.Location = New System.Drawing.Point(140, 310)
        Me.MensagemVazia.Margin = New System.Windows.Forms.Padding(0)
        Me.MensagemVazia.Name = "lblAviso"
        Me.MensagemVazia.Size = New System.Drawing.Size(412, 31)
        Me.MensagemVazia.TabIndex = 27
        Me.MensagemVazia.Text = "Efetue a consulta para que sejam apresentados os dados do relatório"
        Me.MensagemVazia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PainelBotoes
        '
        Me.PainelBotoes.Controls.Add(Me.BotaoVisualizar)
        Me.PainelBotoes.Controls.Add(Me.BotaoConsultar)
        Me.PainelBotoes.Controls.Add(Me.BotaoFechar)
        Me.PainelBotoes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PainelBotoes.Location = New System.Drawing.Point(0, 433)
        Me.PainelBotoes.Name = "grbCrit"
        Me.PainelBotoes.Padding = New System.Windows.Forms.Padding(0)
        Me.PainelBotoes.Size = New System.Drawing.Size(694, 42)
        Me.PainelBotoes.TabIndex = 28
        Me.PainelBotoes.TabStop = False
        '
        'BotaoConsultar
        '
        Me.BotaoConsultar.Location = New System.Drawing.Point(499, 12)
        Me.BotaoConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BotaoConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BotaoConsultar.Name = "btnConsultar"
        Me.BotaoConsultar.TabIndex = 0
        '
        'BotaoFechar
        '
        Me.BotaoFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BotaoFechar.Location = New System.Drawing.Point(627, 12)
        Me.BotaoFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BotaoFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BotaoFechar.Name = "btnFechar"
        Me.BotaoFechar.TabIndex = 2
        '
        'RotuloSituacao
        '
        Me.RotuloSituacao.Location = New System.Drawing.Point(288, 196)
        Me.RotuloSituacao.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloSituacao.Name = "lblModo"
        Me.RotuloSituacao.Size = New System.Drawing.Size(88, 19)
        Me.RotuloSituacao.TabIndex = 24
        Me.RotuloSituacao.Text = "Modo de exibição"
        Me.RotuloSituacao.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkFiltro
        '
        Me.LinkFiltro.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkFiltro.Location = New System.Drawing.Point(9, 175)
        Me.LinkFiltro.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkFiltro.Name = "lnkPessoa"
        Me.LinkFiltro.Size = New System.Drawing.Size(97, 19)
        Me.LinkFiltro.TabIndex = 18
        Me.LinkFiltro.Text = "Identificador"
        Me.LinkFiltro.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloDataFim
        '
        Me.RotuloDataFim.Location = New System.Drawing.Point(261, 112)
        Me.RotuloDataFim.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloDataFim.Name = "lblInfo"
        Me.RotuloDataFim.Size = New System.Drawing.Size(115, 19)
        Me.RotuloDataFim.TabIndex = 7
        Me.RotuloDataFim.Text = "Cad. Informação    ate"
        Me.RotuloDataFim.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloTipoFiltro
        '
        Me.RotuloTipoFiltro.Location = New System.Drawing.Point(39, 196)
        Me.RotuloTipoFiltro.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloTipoFiltro.Name = "lblCadInfoDe"
        Me.RotuloTipoFiltro.Size = New System.Drawing.Size(67, 19)
        Me.RotuloTipoFiltro.TabIndex = 22
        Me.RotuloTipoFiltro.Text = "Ca.Informação"
        Me.RotuloTipoFiltro.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkTipo
        '
        Me.LinkTipo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkTipo.Location = New System.Drawing.Point(24, 133)
        Me.LinkTipo.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkTipo.Name = "lnkInformacao"
        Me.LinkTipo.Size = New System.Drawing.Size(82, 19)
        Me.LinkTipo.TabIndex = 10
        Me.LinkTipo.Text = "Informação"
        Me.LinkTipo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkRegistro
        '
        Me.LinkRegistro.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkRegistro.Location = New System.Drawing.Point(15, 154)
        Me.LinkRegistro.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkRegistro.Name = "lnkTipoInfo"
        Me.LinkRegistro.Size = New System.Drawing.Size(91, 19)
        Me.LinkRegistro.TabIndex = 14
        Me.LinkRegistro.Text = "Cod.Informação"
        Me.LinkRegistro.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloDataInicio
        '
        Me.RotuloDataInicio.Location = New System.Drawing.Point(-9, 112)
        Me.RotuloDataInicio.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloDataInicio.Name = "lblCadInfoAte"
        Me.RotuloDataInicio.Size = New System.Drawing.Size(115, 19)
        Me.RotuloDataInicio.TabIndex = 4
        Me.RotuloDataInicio.Text = "Cad. Info.Tipo ate"
        Me.RotuloDataInicio.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloLista
        '
        Me.RotuloLista.Location = New System.Drawing.Point(39, 27)
        Me.RotuloLista.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloLista.Name = "lblCadPessoaDe"
        Me.RotuloLista.Size = New System.Drawing.Size(67, 19)
        Me.RotuloLista.TabIndex = 2
        Me.RotuloLista.Text = "Cad.Pessoa  de"
        Me.RotuloLista.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloTabela
        '
        Me.RotuloTabela.Location = New System.Drawing.Point(39, 3)
        Me.RotuloTabela.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloTabela.Name = "lblTipoInfo"
        Me.RotuloTabela.Size = New System.Drawing.Size(67, 19)
        Me.RotuloTabela.TabIndex = 0
        Me.RotuloTabela.Text = "Proprietário"
        Me.RotuloTabela.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConsultaForm5
        '
        Me.AcceptButton = Me.BotaoConsultar
        Me.CancelButton = Me.BotaoFechar
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.MensagemVazia)
        Me.Controls.Add(Me.GradeResultados)
        Me.Controls.Add(Me.SituacaoCombo)
        Me.Controls.Add(Me.DescricaoFiltro)
        Me.Controls.Add(Me.PesquisaFiltro)
        Me.Controls.Add(Me.CodigoFiltro)
        Me.Controls.Add(Me.TipoFiltro)
        Me.Controls.Add(Me.DescricaoTipo)
        Me.Controls.Add(Me.PesquisaTipo)
        Me.Controls.Add(Me.CodigoTipo)
        Me.Controls.Add(Me.CodigoRegistro)
        Me.Controls.Add(Me.PesquisaRegistro)
        Me.Controls.Add(Me.DescricaoRegistro)
        Me.Controls.Add(Me.TabelaCombo)
        Me.Controls.Add(Me.DataFim)
        Me.Controls.Add(Me.DataInicio)
        Me.Controls.Add(Me.ListaItens)
        Me.Controls.Add(Me.DataEmissaoFim)
        Me.Controls.Add(Me.DataEmissaoInicio)
        Me.Controls.Add(Me.PainelBotoes)
        Me.Controls.Add(Me.RotuloSituacao)
        Me.Controls.Add(Me.LinkFiltro)
        Me.Controls.Add(Me.RotuloDataFim)
        Me.Controls.Add(Me.RotuloTipoFiltro)
        Me.Controls.Add(Me.LinkTipo)
        Me.Controls.Add(Me.LinkRegistro)
        Me.Controls.Add(Me.RotuloDataInicio)
        Me.Controls.Add(Me.RotuloLista)
        Me.Controls.Add(Me.RotuloTabela)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "ConsultaForm5"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório Informações por Pessoas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GradeResultados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PainelBotoes.ResumeLayout(False)
        Me.PainelBotoes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
