<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabelPrintForm
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer
    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ChkIncludeSerial As System.Windows.Forms.CheckBox
    Friend WithEvents TxtComplemento As System.Windows.Forms.TextBox
    Friend WithEvents TxtCidade As System.Windows.Forms.TextBox
    Friend WithEvents TxtLogradouro As System.Windows.Forms.TextBox
    Friend WithEvents TxtNumeroEndereco As System.Windows.Forms.TextBox
    Friend WithEvents TxtBairro As System.Windows.Forms.TextBox
    Friend WithEvents TxtCidadeEndereco As System.Windows.Forms.TextBox
    Friend WithEvents TxtUfEndereco As System.Windows.Forms.TextBox
    Friend WithEvents TxtCepEndereco As System.Windows.Forms.TextBox
    Friend WithEvents TxtNome As System.Windows.Forms.TextBox
    Friend WithEvents BtnSearchCodigo As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TxtCodigo As NORRARA.Visual.TextBox
    Friend WithEvents TxtDocumento As NORRARA.Visual.TextBox
    Friend WithEvents TxtTelefone As NORRARA.Visual.TextBox
    Friend WithEvents TxtCopias As NORRARA.Visual.TextBox
    Friend WithEvents LblCopias As System.Windows.Forms.Label
    Friend WithEvents LblComplemento As System.Windows.Forms.Label
    Friend WithEvents LblCidade As System.Windows.Forms.Label
    Friend WithEvents LblEnderecoTitulo As System.Windows.Forms.Label
    Friend WithEvents LblTelefone As System.Windows.Forms.Label
    Friend WithEvents LblDocumento As System.Windows.Forms.Label
    Friend WithEvents LblNome As System.Windows.Forms.Label
    Friend WithEvents LblCodigo As System.Windows.Forms.Label
    Friend WithEvents GrpEtiqueta As System.Windows.Forms.GroupBox
    Friend WithEvents CmbImpressora As System.Windows.Forms.ComboBox
    Friend WithEvents TxtCodigoCliente As NORRARA.Visual.TextBox
    Friend WithEvents BtnSearchCliente As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TxtNomeCliente As System.Windows.Forms.TextBox
    Friend WithEvents TxtEnderecoCliente As System.Windows.Forms.TextBox
    Friend WithEvents TxtBairroCliente As System.Windows.Forms.TextBox
    Friend WithEvents TxtCidadeCliente As System.Windows.Forms.TextBox
    Friend WithEvents TxtUfCliente As System.Windows.Forms.TextBox
    Friend WithEvents TxtCepCliente As NORRARA.Visual.TextBox
    Friend WithEvents TxtComplementoCliente As System.Windows.Forms.TextBox
    Friend WithEvents LblCodigoCliente As System.Windows.Forms.Label
    Friend WithEvents LblNomeCliente As System.Windows.Forms.Label
    Friend WithEvents LblEnderecoCliente As System.Windows.Forms.Label
    Friend WithEvents LblBairroCliente As System.Windows.Forms.Label
    Friend WithEvents LblCidadeCliente As System.Windows.Forms.Label
    Friend WithEvents LblUfCliente As System.Windows.Forms.Label
    Friend WithEvents LblCepCliente As System.Windows.Forms.Label
    Friend WithEvents LblComplementoCliente As System.Windows.Forms.Label
    Friend WithEvents GrpCliente As System.Windows.Forms.GroupBox
    Friend WithEvents CmbTipoTabela As System.Windows.Forms.ComboBox
    Friend WithEvents RdoPadrao As System.Windows.Forms.RadioButton
    Friend WithEvents RdoAlternativo As System.Windows.Forms.RadioButton
    Friend WithEvents TxtSeqRegistro As NORRARA.Visual.TextBox
    Friend WithEvents TxtUltimoNumero As NORRARA.Visual.TextBox
    Friend WithEvents TxtNumeroInicial As NORRARA.Visual.TextBox
    Friend WithEvents LblTipoTabela As System.Windows.Forms.Label
    Friend WithEvents LblSeqRegistro As System.Windows.Forms.Label
    Friend WithEvents LblUltimoNumero As System.Windows.Forms.Label
    Friend WithEvents LblNumeroInicial As System.Windows.Forms.Label
    Friend WithEvents GrpRegistros As System.Windows.Forms.GroupBox
    Friend WithEvents LblModoImpressao As System.Windows.Forms.Label
    Friend WithEvents LblDescricao As System.Windows.Forms.Label
    Friend WithEvents PicIcone As System.Windows.Forms.PictureBox
    Friend WithEvents LblImpressora As System.Windows.Forms.Label
    Friend WithEvents PnlBotoes As System.Windows.Forms.GroupBox
    Friend WithEvents BtnCancelar As NORRARA.Visual.ButtonCancelar
    Friend WithEvents BtnConfirmar As System.Windows.Forms.Button
    Friend WithEvents TxtCpf As NORRARA.Visual.TextBox
    Friend WithEvents LblCpf As System.Windows.Forms.Label
    Friend WithEvents PnlEndereco As FlowLayoutPanel
    Friend WithEvents TxtObservacao As TextBox
    Friend WithEvents LblObservacao As Label
    Friend WithEvents TabsPrincipal As TabControl
    Friend WithEvents TabPageCliente As TabPage
    Friend WithEvents TabPageEtiqueta As TabPage
    Friend WithEvents CmbModoImpressao As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LabelPrintForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ChkIncludeSerial = New System.Windows.Forms.CheckBox()
        Me.BtnSearchCodigo = New NORRARA.Visual.ButtonPesqRapida()
        Me.BtnSearchCliente = New NORRARA.Visual.ButtonPesqRapida()
        Me.GrpEtiqueta = New System.Windows.Forms.GroupBox()
        Me.PnlEndereco = New System.Windows.Forms.FlowLayoutPanel()
        Me.LblEnderecoTitulo = New System.Windows.Forms.Label()
        Me.TxtLogradouro = New System.Windows.Forms.TextBox()
        Me.TxtNumeroEndereco = New System.Windows.Forms.TextBox()
        Me.TxtBairro = New System.Windows.Forms.TextBox()
        Me.TxtCidadeEndereco = New System.Windows.Forms.TextBox()
        Me.TxtUfEndereco = New System.Windows.Forms.TextBox()
        Me.TxtCepEndereco = New System.Windows.Forms.TextBox()
        Me.TxtCpf = New NORRARA.Visual.TextBox()
        Me.LblCpf = New System.Windows.Forms.Label()
        Me.TxtComplemento = New System.Windows.Forms.TextBox()
        Me.TxtCidade = New System.Windows.Forms.TextBox()
        Me.TxtNome = New System.Windows.Forms.TextBox()
        Me.TxtCodigo = New NORRARA.Visual.TextBox()
        Me.TxtDocumento = New NORRARA.Visual.TextBox()
        Me.TxtTelefone = New NORRARA.Visual.TextBox()
        Me.TxtCopias = New NORRARA.Visual.TextBox()
        Me.LblCopias = New System.Windows.Forms.Label()
        Me.LblComplemento = New System.Windows.Forms.Label()
        Me.LblCidade = New System.Windows.Forms.Label()
        Me.LblTelefone = New System.Windows.Forms.Label()
        Me.LblDocumento = New System.Windows.Forms.Label()
        Me.LblNome = New System.Windows.Forms.Label()
        Me.LblCodigo = New System.Windows.Forms.Label()
        Me.CmbModoImpressao = New System.Windows.Forms.ComboBox()
        Me.CmbImpressora = New System.Windows.Forms.ComboBox()
        Me.GrpCliente = New System.Windows.Forms.GroupBox()
        Me.TxtObservacao = New System.Windows.Forms.TextBox()
        Me.LblObservacao = New System.Windows.Forms.Label()
        Me.TxtCodigoCliente = New NORRARA.Visual.TextBox()
        Me.TxtNomeCliente = New System.Windows.Forms.TextBox()
        Me.TxtEnderecoCliente = New System.Windows.Forms.TextBox()
        Me.TxtBairroCliente = New System.Windows.Forms.TextBox()
        Me.TxtCidadeCliente = New System.Windows.Forms.TextBox()
        Me.TxtUfCliente = New System.Windows.Forms.TextBox()
        Me.TxtCepCliente = New NORRARA.Visual.TextBox()
        Me.TxtComplementoCliente = New System.Windows.Forms.TextBox()
        Me.LblCodigoCliente = New System.Windows.Forms.Label()
        Me.LblNomeCliente = New System.Windows.Forms.Label()
        Me.LblEnderecoCliente = New System.Windows.Forms.Label()
        Me.LblBairroCliente = New System.Windows.Forms.Label()
        Me.LblCidadeCliente = New System.Windows.Forms.Label()
        Me.LblUfCliente = New System.Windows.Forms.Label()
        Me.LblCepCliente = New System.Windows.Forms.Label()
        Me.LblComplementoCliente = New System.Windows.Forms.Label()
        Me.GrpRegistros = New System.Windows.Forms.GroupBox()
        Me.CmbTipoTabela = New System.Windows.Forms.ComboBox()
        Me.RdoPadrao = New System.Windows.Forms.RadioButton()
        Me.RdoAlternativo = New System.Windows.Forms.RadioButton()
        Me.TxtSeqRegistro = New NORRARA.Visual.TextBox()
        Me.TxtUltimoNumero = New NORRARA.Visual.TextBox()
        Me.TxtNumeroInicial = New NORRARA.Visual.TextBox()
        Me.LblTipoTabela = New System.Windows.Forms.Label()
        Me.LblSeqRegistro = New System.Windows.Forms.Label()
        Me.LblUltimoNumero = New System.Windows.Forms.Label()
        Me.LblNumeroInicial = New System.Windows.Forms.Label()
        Me.LblModoImpressao = New System.Windows.Forms.Label()
        Me.LblDescricao = New System.Windows.Forms.Label()
        Me.PicIcone = New System.Windows.Forms.PictureBox()
        Me.LblImpressora = New System.Windows.Forms.Label()
        Me.PnlBotoes = New System.Windows.Forms.GroupBox()
        Me.BtnCancelar = New NORRARA.Visual.ButtonCancelar()
        Me.BtnConfirmar = New System.Windows.Forms.Button()
        Me.TabsPrincipal = New System.Windows.Forms.TabControl()
        Me.TabPageCliente = New System.Windows.Forms.TabPage()
        Me.TabPageEtiqueta = New System.Windows.Forms.TabPage()
        Me.GrpEtiqueta.SuspendLayout()
        Me.PnlEndereco.SuspendLayout()
        Me.GrpCliente.SuspendLayout()
        Me.GrpRegistros.SuspendLayout()
        CType(Me.PicIcone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlBotoes.SuspendLayout()
        Me.TabsPrincipal.SuspendLayout()
        Me.TabPageCliente.SuspendLayout()
        Me.TabPageEtiqueta.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChkIncludeSerial
        '
        Me.ChkIncludeSerial.AutoSize = True
        Me.ChkIncludeSerial.Location = New System.Drawing.Point(6, 16)
        Me.ChkIncludeSerial.Name = StringResources.GetCachedString(1276489425)
        Me.ChkIncludeSerial.Size = New System.Drawing.Size(88, 17)
        Me.ChkIncludeSerial.TabIndex = 0
        Me.ChkIncludeSerial.TabStop = False
        Me.ChkIncludeSerial.Text = StringResources.GetCachedString(1276489259)
        Me.HelpToolTip.SetToolTip(Me.ChkIncludeSerial, StringResources.GetCachedString(1276489279))
        '
        'BtnSearchCodigo
        '
        Me.BtnSearchCodigo.Location = New System.Drawing.Point(195, 18)
        Me.BtnSearchCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.BtnSearchCodigo.Name = StringResources.GetCachedString(1276953756)
        Me.BtnSearchCodigo.TabIndex = 2
        Me.BtnSearchCodigo.TabStop = False
        Me.HelpToolTip.SetToolTip(Me.BtnSearchCodigo, StringResources.GetCachedString(1276489316))
        '
        'BtnSearchCliente
        '
        Me.BtnSearchCliente.Location = New System.Drawing.Point(174, 18)
        Me.BtnSearchCliente.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.BtnSearchCliente.Name = StringResources.GetCachedString(1276823203)
        Me.BtnSearchCliente.TabIndex = 2
        Me.BtnSearchCliente.TabStop = False
        Me.HelpToolTip.SetToolTip(Me.BtnSearchCliente, StringResources.GetCachedString(1276489316))
        '
        'GrpEtiqueta
        '
        Me.GrpEtiqueta.Controls.Add(Me.PnlEndereco)
        Me.GrpEtiqueta.Controls.Add(Me.TxtCpf)
        Me.GrpEtiqueta.Controls.Add(Me.LblCpf)
        Me.GrpEtiqueta.Controls.Add(Me.TxtComplemento)
        Me.GrpEtiqueta.Controls.Add(Me.TxtCidade)
        Me.GrpEtiqueta.Controls.Add(Me.TxtNome)
        Me.GrpEtiqueta.Controls.Add(Me.BtnSearchCodigo)
        Me.GrpEtiqueta.Controls.Add(Me.TxtCodigo)
        Me.GrpEtiqueta.Controls.Add(Me.TxtDocumento)
        Me.GrpEtiqueta.Controls.Add(Me.TxtTelefone)
        Me.GrpEtiqueta.Controls.Add(Me.TxtCopias)
        Me.GrpEtiqueta.Controls.Add(Me.LblCopias)
        Me.GrpEtiqueta.Controls.Add(Me.LblComplemento)
        Me.GrpEtiqueta.Controls.Add(Me.LblCidade)
        Me.GrpEtiqueta.Controls.Add(Me.LblTelefone)
        Me.GrpEtiqueta.Controls.Add(Me.LblDocumento)
        Me.GrpEtiqueta.Controls.Add(Me.LblNome)
        Me.GrpEtiqueta.Controls.Add(Me.LblCodigo)
        Me.GrpEtiqueta.Location = New System.Drawing.Point(6, 6)
        Me.GrpEtiqueta.Name = StringResources.GetCachedString(1276489292)
        Me.GrpEtiqueta.Size = New System.Drawing.Size(560, 365)
        Me.GrpEtiqueta.TabIndex = 0
        Me.GrpEtiqueta.TabStop = False
        Me.GrpEtiqueta.Text = StringResources.GetCachedString(1276489309)
        '
        'PnlEndereco
        '
        Me.PnlEndereco.Controls.Add(Me.LblEnderecoTitulo)
        Me.PnlEndereco.Controls.Add(Me.TxtLogradouro)
        Me.PnlEndereco.Controls.Add(Me.TxtNumeroEndereco)
        Me.PnlEndereco.Controls.Add(Me.TxtBairro)
        Me.PnlEndereco.Controls.Add(Me.TxtCidadeEndereco)
        Me.PnlEndereco.Controls.Add(Me.TxtUfEndereco)
        Me.PnlEndereco.Controls.Add(Me.TxtCepEndereco)
        Me.PnlEndereco.Location = New System.Drawing.Point(6, 157)
        Me.PnlEndereco.Name = StringResources.GetCachedString(1276489652)
        Me.PnlEndereco.Size = New System.Drawing.Size(428, 162)
        Me.PnlEndereco.TabIndex = 17
        '
        'LblEnderecoTitulo
        '
        Me.LblEnderecoTitulo.AutoSize = True
        Me.LblEnderecoTitulo.Location = New System.Drawing.Point(3, 3)
        Me.LblEnderecoTitulo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LblEnderecoTitulo.Name = StringResources.GetCachedString(1276447454)
        Me.LblEnderecoTitulo.Size = New System.Drawing.Size(192, 13)
        Me.LblEnderecoTitulo.TabIndex = 0
        Me.LblEnderecoTitulo.Text = StringResources.GetCachedString(1276489615)
        '
        'TxtLogradouro
        '
        Me.TxtLogradouro.Location = New System.Drawing.Point(3, 19)
        Me.TxtLogradouro.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtLogradouro.MaxLength = 50
        Me.TxtLogradouro.Name = StringResources.GetCachedString(1276447479)
        Me.TxtLogradouro.Size = New System.Drawing.Size(417, 20)
        Me.TxtLogradouro.TabIndex = 1
        '
        'TxtNumeroEndereco
        '
        Me.TxtNumeroEndereco.Location = New System.Drawing.Point(3, 42)
        Me.TxtNumeroEndereco.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtNumeroEndereco.MaxLength = 50
        Me.TxtNumeroEndereco.Name = StringResources.GetCachedString(1276447456)
        Me.TxtNumeroEndereco.Size = New System.Drawing.Size(417, 20)
        Me.TxtNumeroEndereco.TabIndex = 2
        '
        'TxtBairro
        '
        Me.TxtBairro.Location = New System.Drawing.Point(3, 65)
        Me.TxtBairro.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtBairro.MaxLength = 50
        Me.TxtBairro.Name = StringResources.GetCachedString(1276447373)
        Me.TxtBairro.Size = New System.Drawing.Size(417, 20)
        Me.TxtBairro.TabIndex = 3
        '
        'TxtCidadeEndereco
        '
        Me.TxtCidadeEndereco.Location = New System.Drawing.Point(3, 88)
        Me.TxtCidadeEndereco.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtCidadeEndereco.MaxLength = 50
        Me.TxtCidadeEndereco.Name = StringResources.GetCachedString(1276447422)
        Me.TxtCidadeEndereco.Size = New System.Drawing.Size(417, 20)
        Me.TxtCidadeEndereco.TabIndex = 4
        '
        'TxtUfEndereco
        '
        Me.TxtUfEndereco.Location = New System.Drawing.Point(3, 111)
        Me.TxtUfEndereco.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtUfEndereco.MaxLength = 50
        Me.TxtUfEndereco.Name = StringResources.GetCachedString(1276447403)
        Me.TxtUfEndereco.Size = New System.Drawing.Size(417, 20)
        Me.TxtUfEndereco.TabIndex = 5
        '
        'TxtCepEndereco
        '
        Me.TxtCepEndereco.Location = New System.Drawing.Point(3, 134)
        Me.TxtCepEndereco.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtCepEndereco.MaxLength = 50
        Me.TxtCepEndereco.Name = StringResources.GetCachedString(1276448084)
        Me.TxtCepEndereco.Size = New System.Drawing.Size(417, 20)
        Me.TxtCepEndereco.TabIndex = 6
        '
        'TxtCpf
        '
        Me.TxtCpf.CaracterEspecialPermitir = String.Empty
        Me.TxtCpf.Location = New System.Drawing.Point(323, 134)
        Me.TxtCpf.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtCpf.MaxLength = 13
        Me.TxtCpf.Name = StringResources.GetCachedString(1276489716)
        Me.TxtCpf.Size = New System.Drawing.Size(103, 20)
        Me.TxtCpf.TabIndex = 16
        Me.TxtCpf.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'LblCpf
        '
        Me.LblCpf.AutoSize = True
        Me.LblCpf.Location = New System.Drawing.Point(182, 137)
        Me.LblCpf.Margin = New System.Windows.Forms.Padding(0)
        Me.LblCpf.Name = StringResources.GetCachedString(1276489684)
        Me.LblCpf.Size = New System.Drawing.Size(138, 13)
        Me.LblCpf.TabIndex = 15
        Me.LblCpf.Text = StringResources.GetCachedString(1276489524)
        Me.LblCpf.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TxtComplemento
        '
        Me.TxtComplemento.Location = New System.Drawing.Point(89, 88)
        Me.TxtComplemento.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtComplemento.MaxLength = 50
        Me.TxtComplemento.Name = StringResources.GetCachedString(1276940034)
        Me.TxtComplemento.Size = New System.Drawing.Size(337, 20)
        Me.TxtComplemento.TabIndex = 12
        '
        'TxtCidade
        '
        Me.TxtCidade.Location = New System.Drawing.Point(89, 111)
        Me.TxtCidade.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtCidade.MaxLength = 50
        Me.TxtCidade.Name = StringResources.GetCachedString(1276447434)
        Me.TxtCidade.Size = New System.Drawing.Size(337, 20)
        Me.TxtCidade.TabIndex = 14
        '
        'TxtNome
        '
        Me.TxtNome.Location = New System.Drawing.Point(89, 42)
        Me.TxtNome.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtNome.MaxLength = 40
        Me.TxtNome.Name = StringResources.GetCachedString(1276819506)
        Me.TxtNome.Size = New System.Drawing.Size(337, 20)
        Me.TxtNome.TabIndex = 6
        '
        'TxtCodigo
        '
        Me.TxtCodigo.CaracterEspecialPermitir = String.Empty
        Me.TxtCodigo.Location = New System.Drawing.Point(89, 19)
        Me.TxtCodigo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtCodigo.MaxLength = 13
        Me.TxtCodigo.Name = StringResources.GetCachedString(1276953846)
        Me.TxtCodigo.Size = New System.Drawing.Size(103, 20)
        Me.TxtCodigo.TabIndex = 1
        Me.TxtCodigo.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TxtDocumento
        '
        Me.TxtDocumento.CaracterEspecialPermitir = String.Empty
        Me.TxtDocumento.Location = New System.Drawing.Point(89, 65)
        Me.TxtDocumento.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtDocumento.MaxLength = 20
        Me.TxtDocumento.Name = StringResources.GetCachedString(1276823672)
        Me.TxtDocumento.Size = New System.Drawing.Size(142, 20)
        Me.TxtDocumento.TabIndex = 8
        Me.TxtDocumento.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TxtTelefone
        '
        Me.TxtTelefone.CaracterEspecialPermitir = String.Empty
        Me.TxtTelefone.Location = New System.Drawing.Point(323, 65)
        Me.TxtTelefone.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtTelefone.MaxLength = 13
        Me.TxtTelefone.Name = StringResources.GetCachedString(1276489495)
        Me.TxtTelefone.Size = New System.Drawing.Size(103, 20)
        Me.TxtTelefone.TabIndex = 10
        Me.TxtTelefone.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TxtCopias
        '
        Me.TxtCopias.CaracterEspecialPermitir = String.Empty
        Me.TxtCopias.Location = New System.Drawing.Point(386, 18)
        Me.TxtCopias.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtCopias.MaxLength = 2
        Me.TxtCopias.Name = StringResources.GetCachedString(1276489578)
        Me.TxtCopias.Size = New System.Drawing.Size(40, 20)
        Me.TxtCopias.TabIndex = 4
        Me.TxtCopias.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'LblCopias
        '
        Me.LblCopias.AutoSize = True
        Me.LblCopias.Location = New System.Drawing.Point(302, 21)
        Me.LblCopias.Margin = New System.Windows.Forms.Padding(0)
        Me.LblCopias.Name = StringResources.GetCachedString(1276489543)
        Me.LblCopias.Size = New System.Drawing.Size(81, 13)
        Me.LblCopias.TabIndex = 3
        Me.LblCopias.Text = StringResources.GetCachedString(1276488864)
        Me.LblCopias.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblComplemento
        '
        Me.LblComplemento.AutoSize = True
        Me.LblComplemento.Location = New System.Drawing.Point(15, 91)
        Me.LblComplemento.Margin = New System.Windows.Forms.Padding(0)
        Me.LblComplemento.Name = StringResources.GetCachedString(1276939324)
        Me.LblComplemento.Size = New System.Drawing.Size(71, 13)
        Me.LblComplemento.TabIndex = 11
        Me.LblComplemento.Text = StringResources.GetCachedString(1276648922)
        Me.LblComplemento.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCidade
        '
        Me.LblCidade.AutoSize = True
        Me.LblCidade.Location = New System.Drawing.Point(21, 114)
        Me.LblCidade.Margin = New System.Windows.Forms.Padding(0)
        Me.LblCidade.Name = StringResources.GetCachedString(1276447240)
        Me.LblCidade.Size = New System.Drawing.Size(65, 13)
        Me.LblCidade.TabIndex = 13
        Me.LblCidade.Text = StringResources.GetCachedString(1276447260)
        Me.LblCidade.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTelefone
        '
        Me.LblTelefone.AutoSize = True
        Me.LblTelefone.Location = New System.Drawing.Point(232, 68)
        Me.LblTelefone.Margin = New System.Windows.Forms.Padding(0)
        Me.LblTelefone.Name = StringResources.GetCachedString(1276488890)
        Me.LblTelefone.Size = New System.Drawing.Size(88, 13)
        Me.LblTelefone.TabIndex = 9
        Me.LblTelefone.Text = StringResources.GetCachedString(1276672874)
        Me.LblTelefone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblDocumento
        '
        Me.LblDocumento.AutoSize = True
        Me.LblDocumento.Location = New System.Drawing.Point(27, 68)
        Me.LblDocumento.Margin = New System.Windows.Forms.Padding(0)
        Me.LblDocumento.Name = StringResources.GetCachedString(1276827273)
        Me.LblDocumento.Size = New System.Drawing.Size(59, 13)
        Me.LblDocumento.TabIndex = 7
        Me.LblDocumento.Text = StringResources.GetCachedString(1276832220)
        Me.LblDocumento.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblNome
        '
        Me.LblNome.AutoSize = True
        Me.LblNome.Location = New System.Drawing.Point(31, 45)
        Me.LblNome.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNome.Name = StringResources.GetCachedString(1276819582)
        Me.LblNome.Size = New System.Drawing.Size(55, 13)
        Me.LblNome.TabIndex = 5
        Me.LblNome.Text = StringResources.GetCachedString(1276819533)
        Me.LblNome.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCodigo
        '
        Me.LblCodigo.AutoSize = True
        Me.LblCodigo.Location = New System.Drawing.Point(46, 22)
        Me.LblCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.LblCodigo.Name = StringResources.GetCachedString(1276953644)
        Me.LblCodigo.Size = New System.Drawing.Size(40, 13)
        Me.LblCodigo.TabIndex = 0
        Me.LblCodigo.Text = StringResources.GetCachedString(1276778758)
        Me.LblCodigo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CmbModoImpressao
        '
        Me.CmbModoImpressao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbModoImpressao.Location = New System.Drawing.Point(306, 63)
        Me.CmbModoImpressao.Name = StringResources.GetCachedString(1276488841)
        Me.CmbModoImpressao.Size = New System.Drawing.Size(286, 21)
        Me.CmbModoImpressao.TabIndex = 4
        '
        'CmbImpressora
        '
        Me.CmbImpressora.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbImpressora.Location = New System.Drawing.Point(12, 63)
        Me.CmbImpressora.Name = StringResources.GetCachedString(1276488863)
        Me.CmbImpressora.Size = New System.Drawing.Size(286, 21)
        Me.CmbImpressora.TabIndex = 2
        '
        'GrpCliente
        '
        Me.GrpCliente.Controls.Add(Me.TxtObservacao)
        Me.GrpCliente.Controls.Add(Me.LblObservacao)
        Me.GrpCliente.Controls.Add(Me.TxtCodigoCliente)
        Me.GrpCliente.Controls.Add(Me.BtnSearchCliente)
        Me.GrpCliente.Controls.Add(Me.TxtNomeCliente)
        Me.GrpCliente.Controls.Add(Me.TxtEnderecoCliente)
        Me.GrpCliente.Controls.Add(Me.TxtBairroCliente)
        Me.GrpCliente.Controls.Add(Me.TxtCidadeCliente)
        Me.GrpCliente.Controls.Add(Me.TxtUfCliente)
        Me.GrpCliente.Controls.Add(Me.TxtCepCliente)
        Me.GrpCliente.Controls.Add(Me.TxtComplementoCliente)
        Me.GrpCliente.Controls.Add(Me.LblCodigoCliente)
        Me.GrpCliente.Controls.Add(Me.LblNomeCliente)
        Me.GrpCliente.Controls.Add(Me.LblEnderecoCliente)
        Me.GrpCliente.Controls.Add(Me.LblBairroCliente)
        Me.GrpCliente.Controls.Add(Me.LblCidadeCliente)
        Me.GrpCliente.Controls.Add(Me.LblUfCliente)
        Me.GrpCliente.Controls.Add(Me.LblCepCliente)
        Me.GrpCliente.Controls.Add(Me.LblComplementoCliente)
        Me.GrpCliente.Location = New System.Drawing.Point(6, 6)
        Me.GrpCliente.Name = StringResources.GetCachedString(1276488947)
        Me.GrpCliente.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GrpCliente.Size = New System.Drawing.Size(560, 213)
        Me.GrpCliente.TabIndex = 0
        Me.GrpCliente.TabStop = False
        Me.GrpCliente.Text = StringResources.GetCachedString(1277105774)
        '
        'TxtObservacao
        '
        Me.TxtObservacao.Location = New System.Drawing.Point(89, 180)
        Me.TxtObservacao.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtObservacao.MaxLength = 40
        Me.TxtObservacao.Name = StringResources.GetCachedString(1276488897)
        Me.TxtObservacao.Size = New System.Drawing.Size(337, 20)
        Me.TxtObservacao.TabIndex = 18
        '
        'LblObservacao
        '
        Me.LblObservacao.AutoSize = True
        Me.LblObservacao.Location = New System.Drawing.Point(55, 183)
        Me.LblObservacao.Margin = New System.Windows.Forms.Padding(0)
        Me.LblObservacao.Name = StringResources.GetCachedString(1276488915)
        Me.LblObservacao.Size = New System.Drawing.Size(31, 13)
        Me.LblObservacao.TabIndex = 17
        Me.LblObservacao.Text = StringResources.GetCachedString(1276488925)
        Me.LblObservacao.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TxtCodigoCliente
        '
        Me.TxtCodigoCliente.CaracterEspecialPermitir = String.Empty
        Me.TxtCodigoCliente.Location = New System.Drawing.Point(89, 19)
        Me.TxtCodigoCliente.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtCodigoCliente.MaxLength = 9
        Me.TxtCodigoCliente.Name = StringResources.GetCachedString(1276819789)
        Me.TxtCodigoCliente.Size = New System.Drawing.Size(82, 20)
        Me.TxtCodigoCliente.TabIndex = 1
        Me.TxtCodigoCliente.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TxtNomeCliente
        '
        Me.TxtNomeCliente.Location = New System.Drawing.Point(89, 42)
        Me.TxtNomeCliente.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtNomeCliente.MaxLength = 40
        Me.TxtNomeCliente.Name = StringResources.GetCachedString(1276488744)
        Me.TxtNomeCliente.Size = New System.Drawing.Size(337, 20)
        Me.TxtNomeCliente.TabIndex = 4
        '
        'TxtEnderecoCliente
        '
        Me.TxtEnderecoCliente.Location = New System.Drawing.Point(89, 65)
        Me.TxtEnderecoCliente.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtEnderecoCliente.MaxLength = 40
        Me.TxtEnderecoCliente.Name = StringResources.GetCachedString(1276956140)
        Me.TxtEnderecoCliente.Size = New System.Drawing.Size(337, 20)
        Me.TxtEnderecoCliente.TabIndex = 6
        '
        'TxtBairroCliente
        '
        Me.TxtBairroCliente.Location = New System.Drawing.Point(89, 88)
        Me.TxtBairroCliente.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtBairroCliente.MaxLength = 40
        Me.TxtBairroCliente.Name = StringResources.GetCachedString(1276940128)
        Me.TxtBairroCliente.Size = New System.Drawing.Size(337, 20)
        Me.TxtBairroCliente.TabIndex = 8
        '
        'TxtCidadeCliente
        '
        Me.TxtCidadeCliente.Location = New System.Drawing.Point(89, 111)
        Me.TxtCidadeCliente.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtCidadeCliente.MaxLength = 30
        Me.TxtCidadeCliente.Name = StringResources.GetCachedString(1277105605)
        Me.TxtCidadeCliente.Size = New System.Drawing.Size(337, 20)
        Me.TxtCidadeCliente.TabIndex = 10
        '
        'TxtUfCliente
        '
        Me.TxtUfCliente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtUfCliente.Location = New System.Drawing.Point(89, 134)
        Me.TxtUfCliente.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtUfCliente.MaxLength = 2
        Me.TxtUfCliente.Name = StringResources.GetCachedString(1276940113)
        Me.TxtUfCliente.Size = New System.Drawing.Size(40, 20)
        Me.TxtUfCliente.TabIndex = 12
        '
        'TxtCepCliente
        '
        Me.TxtCepCliente.CaracterEspecialPermitir = String.Empty
        Me.TxtCepCliente.Location = New System.Drawing.Point(245, 134)
        Me.TxtCepCliente.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtCepCliente.MaxLength = 8
        Me.TxtCepCliente.Name = StringResources.GetCachedString(1276940081)
        Me.TxtCepCliente.Size = New System.Drawing.Size(82, 20)
        Me.TxtCepCliente.TabIndex = 14
        Me.TxtCepCliente.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TxtComplementoCliente
        '
        Me.TxtComplementoCliente.Location = New System.Drawing.Point(89, 157)
        Me.TxtComplementoCliente.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtComplementoCliente.MaxLength = 40
        Me.TxtComplementoCliente.Name = StringResources.GetCachedString(1276820269)
        Me.TxtComplementoCliente.Size = New System.Drawing.Size(337, 20)
        Me.TxtComplementoCliente.TabIndex = 16
        '
        'LblCodigoCliente
        '
        Me.LblCodigoCliente.AutoSize = True
        Me.LblCodigoCliente.Location = New System.Drawing.Point(46, 22)
        Me.LblCodigoCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.LblCodigoCliente.Name = StringResources.GetCachedString(1276823151)
        Me.LblCodigoCliente.Size = New System.Drawing.Size(40, 13)
        Me.LblCodigoCliente.TabIndex = 0
        Me.LblCodigoCliente.Text = StringResources.GetCachedString(1276778758)
        Me.LblCodigoCliente.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblNomeCliente
        '
        Me.LblNomeCliente.AutoSize = True
        Me.LblNomeCliente.Location = New System.Drawing.Point(9, 45)
        Me.LblNomeCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNomeCliente.Name = StringResources.GetCachedString(1276823838)
        Me.LblNomeCliente.Size = New System.Drawing.Size(77, 13)
        Me.LblNomeCliente.TabIndex = 3
        Me.LblNomeCliente.Text = StringResources.GetCachedString(1276488762)
        Me.LblNomeCliente.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblEnderecoCliente
        '
        Me.LblEnderecoCliente.AutoSize = True
        Me.LblEnderecoCliente.Location = New System.Drawing.Point(33, 68)
        Me.LblEnderecoCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.LblEnderecoCliente.Name = StringResources.GetCachedString(1276955611)
        Me.LblEnderecoCliente.Size = New System.Drawing.Size(53, 13)
        Me.LblEnderecoCliente.TabIndex = 5
        Me.LblEnderecoCliente.Text = StringResources.GetCachedString(1276939663)
        Me.LblEnderecoCliente.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblBairroCliente
        '
        Me.LblBairroCliente.AutoSize = True
        Me.LblBairroCliente.Location = New System.Drawing.Point(52, 91)
        Me.LblBairroCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.LblBairroCliente.Name = StringResources.GetCachedString(1276939382)
        Me.LblBairroCliente.Size = New System.Drawing.Size(34, 13)
        Me.LblBairroCliente.TabIndex = 7
        Me.LblBairroCliente.Text = StringResources.GetCachedString(1276647899)
        Me.LblBairroCliente.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCidadeCliente
        '
        Me.LblCidadeCliente.AutoSize = True
        Me.LblCidadeCliente.Location = New System.Drawing.Point(46, 114)
        Me.LblCidadeCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.LblCidadeCliente.Name = StringResources.GetCachedString(1276939334)
        Me.LblCidadeCliente.Size = New System.Drawing.Size(40, 13)
        Me.LblCidadeCliente.TabIndex = 9
        Me.LblCidadeCliente.Text = StringResources.GetCachedString(1276647716)
        Me.LblCidadeCliente.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblUfCliente
        '
        Me.LblUfCliente.AutoSize = True
        Me.LblUfCliente.Location = New System.Drawing.Point(46, 137)
        Me.LblUfCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.LblUfCliente.Name = StringResources.GetCachedString(1276939680)
        Me.LblUfCliente.Size = New System.Drawing.Size(40, 13)
        Me.LblUfCliente.TabIndex = 11
        Me.LblUfCliente.Text = StringResources.GetCachedString(1276939692)
        Me.LblUfCliente.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCepCliente
        '
        Me.LblCepCliente.AutoSize = True
        Me.LblCepCliente.Location = New System.Drawing.Point(214, 137)
        Me.LblCepCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.LblCepCliente.Name = StringResources.GetCachedString(1276939296)
        Me.LblCepCliente.Size = New System.Drawing.Size(28, 13)
        Me.LblCepCliente.TabIndex = 13
        Me.LblCepCliente.Text = StringResources.GetCachedString(1276647729)
        Me.LblCepCliente.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblComplementoCliente
        '
        Me.LblComplementoCliente.AutoSize = True
        Me.LblComplementoCliente.Location = New System.Drawing.Point(16, 160)
        Me.LblComplementoCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.LblComplementoCliente.Name = StringResources.GetCachedString(1276823821)
        Me.LblComplementoCliente.Size = New System.Drawing.Size(70, 13)
        Me.LblComplementoCliente.TabIndex = 15
        Me.LblComplementoCliente.Text = StringResources.GetCachedString(1276672639)
        Me.LblComplementoCliente.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GrpRegistros
        '
        Me.GrpRegistros.Controls.Add(Me.CmbTipoTabela)
        Me.GrpRegistros.Controls.Add(Me.RdoPadrao)
        Me.GrpRegistros.Controls.Add(Me.RdoAlternativo)
        Me.GrpRegistros.Controls.Add(Me.TxtSeqRegistro)
        Me.GrpRegistros.Controls.Add(Me.TxtUltimoNumero)
        Me.GrpRegistros.Controls.Add(Me.TxtNumeroInicial)
        Me.GrpRegistros.Controls.Add(Me.LblTipoTabela)
        Me.GrpRegistros.Controls.Add(Me.LblSeqRegistro)
        Me.GrpRegistros.Controls.Add(Me.LblUltimoNumero)
        Me.GrpRegistros.Controls.Add(Me.LblNumeroInicial)
        Me.GrpRegistros.Location = New System.Drawing.Point(6, 225)
        Me.GrpRegistros.Name = StringResources.GetCachedString(1276488713)
        Me.GrpRegistros.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GrpRegistros.Size = New System.Drawing.Size(560, 146)
        Me.GrpRegistros.TabIndex = 1
        Me.GrpRegistros.TabStop = False
        Me.GrpRegistros.Text = StringResources.GetCachedString(1276488735)
        '
        'CmbTipoTabela
        '
        Me.CmbTipoTabela.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTipoTabela.Location = New System.Drawing.Point(344, 19)
        Me.CmbTipoTabela.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CmbTipoTabela.Name = StringResources.GetCachedString(1276184185)
        Me.CmbTipoTabela.Size = New System.Drawing.Size(82, 21)
        Me.CmbTipoTabela.TabIndex = 3
        '
        'RdoPadrao
        '
        Me.RdoPadrao.AutoSize = True
        Me.RdoPadrao.Checked = True
        Me.RdoPadrao.Location = New System.Drawing.Point(31, 60)
        Me.RdoPadrao.Name = StringResources.GetCachedString(1276488823)
        Me.RdoPadrao.Size = New System.Drawing.Size(161, 17)
        Me.RdoPadrao.TabIndex = 1
        Me.RdoPadrao.TabStop = True
        Me.RdoPadrao.Text = StringResources.GetCachedString(1276488787)
        '
        'RdoAlternativo
        '
        Me.RdoAlternativo.AutoSize = True
        Me.RdoAlternativo.Location = New System.Drawing.Point(31, 39)
        Me.RdoAlternativo.Name = StringResources.GetCachedString(1276489143)
        Me.RdoAlternativo.Size = New System.Drawing.Size(162, 17)
        Me.RdoAlternativo.TabIndex = 0
        Me.RdoAlternativo.TabStop = True
        Me.RdoAlternativo.Text = StringResources.GetCachedString(1276489096)
        '
        'TxtSeqRegistro
        '
        Me.TxtSeqRegistro.CaracterEspecialPermitir = String.Empty
        Me.TxtSeqRegistro.Location = New System.Drawing.Point(344, 43)
        Me.TxtSeqRegistro.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtSeqRegistro.MaxLength = 9
        Me.TxtSeqRegistro.Name = StringResources.GetCachedString(1276489199)
        Me.TxtSeqRegistro.Size = New System.Drawing.Size(82, 20)
        Me.TxtSeqRegistro.TabIndex = 5
        Me.TxtSeqRegistro.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TxtUltimoNumero
        '
        Me.TxtUltimoNumero.CaracterEspecialPermitir = String.Empty
        Me.TxtUltimoNumero.Location = New System.Drawing.Point(344, 89)
        Me.TxtUltimoNumero.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtUltimoNumero.MaxLength = 9
        Me.TxtUltimoNumero.Name = StringResources.GetCachedString(1276489211)
        Me.TxtUltimoNumero.Size = New System.Drawing.Size(82, 20)
        Me.TxtUltimoNumero.TabIndex = 9
        Me.TxtUltimoNumero.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'TxtNumeroInicial
        '
        Me.TxtNumeroInicial.CaracterEspecialPermitir = String.Empty
        Me.TxtNumeroInicial.Location = New System.Drawing.Point(344, 66)
        Me.TxtNumeroInicial.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TxtNumeroInicial.MaxLength = 9
        Me.TxtNumeroInicial.Name = StringResources.GetCachedString(1276489160)
        Me.TxtNumeroInicial.Size = New System.Drawing.Size(82, 20)
        Me.TxtNumeroInicial.TabIndex = 7
        Me.TxtNumeroInicial.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'LblTipoTabela
        '
        Me.LblTipoTabela.AutoSize = True
        Me.LblTipoTabela.Location = New System.Drawing.Point(239, 22)
        Me.LblTipoTabela.Margin = New System.Windows.Forms.Padding(0)
        Me.LblTipoTabela.Name = StringResources.GetCachedString(1277094142)
        Me.LblTipoTabela.Size = New System.Drawing.Size(102, 13)
        Me.LblTipoTabela.TabIndex = 2
        Me.LblTipoTabela.Text = StringResources.GetCachedString(1276185613)
        Me.LblTipoTabela.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblSeqRegistro
        '
        Me.LblSeqRegistro.AutoSize = True
        Me.LblSeqRegistro.Location = New System.Drawing.Point(244, 46)
        Me.LblSeqRegistro.Margin = New System.Windows.Forms.Padding(0)
        Me.LblSeqRegistro.Name = StringResources.GetCachedString(1276489172)
        Me.LblSeqRegistro.Size = New System.Drawing.Size(97, 13)
        Me.LblSeqRegistro.TabIndex = 4
        Me.LblSeqRegistro.Text = StringResources.GetCachedString(1276489000)
        Me.LblSeqRegistro.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblUltimoNumero
        '
        Me.LblUltimoNumero.AutoSize = True
        Me.LblUltimoNumero.Location = New System.Drawing.Point(294, 92)
        Me.LblUltimoNumero.Margin = New System.Windows.Forms.Padding(0)
        Me.LblUltimoNumero.Name = StringResources.GetCachedString(1276488966)
        Me.LblUltimoNumero.Size = New System.Drawing.Size(47, 13)
        Me.LblUltimoNumero.TabIndex = 8
        Me.LblUltimoNumero.Text = StringResources.GetCachedString(1276488983)
        Me.LblUltimoNumero.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblNumeroInicial
        '
        Me.LblNumeroInicial.AutoSize = True
        Me.LblNumeroInicial.Location = New System.Drawing.Point(243, 69)
        Me.LblNumeroInicial.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNumeroInicial.Name = StringResources.GetCachedString(1276489057)
        Me.LblNumeroInicial.Size = New System.Drawing.Size(98, 13)
        Me.LblNumeroInicial.TabIndex = 6
        Me.LblNumeroInicial.Text = StringResources.GetCachedString(1276489069)
        Me.LblNumeroInicial.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblModoImpressao
        '
        Me.LblModoImpressao.AutoSize = True
        Me.LblModoImpressao.Location = New System.Drawing.Point(303, 47)
        Me.LblModoImpressao.Name = StringResources.GetCachedString(1276489029)
        Me.LblModoImpressao.Size = New System.Drawing.Size(99, 13)
        Me.LblModoImpressao.TabIndex = 3
        Me.LblModoImpressao.Text = StringResources.GetCachedString(1276489051)
        '
        'LblDescricao
        '
        Me.LblDescricao.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.LblDescricao.Location = New System.Drawing.Point(50, 12)
        Me.LblDescricao.Margin = New System.Windows.Forms.Padding(3, 12, 3, 0)
        Me.LblDescricao.Name = StringResources.GetCachedString(1276826385)
        Me.LblDescricao.Size = New System.Drawing.Size(478, 32)
        Me.LblDescricao.TabIndex = 0
        Me.LblDescricao.Text = StringResources.GetCachedString(1276488368)
        '
        'PicIcone
        '
        Me.PicIcone.Location = New System.Drawing.Point(12, 12)
        Me.PicIcone.Name = StringResources.GetCachedString(1276899207)
        Me.PicIcone.Size = New System.Drawing.Size(32, 32)
        Me.PicIcone.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicIcone.TabIndex = 63
        Me.PicIcone.TabStop = False
        '
        'LblImpressora
        '
        Me.LblImpressora.AutoSize = True
        Me.LblImpressora.Location = New System.Drawing.Point(9, 47)
        Me.LblImpressora.Name = StringResources.GetCachedString(1277002412)
        Me.LblImpressora.Size = New System.Drawing.Size(58, 13)
        Me.LblImpressora.TabIndex = 1
        Me.LblImpressora.Text = StringResources.GetCachedString(1276488301)
        '
        'PnlBotoes
        '
        Me.PnlBotoes.Controls.Add(Me.BtnCancelar)
        Me.PnlBotoes.Controls.Add(Me.ChkIncludeSerial)
        Me.PnlBotoes.Controls.Add(Me.BtnConfirmar)
        Me.PnlBotoes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlBotoes.Location = New System.Drawing.Point(0, 499)
        Me.PnlBotoes.Name = StringResources.GetCachedString(1276820286)
        Me.PnlBotoes.Size = New System.Drawing.Size(604, 42)
        Me.PnlBotoes.TabIndex = 6
        Me.PnlBotoes.TabStop = False
        '
        'BtnCancelar
        '
        Me.BtnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancelar.Location = New System.Drawing.Point(538, 12)
        Me.BtnCancelar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnCancelar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BtnCancelar.Name = StringResources.GetCachedString(1276899322)
        Me.BtnCancelar.TabIndex = 2
        '
        'BtnConfirmar
        '
        Me.BtnConfirmar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnConfirmar.Location = New System.Drawing.Point(475, 13)
        Me.BtnConfirmar.Name = StringResources.GetCachedString(1276819681)
        Me.BtnConfirmar.Size = New System.Drawing.Size(60, 23)
        Me.BtnConfirmar.TabIndex = 1
        Me.BtnConfirmar.Text = StringResources.GetCachedString(1276488258)
        '
        'TabsPrincipal
        '
        Me.TabsPrincipal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabsPrincipal.Controls.Add(Me.TabPageCliente)
        Me.TabsPrincipal.Controls.Add(Me.TabPageEtiqueta)
        Me.TabsPrincipal.Location = New System.Drawing.Point(12, 90)
        Me.TabsPrincipal.Name = StringResources.GetCachedString(1276822858)
        Me.TabsPrincipal.SelectedIndex = 0
        Me.TabsPrincipal.Size = New System.Drawing.Size(580, 403)
        Me.TabsPrincipal.TabIndex = 5
        '
        'TabPageCliente
        '
        Me.TabPageCliente.Controls.Add(Me.GrpRegistros)
        Me.TabPageCliente.Controls.Add(Me.GrpCliente)
        Me.TabPageCliente.Location = New System.Drawing.Point(4, 22)
        Me.TabPageCliente.Name = StringResources.GetCachedString(1276488274)
        Me.TabPageCliente.Size = New System.Drawing.Size(572, 377)
        Me.TabPageCliente.TabIndex = 0
        Me.TabPageCliente.Text = StringResources.GetCachedString(1276685264)
        '
        'TabPageEtiqueta
        '
        Me.TabPageEtiqueta.Controls.Add(Me.GrpEtiqueta)
        Me.TabPageEtiqueta.Location = New System.Drawing.Point(4, 22)
        Me.TabPageEtiqueta.Name = StringResources.GetCachedString(1276488608)
        Me.TabPageEtiqueta.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageEtiqueta.Size = New System.Drawing.Size(572, 377)
        Me.TabPageEtiqueta.TabIndex = 1
        Me.TabPageEtiqueta.Text = StringResources.GetCachedString(1276684478)
        '
        'LabelPrintForm
        '
        Me.CancelButton = Me.BtnCancelar
        Me.ClientSize = New System.Drawing.Size(604, 541)
        Me.Controls.Add(Me.TabsPrincipal)
        Me.Controls.Add(Me.PnlBotoes)
        Me.Controls.Add(Me.CmbModoImpressao)
        Me.Controls.Add(Me.CmbImpressora)
        Me.Controls.Add(Me.LblModoImpressao)
        Me.Controls.Add(Me.LblDescricao)
        Me.Controls.Add(Me.PicIcone)
        Me.Controls.Add(Me.LblImpressora)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringResources.GetCachedString(1276488625)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276488581)
        Me.GrpEtiqueta.ResumeLayout(False)
        Me.GrpEtiqueta.PerformLayout()
        Me.PnlEndereco.ResumeLayout(False)
        Me.PnlEndereco.PerformLayout()
        Me.GrpCliente.ResumeLayout(False)
        Me.GrpCliente.PerformLayout()
        Me.GrpRegistros.ResumeLayout(False)
        Me.GrpRegistros.PerformLayout()
        CType(Me.PicIcone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlBotoes.ResumeLayout(False)
        Me.PnlBotoes.PerformLayout()
        Me.TabsPrincipal.ResumeLayout(False)
        Me.TabPageCliente.ResumeLayout(False)
        Me.TabPageEtiqueta.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
