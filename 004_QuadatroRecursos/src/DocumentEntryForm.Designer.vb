<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class DocumentEntryForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Public ToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents SituacaoCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CodigoBox As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchCodigo As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents QuickSearchCliente As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NomeClienteBox As System.Windows.Forms.TextBox
    Friend WithEvents PossuiDataCheck As NORRARA.Visual.CheckBox
    Friend WithEvents DescricaoBox As System.Windows.Forms.TextBox
    Friend WithEvents PesquisaDescricaoButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodigoDocBox As NORRARA.Visual.TextBox
    Friend WithEvents DocumentTypeBox As NORRARA.Visual.TextBox
    Friend WithEvents SerieBox As NORRARA.Visual.TextBox
    Friend WithEvents NumeroBox As NORRARA.Visual.TextBox
    Friend WithEvents PedidoBox As NORRARA.Visual.TextBox
    Friend WithEvents PesquisaPedidoButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodigoAlvoBox As NORRARA.Visual.TextBox
    Friend WithEvents DataEmissaoPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataPrevistaPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ObservacaoBox As System.Windows.Forms.TextBox
    Friend WithEvents AbaPrincipalPage As System.Windows.Forms.TabPage
    Friend WithEvents PessoaFisicaRadio As System.Windows.Forms.RadioButton
    Friend WithEvents PessoaJuridicaRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CpfCnpjBox As System.Windows.Forms.TextBox
    Friend WithEvents ContaBox As NORRARA.Visual.TextBox
    Friend WithEvents PesquisaContaButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NomeFantasiaBox As System.Windows.Forms.TextBox
    Friend WithEvents ReteIrCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ReteCsllCheck As NORRARA.Visual.CheckBox
    Friend WithEvents EnderecoBox As System.Windows.Forms.TextBox
    Friend WithEvents LabelCodigo As System.Windows.Forms.Label
    Friend WithEvents LabelNome As System.Windows.Forms.Label
    Friend WithEvents LinkCodigo As NORRARA.Visual.LinkLabel
    Friend WithEvents LabelDescricao As System.Windows.Forms.Label
    Friend WithEvents GrupoDadosBox As System.Windows.Forms.GroupBox
    Friend WithEvents AbaItensPage As System.Windows.Forms.TabPage
    Friend WithEvents ItensGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents AbaObservacoesPage As System.Windows.Forms.TabPage
    Friend WithEvents AbasTabControl As System.Windows.Forms.TabControl
    Friend WithEvents FecharButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GravarButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NovoButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents ExcluirButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents PrimeiroButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents AnteriorButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents ProximoButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents UltimoButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents ImprimirButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents VisualizarButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents BloquearButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents GrupoNavegacaoBox As System.Windows.Forms.GroupBox
    Friend WithEvents DataPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents CodigoItemBox As NORRARA.Visual.TextBox
    Friend WithEvents QuantidadeBox As NORRARA.Visual.TextBox
    Friend WithEvents ValorUnitarioBox As System.Windows.Forms.TextBox
    Friend WithEvents LabelQuantidade As System.Windows.Forms.Label
    Friend WithEvents LabelValor As System.Windows.Forms.Label
    Friend WithEvents LinkProduto As NORRARA.Visual.LinkLabel
    Friend WithEvents LinkFornecedor As NORRARA.Visual.LinkLabel
    Friend WithEvents LabelTotalItens As System.Windows.Forms.Label
    Friend WithEvents LinkCliente As NORRARA.Visual.LinkLabel
    Friend WithEvents LabelPrazo As System.Windows.Forms.Label
    Friend WithEvents LabelUnidade As System.Windows.Forms.Label
    Friend WithEvents LabelDesconto As System.Windows.Forms.Label
    Friend WithEvents LabelSaldo As System.Windows.Forms.Label
    Friend WithEvents LabelTotal As System.Windows.Forms.Label
    Friend WithEvents AbrirButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentEntryForm))
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.AbrirButton = New System.Windows.Forms.Button
        Me.SituacaoCombo = New System.Windows.Forms.ComboBox
        Me.CodigoBox = New System.Windows.Forms.TextBox
        Me.QuickSearchCodigo = New NORRARA.Visual.ButtonPesqRapida
        Me.QuickSearchCliente = New NORRARA.Visual.ButtonPesqRapida
        Me.NomeClienteBox = New System.Windows.Forms.TextBox
        Me.PossuiDataCheck = New NORRARA.Visual.CheckBox
        Me.DescricaoBox = New System.Windows.Forms.TextBox
        Me.PesquisaDescricaoButton = New NORRARA.Visual.ButtonPesqRapida
        Me.CodigoDocBox = New NORRARA.Visual.TextBox
        Me.DocumentTypeBox = New NORRARA.Visual.TextBox
        Me.SerieBox = New NORRARA.Visual.TextBox
        Me.NumeroBox = New NORRARA.Visual.TextBox
        Me.PedidoBox = New NORRARA.Visual.TextBox
        Me.PesquisaPedidoButton = New NORRARA.Visual.ButtonPesqRapida
        Me.CodigoAlvoBox = New NORRARA.Visual.TextBox
        Me.DataEmissaoPicker = New System.Windows.Forms.DateTimePicker
        Me.DataPrevistaPicker = New System.Windows.Forms.DateTimePicker
        Me.AbasTabControl = New System.Windows.Forms.TabControl
        Me.AbaPrincipalPage = New System.Windows.Forms.TabPage
        Me.ObservacaoBox = New System.Windows.Forms.TextBox
        Me.AbaItensPage = New System.Windows.Forms.TabPage
        Me.GrupoDadosBox = New System.Windows.Forms.GroupBox
        Me.PessoaFisicaRadio = New System.Windows.Forms.RadioButton
        Me.PessoaJuridicaRadio = New System.Windows.Forms.RadioButton
        Me.CpfCnpjBox = New System.Windows.Forms.TextBox
        Me.ContaBox = New NORRARA.Visual.TextBox
        Me.PesquisaContaButton = New NORRARA.Visual.ButtonPesqRapida
        Me.NomeFantasiaBox = New System.Windows.Forms.TextBox
        Me.ReteIrCheck = New NORRARA.Visual.CheckBox
        Me.ReteCsllCheck = New NORRARA.Visual.CheckBox
        Me.EnderecoBox = New System.Windows.Forms.TextBox
        Me.LabelCodigo = New System.Windows.Forms.Label
        Me.LabelNome = New System.Windows.Forms.Label
        Me.LinkCodigo = New NORRARA.Visual.LinkLabel
        Me.LabelDescricao = New System.Windows.Forms.Label
        Me.AbaObservacoesPage = New System.Windows.Forms.TabPage
        Me.ItensGrid = New NORRARA.Visual.FlexGrid
        Me.GrupoNavegacaoBox = New System.Windows.Forms.GroupBox
        Me.FecharButton = New NORRARA.Visual.ButtonFechar
        Me.GravarButton = New NORRARA.Visual.ButtonGravar
        Me.NovoButton = New NORRARA.Visual.ButtonNovo
        Me.ExcluirButton = New NORRARA.Visual.ButtonExcluir
        Me.PrimeiroButton = New NORRARA.Visual.ButtonPrimeiro
        Me.AnteriorButton = New NORRARA.Visual.ButtonAnterior
        Me.ProximoButton = New NORRARA.Visual.ButtonProximo
        Me.UltimoButton = New NORRARA.Visual.ButtonUltimo
        Me.ImprimirButton = New NORRARA.Visual.ButtonImprimir
        Me.VisualizarButton = New NORRARA.Visual.ButtonVisImpressao
        Me.BloquearButton = New NORRARA.Visual.ButtonBloquear
        Me.StatusFlag = New NORRARA.Visual.InfoFlag
        Me.DataPicker = New System.Windows.Forms.DateTimePicker
        Me.CodigoItemBox = New NORRARA.Visual.TextBox
        Me.QuantidadeBox = New NORRARA.Visual.TextBox
        Me.ValorUnitarioBox = New System.Windows.Forms.TextBox
        Me.LabelQuantidade = New System.Windows.Forms.Label
        Me.LabelValor = New System.Windows.Forms.Label
        Me.LinkProduto = New NORRARA.Visual.LinkLabel
        Me.LinkFornecedor = New NORRARA.Visual.LinkLabel
        Me.LabelTotalItens = New System.Windows.Forms.Label
        Me.LinkCliente = New NORRARA.Visual.LinkLabel
        Me.LabelPrazo = New System.Windows.Forms.Label
        Me.LabelUnidade = New System.Windows.Forms.Label
        Me.LabelDesconto = New System.Windows.Forms.Label
        Me.LabelSaldo = New System.Windows.Forms.Label
        Me.LabelTotal = New System.Windows.Forms.Label
        Me.AbasTabControl.SuspendLayout()
        Me.AbaPrincipalPage.SuspendLayout()
        Me.AbaItensPage.SuspendLayout()
        Me.GrupoDadosBox.SuspendLayout()
        Me.AbaObservacoesPage.SuspendLayout()
        CType(Me.ItensGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrupoNavegacaoBox.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AbrirButton
        '
        Me.AbrirButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AbrirButton.Location = New System.Drawing.Point(558, 3)
        Me.AbrirButton.Name = StringResources.GetCachedString(1277099101)
        Me.AbrirButton.Size = New System.Drawing.Size(24, 24)
        Me.AbrirButton.TabIndex = 23
        Me.AbrirButton.TabStop = False
        Me.ToolTips.SetToolTip(Me.AbrirButton, StringResources.GetCachedString(1277099074))
        '
        'SituacaoCombo
        '
        Me.SituacaoCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SituacaoCombo.Location = New System.Drawing.Point(120, 120)
        Me.SituacaoCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.SituacaoCombo.Name = StringResources.GetCachedString(1276821538)
        Me.SituacaoCombo.Size = New System.Drawing.Size(154, 21)
        Me.SituacaoCombo.TabIndex = 23
        '
        'CodigoBox
        '
        Me.CodigoBox.Location = New System.Drawing.Point(226, 143)
        Me.CodigoBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodigoBox.MaxLength = 0
        Me.CodigoBox.Name = StringResources.GetCachedString(1276505981)
        Me.CodigoBox.ReadOnly = True
        Me.CodigoBox.Size = New System.Drawing.Size(384, 20)
        Me.CodigoBox.TabIndex = 29
        Me.CodigoBox.TabStop = False
        '
        'QuickSearchCodigo
        '
        Me.QuickSearchCodigo.Location = New System.Drawing.Point(203, 142)
        Me.QuickSearchCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchCodigo.Name = StringResources.GetCachedString(1276505942)
        Me.QuickSearchCodigo.TabIndex = 28
        Me.QuickSearchCodigo.TabStop = False
        '
        'QuickSearchCliente
        '
        Me.QuickSearchCliente.Location = New System.Drawing.Point(203, 97)
        Me.QuickSearchCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchCliente.Name = StringResources.GetCachedString(1276505256)
        Me.QuickSearchCliente.TabIndex = 20
        Me.QuickSearchCliente.TabStop = False
        '
        'NomeClienteBox
        '
        Me.NomeClienteBox.Location = New System.Drawing.Point(226, 98)
        Me.NomeClienteBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NomeClienteBox.MaxLength = 0
        Me.NomeClienteBox.Name = StringResources.GetCachedString(1276505219)
        Me.NomeClienteBox.ReadOnly = True
        Me.NomeClienteBox.Size = New System.Drawing.Size(384, 20)
        Me.NomeClienteBox.TabIndex = 21
        Me.NomeClienteBox.TabStop = False
        '
        'PossuiDataCheck
        '
        Me.PossuiDataCheck.AutoSize = True
        Me.PossuiDataCheck.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PossuiDataCheck.Location = New System.Drawing.Point(277, 56)
        Me.PossuiDataCheck.Name = StringResources.GetCachedString(1276505237)
        Me.PossuiDataCheck.Size = New System.Drawing.Size(78, 17)
        Me.PossuiDataCheck.TabIndex = 11
        Me.PossuiDataCheck.Text = StringResources.GetCachedString(1276505320)
        '
        'DescricaoBox
        '
        Me.DescricaoBox.Location = New System.Drawing.Point(226, 10)
        Me.DescricaoBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescricaoBox.MaxLength = 0
        Me.DescricaoBox.Name = StringResources.GetCachedString(1276501451)
        Me.DescricaoBox.ReadOnly = True
        Me.DescricaoBox.Size = New System.Drawing.Size(216, 20)
        Me.DescricaoBox.TabIndex = 3
        Me.DescricaoBox.TabStop = False
        '
        'PesquisaDescricaoButton
        '
        Me.PesquisaDescricaoButton.Location = New System.Drawing.Point(203, 9)
        Me.PesquisaDescricaoButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PesquisaDescricaoButton.Name = StringResources.GetCachedString(1276498875)
        Me.PesquisaDescricaoButton.TabIndex = 2
        Me.PesquisaDescricaoButton.TabStop = False
        '
        'CodigoDocBox
        '
        Me.CodigoDocBox.CaracterEspecialPermitir = String.Empty
        Me.CodigoDocBox.Location = New System.Drawing.Point(120, 10)
        Me.CodigoDocBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodigoDocBox.MaxLength = 10
        Me.CodigoDocBox.Name = StringResources.GetCachedString(1276501496)
        Me.CodigoDocBox.Size = New System.Drawing.Size(82, 20)
        Me.CodigoDocBox.TabIndex = 1
        Me.CodigoDocBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'SerieBox
        '
        Me.SerieBox.CaracterEspecialPermitir = String.Empty
        Me.SerieBox.Location = New System.Drawing.Point(444, 10)
        Me.SerieBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SerieBox.MaxLength = 20
        Me.SerieBox.Name = StringResources.GetCachedString(1276498093)
        Me.SerieBox.Size = New System.Drawing.Size(82, 20)
        Me.SerieBox.TabIndex = 4
        Me.SerieBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'NumeroBox
        '
        Me.NumeroBox.CaracterEspecialPermitir = String.Empty
        Me.NumeroBox.Location = New System.Drawing.Point(528, 10)
        Me.NumeroBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NumeroBox.MaxLength = 20
        Me.NumeroBox.Name = StringResources.GetCachedString(1276505337)
        Me.NumeroBox.Size = New System.Drawing.Size(82, 20)
        Me.NumeroBox.TabIndex = 5
        Me.NumeroBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'PedidoBox
        '
        Me.PedidoBox.CaracterEspecialPermitir = String.Empty
        Me.PedidoBox.Location = New System.Drawing.Point(120, 54)
        Me.PedidoBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PedidoBox.MaxLength = 10
        Me.PedidoBox.Name = StringResources.GetCachedString(1276824258)
        Me.PedidoBox.Size = New System.Drawing.Size(82, 20)
        Me.PedidoBox.TabIndex = 10
        Me.PedidoBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'PesquisaPedidoButton
        '
        Me.PesquisaPedidoButton.Location = New System.Drawing.Point(203, 31)
        Me.PesquisaPedidoButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PesquisaPedidoButton.Name = StringResources.GetCachedString(1276505288)
        Me.PesquisaPedidoButton.TabIndex = 8
        Me.PesquisaPedidoButton.TabStop = False
        '
        'CodigoAlvoBox
        '
        Me.CodigoAlvoBox.CaracterEspecialPermitir = String.Empty
        Me.CodigoAlvoBox.Location = New System.Drawing.Point(120, 32)
        Me.CodigoAlvoBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodigoAlvoBox.MaxLength = 10
        Me.CodigoAlvoBox.Name = StringResources.GetCachedString(1276823272)
        Me.CodigoAlvoBox.Size = New System.Drawing.Size(82, 20)
        Me.CodigoAlvoBox.TabIndex = 7
        Me.CodigoAlvoBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'DataEmissaoPicker
        '
        Me.DataEmissaoPicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataEmissaoPicker.Location = New System.Drawing.Point(528, 54)
        Me.DataEmissaoPicker.Margin = New System.Windows.Forms.Padding(1)
        Me.DataEmissaoPicker.Name = StringResources.GetCachedString(1276823288)
        Me.DataEmissaoPicker.Size = New System.Drawing.Size(82, 20)
        Me.DataEmissaoPicker.TabIndex = 14
        '
        'DataPrevistaPicker
        '
        Me.DataPrevistaPicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataPrevistaPicker.Location = New System.Drawing.Point(360, 120)
        Me.DataPrevistaPicker.Margin = New System.Windows.Forms.Padding(1)
        Me.DataPrevistaPicker.Name = StringResources.GetCachedString(1276505129)
        Me.DataPrevistaPicker.Size = New System.Drawing.Size(82, 20)
        Me.DataPrevistaPicker.TabIndex = 25
        '
        'AbasTabControl
        '
        Me.AbasTabControl.Controls.Add(Me.AbaPrincipalPage)
        Me.AbasTabControl.Controls.Add(Me.AbaItensPage)
        Me.AbasTabControl.Controls.Add(Me.AbaObservacoesPage)
        Me.AbasTabControl.ItemSize = New System.Drawing.Size(42, 18)
        Me.AbasTabControl.Location = New System.Drawing.Point(6, 192)
        Me.AbasTabControl.Name = StringResources.GetCachedString(1276505091)
        Me.AbasTabControl.SelectedIndex = 1
        Me.AbasTabControl.Size = New System.Drawing.Size(610, 278)
        Me.AbasTabControl.TabIndex = 32
        '
        'AbaPrincipalPage
        '
        Me.AbaPrincipalPage.Controls.Add(Me.AbrirButton)
        Me.AbaPrincipalPage.Controls.Add(Me.ObservacaoBox)
        Me.AbaPrincipalPage.Location = New System.Drawing.Point(4, 22)
        Me.AbaPrincipalPage.Name = StringResources.GetCachedString(1276505111)
        Me.AbaPrincipalPage.Size = New System.Drawing.Size(602, 252)
        Me.AbaPrincipalPage.TabIndex = 0
        Me.AbaPrincipalPage.Text = StringResources.GetCachedString(1276672639)
        '
        'ObservacaoBox
        '
        Me.ObservacaoBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObservacaoBox.Location = New System.Drawing.Point(0, 0)
        Me.ObservacaoBox.MaxLength = 0
        Me.ObservacaoBox.Multiline = True
        Me.ObservacaoBox.Name = StringResources.GetCachedString(1276820269)
        Me.ObservacaoBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ObservacaoBox.Size = New System.Drawing.Size(602, 252)
        Me.ObservacaoBox.TabIndex = 21
        '
        'AbaItensPage
        '
        Me.AbaItensPage.Controls.Add(Me.GrupoDadosBox)
        Me.AbaItensPage.Location = New System.Drawing.Point(4, 22)
        Me.AbaItensPage.Name = StringResources.GetCachedString(1276505201)
        Me.AbaItensPage.Size = New System.Drawing.Size(602, 252)
        Me.AbaItensPage.TabIndex = 1
        Me.AbaItensPage.Text = StringResources.GetCachedString(1277154558)
        '
        'GrupoDadosBox
        '
        Me.GrupoDadosBox.Controls.Add(Me.PessoaFisicaRadio)
        Me.GrupoDadosBox.Controls.Add(Me.PessoaJuridicaRadio)
        Me.GrupoDadosBox.Controls.Add(Me.CpfCnpjBox)
        Me.GrupoDadosBox.Controls.Add(Me.ContaBox)
        Me.GrupoDadosBox.Controls.Add(Me.PesquisaContaButton)
        Me.GrupoDadosBox.Controls.Add(Me.NomeFantasiaBox)
        Me.GrupoDadosBox.Controls.Add(Me.ReteIrCheck)
        Me.GrupoDadosBox.Controls.Add(Me.ReteCsllCheck)
        Me.GrupoDadosBox.Controls.Add(Me.EnderecoBox)
        Me.GrupoDadosBox.Controls.Add(Me.LabelCodigo)
        Me.GrupoDadosBox.Controls.Add(Me.LabelNome)
        Me.GrupoDadosBox.Controls.Add(Me.LinkCodigo)
        Me.GrupoDadosBox.Controls.Add(Me.LabelDescricao)
        Me.GrupoDadosBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrupoDadosBox.Location = New System.Drawing.Point(0, 0)
        Me.GrupoDadosBox.Name = StringResources.GetCachedString(1276947095)
        Me.GrupoDadosBox.Padding = New System.Windows.Forms.Padding(0)
        Me.GrupoDadosBox.Size = New System.Drawing.Size(602, 252)
        Me.GrupoDadosBox.TabIndex = 23
        Me.GrupoDadosBox.TabStop = False
        '
        'PessoaFisicaRadio
        '
        Me.PessoaFisicaRadio.AutoSize = True
        Me.PessoaFisicaRadio.Location = New System.Drawing.Point(177, 38)
        Me.PessoaFisicaRadio.Name = StringResources.GetCachedString(1276954748)
        Me.PessoaFisicaRadio.Size = New System.Drawing.Size(66, 17)
        Me.PessoaFisicaRadio.TabIndex = 28
        Me.PessoaFisicaRadio.TabStop = True
        Me.PessoaFisicaRadio.Text = StringResources.GetCachedString(1276675641)
        Me.PessoaFisicaRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PessoaJuridicaRadio
        '
        Me.PessoaJuridicaRadio.AutoSize = True
        Me.PessoaJuridicaRadio.Checked = True
        Me.PessoaJuridicaRadio.Location = New System.Drawing.Point(111, 38)
        Me.PessoaJuridicaRadio.Name = StringResources.GetCachedString(1276954723)
        Me.PessoaJuridicaRadio.Size = New System.Drawing.Size(60, 17)
        Me.PessoaJuridicaRadio.TabIndex = 27
        Me.PessoaJuridicaRadio.TabStop = True
        Me.PessoaJuridicaRadio.Text = StringResources.GetCachedString(1276954739)
        Me.PessoaJuridicaRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CpfCnpjBox
        '
        Me.CpfCnpjBox.Location = New System.Drawing.Point(420, 37)
        Me.CpfCnpjBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CpfCnpjBox.MaxLength = 20
        Me.CpfCnpjBox.Name = StringResources.GetCachedString(1276955404)
        Me.CpfCnpjBox.Size = New System.Drawing.Size(174, 20)
        Me.CpfCnpjBox.TabIndex = 29
        '
        'ContaBox
        '
        Me.ContaBox.CaracterEspecialPermitir = String.Empty
        Me.ContaBox.Location = New System.Drawing.Point(111, 15)
        Me.ContaBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContaBox.MaxLength = 10
        Me.ContaBox.Name = StringResources.GetCachedString(1276819789)
        Me.ContaBox.Size = New System.Drawing.Size(82, 20)
        Me.ContaBox.TabIndex = 24
        Me.ContaBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'PesquisaContaButton
        '
        Me.PesquisaContaButton.Location = New System.Drawing.Point(194, 14)
        Me.PesquisaContaButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PesquisaContaButton.Name = StringResources.GetCachedString(1276823203)
        Me.PesquisaContaButton.TabIndex = 25
        Me.PesquisaContaButton.TabStop = False
        '
        'NomeFantasiaBox
        '
        Me.NomeFantasiaBox.Location = New System.Drawing.Point(217, 15)
        Me.NomeFantasiaBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NomeFantasiaBox.MaxLength = 80
        Me.NomeFantasiaBox.Name = StringResources.GetCachedString(1276823226)
        Me.NomeFantasiaBox.Size = New System.Drawing.Size(377, 20)
        Me.NomeFantasiaBox.TabIndex = 26
        '
        'ReteIrCheck
        '
        Me.ReteIrCheck.AutoSize = True
        Me.ReteIrCheck.Location = New System.Drawing.Point(111, 95)
        Me.ReteIrCheck.Name = StringResources.GetCachedString(1276505171)
        Me.ReteIrCheck.Size = New System.Drawing.Size(65, 17)
        Me.ReteIrCheck.TabIndex = 31
        Me.ReteIrCheck.Text = StringResources.GetCachedString(1276505504)
        '
        'ReteCsllCheck
        '
        Me.ReteCsllCheck.AutoSize = True
        Me.ReteCsllCheck.Location = New System.Drawing.Point(177, 95)
        Me.ReteCsllCheck.Name = StringResources.GetCachedString(1276505523)
        Me.ReteCsllCheck.Size = New System.Drawing.Size(58, 17)
        Me.ReteCsllCheck.TabIndex = 32
        Me.ReteCsllCheck.Text = StringResources.GetCachedString(1276505475)
        '
        'EnderecoBox
        '
        Me.EnderecoBox.Location = New System.Drawing.Point(111, 71)
        Me.EnderecoBox.Margin = New System.Windows.Forms.Padding(1, 12, 1, 1)
        Me.EnderecoBox.MaxLength = 40
        Me.EnderecoBox.Name = StringResources.GetCachedString(1276505485)
        Me.EnderecoBox.Size = New System.Drawing.Size(483, 20)
        Me.EnderecoBox.TabIndex = 30
        '
        'LabelCodigo
        '
        Me.LabelCodigo.AutoSize = True
        Me.LabelCodigo.Location = New System.Drawing.Point(41, 40)
        Me.LabelCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelCodigo.Name = StringResources.GetCachedString(1276505570)
        Me.LabelCodigo.Size = New System.Drawing.Size(66, 13)
        Me.LabelCodigo.TabIndex = 53
        Me.LabelCodigo.Text = StringResources.GetCachedString(1277100551)
        Me.LabelCodigo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelNome
        '
        Me.LabelNome.Location = New System.Drawing.Point(303, 40)
        Me.LabelNome.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelNome.Name = StringResources.GetCachedString(1276955125)
        Me.LabelNome.Size = New System.Drawing.Size(114, 19)
        Me.LabelNome.TabIndex = 52
        Me.LabelNome.Text = StringResources.GetCachedString(1277100227)
        Me.LabelNome.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkCodigo
        '
        Me.LinkCodigo.AutoSize = True
        Me.LinkCodigo.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.LinkCodigo.Location = New System.Drawing.Point(37, 18)
        Me.LinkCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkCodigo.Name = StringResources.GetCachedString(1276823151)
        Me.LinkCodigo.Size = New System.Drawing.Size(71, 13)
        Me.LinkCodigo.TabIndex = 51
        Me.LinkCodigo.Text = StringResources.GetCachedString(1276505586)
        Me.LinkCodigo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelDescricao
        '
        Me.LabelDescricao.AutoSize = True
        Me.LabelDescricao.Location = New System.Drawing.Point(47, 74)
        Me.LabelDescricao.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelDescricao.Name = StringResources.GetCachedString(1276505543)
        Me.LabelDescricao.Size = New System.Drawing.Size(60, 13)
        Me.LabelDescricao.TabIndex = 50
        Me.LabelDescricao.Text = StringResources.GetCachedString(1276505556)
        Me.LabelDescricao.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AbaObservacoesPage
        '
        Me.AbaObservacoesPage.Controls.Add(Me.ItensGrid)
        Me.AbaObservacoesPage.Location = New System.Drawing.Point(4, 22)
        Me.AbaObservacoesPage.Name = StringResources.GetCachedString(1276505386)
        Me.AbaObservacoesPage.Size = New System.Drawing.Size(602, 252)
        Me.AbaObservacoesPage.TabIndex = 2
        Me.AbaObservacoesPage.Text = StringResources.GetCachedString(1276505348)
        '
        'ItensGrid
        '
        Me.ItensGrid.AllowMoveRows = False
        Me.ItensGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItensGrid.Location = New System.Drawing.Point(0, 0)
        Me.ItensGrid.Name = StringResources.GetCachedString(1276505365)
        Me.ItensGrid.ShowLineNumbers = True
        Me.ItensGrid.Size = New System.Drawing.Size(602, 252)
        Me.ItensGrid.TabIndex = 60
        '
        'GrupoNavegacaoBox
        '
        Me.GrupoNavegacaoBox.Controls.Add(Me.FecharButton)
        Me.GrupoNavegacaoBox.Controls.Add(Me.GravarButton)
        Me.GrupoNavegacaoBox.Controls.Add(Me.NovoButton)
        Me.GrupoNavegacaoBox.Controls.Add(Me.ExcluirButton)
        Me.GrupoNavegacaoBox.Controls.Add(Me.PrimeiroButton)
        Me.GrupoNavegacaoBox.Controls.Add(Me.AnteriorButton)
        Me.GrupoNavegacaoBox.Controls.Add(Me.ProximoButton)
        Me.GrupoNavegacaoBox.Controls.Add(Me.UltimoButton)
        Me.GrupoNavegacaoBox.Controls.Add(Me.ImprimirButton)
        Me.GrupoNavegacaoBox.Controls.Add(Me.VisualizarButton)
        Me.GrupoNavegacaoBox.Controls.Add(Me.BloquearButton)
        Me.GrupoNavegacaoBox.Controls.Add(Me.StatusFlag)
        Me.GrupoNavegacaoBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GrupoNavegacaoBox.Location = New System.Drawing.Point(0, 476)
        Me.GrupoNavegacaoBox.Name = StringResources.GetCachedString(1276820286)
        Me.GrupoNavegacaoBox.Padding = New System.Windows.Forms.Padding(0)
        Me.GrupoNavegacaoBox.Size = New System.Drawing.Size(621, 42)
        Me.GrupoNavegacaoBox.TabIndex = 33
        Me.GrupoNavegacaoBox.TabStop = False
        '
        'FecharButton
        '
        Me.FecharButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.FecharButton.Location = New System.Drawing.Point(556, 12)
        Me.FecharButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.FecharButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.FecharButton.Name = StringResources.GetCachedString(1276820242)
        Me.FecharButton.TabIndex = 10
        '
        'GravarButton
        '
        Me.GravarButton.Location = New System.Drawing.Point(430, 12)
        Me.GravarButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.GravarButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GravarButton.Name = StringResources.GetCachedString(1276820322)
        Me.GravarButton.TabIndex = 8
        '
        'NovoButton
        '
        Me.NovoButton.Location = New System.Drawing.Point(367, 12)
        Me.NovoButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NovoButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NovoButton.Name = StringResources.GetCachedString(1276820338)
        Me.NovoButton.TabIndex = 7
        '
        'ExcluirButton
        '
        Me.ExcluirButton.Location = New System.Drawing.Point(493, 12)
        Me.ExcluirButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ExcluirButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ExcluirButton.Name = StringResources.GetCachedString(1276820348)
        Me.ExcluirButton.TabIndex = 9
        '
        'PrimeiroButton
        '
        Me.PrimeiroButton.Location = New System.Drawing.Point(6, 12)
        Me.PrimeiroButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrimeiroButton.Name = StringResources.GetCachedString(1276820301)
        Me.PrimeiroButton.TabIndex = 0
        '
        'AnteriorButton
        '
        Me.AnteriorButton.Location = New System.Drawing.Point(33, 12)
        Me.AnteriorButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.AnteriorButton.Name = StringResources.GetCachedString(1276819622)
        Me.AnteriorButton.TabIndex = 1
        '
        'ProximoButton
        '
        Me.ProximoButton.Location = New System.Drawing.Point(60, 12)
        Me.ProximoButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ProximoButton.Name = StringResources.GetCachedString(1276819643)
        Me.ProximoButton.TabIndex = 2
        '
        'UltimoButton
        '
        Me.UltimoButton.Location = New System.Drawing.Point(87, 12)
        Me.UltimoButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.UltimoButton.Name = StringResources.GetCachedString(1276819596)
        Me.UltimoButton.TabIndex = 3
        '
        'ImprimirButton
        '
        Me.ImprimirButton.Enabled = False
        Me.ImprimirButton.Location = New System.Drawing.Point(117, 12)
        Me.ImprimirButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ImprimirButton.Name = StringResources.GetCachedString(1276819681)
        Me.ImprimirButton.TabIndex = 4
        '
        'VisualizarButton
        '
        Me.VisualizarButton.Enabled = False
        Me.VisualizarButton.Location = New System.Drawing.Point(144, 12)
        Me.VisualizarButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.VisualizarButton.Name = StringResources.GetCachedString(1276819703)
        Me.VisualizarButton.TabIndex = 5
        '
        'BloquearButton
        '
        Me.BloquearButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.BloquearButton.Location = New System.Drawing.Point(171, 12)
        Me.BloquearButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BloquearButton.Name = StringResources.GetCachedString(1276644096)
        Me.BloquearButton.NaoDestacarBloqueado = False
        Me.BloquearButton.TabIndex = 6
        Me.BloquearButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 45
        Me.StatusFlag.TabStop = False
        '
        'DataPicker
        '
        Me.DataPicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataPicker.Location = New System.Drawing.Point(360, 54)
        Me.DataPicker.Margin = New System.Windows.Forms.Padding(1)
        Me.DataPicker.Name = StringResources.GetCachedString(1276505445)
        Me.DataPicker.Size = New System.Drawing.Size(82, 20)
        Me.DataPicker.TabIndex = 12
        '
        'CodigoItemBox
        '
        Me.CodigoItemBox.CaracterEspecialPermitir = String.Empty
        Me.CodigoItemBox.Location = New System.Drawing.Point(120, 98)
        Me.CodigoItemBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodigoItemBox.MaxLength = 10
        Me.CodigoItemBox.Name = StringResources.GetCachedString(1276505464)
        Me.CodigoItemBox.Size = New System.Drawing.Size(82, 20)
        Me.CodigoItemBox.TabIndex = 18
        Me.CodigoItemBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'QuantidadeBox
        '
        Me.QuantidadeBox.CaracterEspecialPermitir = String.Empty
        Me.QuantidadeBox.Location = New System.Drawing.Point(120, 143)
        Me.QuantidadeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.QuantidadeBox.MaxLength = 10
        Me.QuantidadeBox.Name = StringResources.GetCachedString(1276505422)
        Me.QuantidadeBox.Size = New System.Drawing.Size(82, 20)
        Me.QuantidadeBox.TabIndex = 27
        Me.QuantidadeBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'ValorUnitarioBox
        '
        Me.ValorUnitarioBox.Location = New System.Drawing.Point(120, 76)
        Me.ValorUnitarioBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ValorUnitarioBox.MaxLength = 80
        Me.ValorUnitarioBox.Name = StringResources.GetCachedString(1276819506)
        Me.ValorUnitarioBox.Size = New System.Drawing.Size(490, 20)
        Me.ValorUnitarioBox.TabIndex = 16
        '
        'LabelQuantidade
        '
        Me.LabelQuantidade.AutoSize = True
        Me.LabelQuantidade.Location = New System.Drawing.Point(68, 123)
        Me.LabelQuantidade.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelQuantidade.Name = StringResources.GetCachedString(1276821790)
        Me.LabelQuantidade.Size = New System.Drawing.Size(49, 13)
        Me.LabelQuantidade.TabIndex = 22
        Me.LabelQuantidade.Text = StringResources.GetCachedString(1276821868)
        Me.LabelQuantidade.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelValor
        '
        Me.LabelValor.AutoSize = True
        Me.LabelValor.Location = New System.Drawing.Point(56, 79)
        Me.LabelValor.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelValor.Name = StringResources.GetCachedString(1276819582)
        Me.LabelValor.Size = New System.Drawing.Size(61, 13)
        Me.LabelValor.TabIndex = 15
        Me.LabelValor.Text = StringResources.GetCachedString(1276271132)
        Me.LabelValor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkProduto
        '
        Me.LinkProduto.AutoSize = True
        Me.LinkProduto.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.LinkProduto.Location = New System.Drawing.Point(25, 146)
        Me.LinkProduto.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkProduto.Name = StringResources.GetCachedString(1276505439)
        Me.LinkProduto.Size = New System.Drawing.Size(92, 13)
        Me.LinkProduto.TabIndex = 26
        Me.LinkProduto.Text = StringResources.GetCachedString(1276504748)
        Me.LinkProduto.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkFornecedor
        '
        Me.LinkFornecedor.AutoSize = True
        Me.LinkFornecedor.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.LinkFornecedor.Location = New System.Drawing.Point(37, 101)
        Me.LinkFornecedor.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkFornecedor.Name = StringResources.GetCachedString(1276504708)
        Me.LinkFornecedor.Size = New System.Drawing.Size(80, 13)
        Me.LinkFornecedor.TabIndex = 17
        Me.LinkFornecedor.Text = StringResources.GetCachedString(1276504730)
        Me.LinkFornecedor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelTotalItens
        '
        Me.LabelTotalItens.AutoSize = True
        Me.LabelTotalItens.Location = New System.Drawing.Point(275, 123)
        Me.LabelTotalItens.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelTotalItens.Name = StringResources.GetCachedString(1276504812)
        Me.LabelTotalItens.Size = New System.Drawing.Size(82, 13)
        Me.LabelTotalItens.TabIndex = 24
        Me.LabelTotalItens.Text = StringResources.GetCachedString(1276504774)
        Me.LabelTotalItens.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkCliente
        '
        Me.LinkCliente.AutoSize = True
        Me.LinkCliente.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.LinkCliente.Location = New System.Drawing.Point(8, 13)
        Me.LinkCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkCliente.Name = StringResources.GetCachedString(1276502712)
        Me.LinkCliente.Size = New System.Drawing.Size(109, 13)
        Me.LinkCliente.TabIndex = 0
        Me.LinkCliente.Text = StringResources.GetCachedString(1276504794)
        Me.LinkCliente.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelPrazo
        '
        Me.LabelPrazo.AutoSize = True
        Me.LabelPrazo.Location = New System.Drawing.Point(467, 57)
        Me.LabelPrazo.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelPrazo.Name = StringResources.GetCachedString(1276823165)
        Me.LabelPrazo.Size = New System.Drawing.Size(58, 13)
        Me.LabelPrazo.TabIndex = 13
        Me.LabelPrazo.Text = StringResources.GetCachedString(1276504625)
        Me.LabelPrazo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelUnidade
        '
        Me.LabelUnidade.AutoSize = True
        Me.LabelUnidade.Location = New System.Drawing.Point(86, 57)
        Me.LabelUnidade.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelUnidade.Name = StringResources.GetCachedString(1276824179)
        Me.LabelUnidade.Size = New System.Drawing.Size(31, 13)
        Me.LabelUnidade.TabIndex = 9
        Me.LabelUnidade.Text = StringResources.GetCachedString(1276651479)
        Me.LabelUnidade.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelDesconto
        '
        Me.LabelDesconto.AutoSize = True
        Me.LabelDesconto.Location = New System.Drawing.Point(18, 35)
        Me.LabelDesconto.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelDesconto.Name = StringResources.GetCachedString(1276823463)
        Me.LabelDesconto.Size = New System.Drawing.Size(99, 13)
        Me.LabelDesconto.TabIndex = 6
        Me.LabelDesconto.Text = StringResources.GetCachedString(1276504582)
        Me.LabelDesconto.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelSaldo
        '
        Me.LabelSaldo.AutoSize = True
        Me.LabelSaldo.Location = New System.Drawing.Point(117, 178)
        Me.LabelSaldo.Name = StringResources.GetCachedString(1276504601)
        Me.LabelSaldo.Size = New System.Drawing.Size(51, 13)
        Me.LabelSaldo.TabIndex = 31
        Me.LabelSaldo.Text = StringResources.GetCachedString(1276504691)
        '
        'LabelTotal
        '
        Me.LabelTotal.AutoSize = True
        Me.LabelTotal.Location = New System.Drawing.Point(117, 165)
        Me.LabelTotal.Name = StringResources.GetCachedString(1276504643)
        Me.LabelTotal.Size = New System.Drawing.Size(46, 13)
        Me.LabelTotal.TabIndex = 30
        Me.LabelTotal.Text = StringResources.GetCachedString(1276504660)
        '
        'DocumentEntryForm
        '
        Me.ClientSize = New System.Drawing.Size(621, 518)
        Me.Controls.Add(Me.LabelSaldo)
        Me.Controls.Add(Me.LabelTotal)
        Me.Controls.Add(Me.SituacaoCombo)
        Me.Controls.Add(Me.CodigoBox)
        Me.Controls.Add(Me.QuickSearchCodigo)
        Me.Controls.Add(Me.QuickSearchCliente)
        Me.Controls.Add(Me.NomeClienteBox)
        Me.Controls.Add(Me.PossuiDataCheck)
        Me.Controls.Add(Me.DescricaoBox)
        Me.Controls.Add(Me.PesquisaDescricaoButton)
        Me.Controls.Add(Me.CodigoDocBox)
        Me.Controls.Add(Me.SerieBox)
        Me.Controls.Add(Me.NumeroBox)
        Me.Controls.Add(Me.PedidoBox)
        Me.Controls.Add(Me.PesquisaPedidoButton)
        Me.Controls.Add(Me.CodigoAlvoBox)
        Me.Controls.Add(Me.DataEmissaoPicker)
        Me.Controls.Add(Me.DataPrevistaPicker)
        Me.Controls.Add(Me.AbasTabControl)
        Me.Controls.Add(Me.GrupoNavegacaoBox)
        Me.Controls.Add(Me.DataPicker)
        Me.Controls.Add(Me.CodigoItemBox)
        Me.Controls.Add(Me.QuantidadeBox)
        Me.Controls.Add(Me.ValorUnitarioBox)
        Me.Controls.Add(Me.LabelQuantidade)
        Me.Controls.Add(Me.LabelValor)
        Me.Controls.Add(Me.LinkProduto)
        Me.Controls.Add(Me.LinkFornecedor)
        Me.Controls.Add(Me.LabelTotalItens)
        Me.Controls.Add(Me.LinkCliente)
        Me.Controls.Add(Me.LabelPrazo)
        Me.Controls.Add(Me.LabelUnidade)
        Me.Controls.Add(Me.LabelDesconto)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276504999)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276504963)
        Me.AbasTabControl.ResumeLayout(False)
        Me.AbaPrincipalPage.ResumeLayout(False)
        Me.AbaPrincipalPage.PerformLayout()
        Me.AbaItensPage.ResumeLayout(False)
        Me.GrupoDadosBox.ResumeLayout(False)
        Me.GrupoDadosBox.PerformLayout()
        Me.AbaObservacoesPage.ResumeLayout(False)
        CType(Me.ItensGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrupoNavegacaoBox.ResumeLayout(False)
        Me.GrupoNavegacaoBox.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
