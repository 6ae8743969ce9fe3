<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public _toolTip As System.Windows.Forms.ToolTip

    Friend WithEvents GetSearchTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ckClientesEnderecosInativo As NORRARA.Visual.CheckBox
    Friend WithEvents cbClientesEnderecosTipo As System.Windows.Forms.ComboBox
    Friend WithEvents cbClientesEnderecosTipoPessoaFisicaJuridica As System.Windows.Forms.ComboBox
    Friend WithEvents tbClientesEnderecosUF As System.Windows.Forms.TextBox
    Friend WithEvents cbClientesEnderecosFoneDDD As System.Windows.Forms.ComboBox
    Friend WithEvents tbClientesEnderecosCEP As System.Windows.Forms.TextBox
    Friend WithEvents btClientesEnderecosLocalPesquisar As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents tbClientesEnderecosLocal As NORRARA.Visual.TextBox
    Friend WithEvents tbClientesEnderecosNumero As NORRARA.Visual.TextBox
    Friend WithEvents tbClientesEnderecosFone As NORRARA.Visual.TextBox
    Friend WithEvents btClientesEnderecosPesquisar As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents tbClientesEnderecosBairro As System.Windows.Forms.TextBox
    Friend WithEvents tbClientesEnderecosDoc As NORRARA.Visual.TextBox
    Friend WithEvents btClose As NORRARA.Visual.ButtonFechar
    Friend WithEvents btGravar As NORRARA.Visual.ButtonGravar
    Friend WithEvents btNovo As NORRARA.Visual.ButtonNovo
    Friend WithEvents btExcluir As NORRARA.Visual.ButtonExcluir
    Friend WithEvents btPrimeiro As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents btAnterior As NORRARA.Visual.ButtonAnterior
    Friend WithEvents btProximo As NORRARA.Visual.ButtonProximo
    Friend WithEvents btUltimo As NORRARA.Visual.ButtonUltimo
    Friend WithEvents btImprimir As NORRARA.Visual.ButtonImprimir
    Friend WithEvents btVisImpressao As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents btBloquear As NORRARA.Visual.ButtonBloquear
    Friend WithEvents Flag As NORRARA.Visual.InfoFlag
    Friend WithEvents Panel3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbClientesEnderecosTipoPessoa As System.Windows.Forms.Label
    Friend WithEvents llClientesEnderecosLocalPesquisar As NORRARA.Visual.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tbClientesEnderecosComplemento As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents FlexGrid1 As NORRARA.Visual.FlexGrid

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AccountForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cbClientesEnderecosTipo = New System.Windows.Forms.ComboBox()
        Me.GetSearchTypeCombo = New System.Windows.Forms.ComboBox()
        Me.ckClientesEnderecosInativo = New NORRARA.Visual.CheckBox()
        Me.cbClientesEnderecosTipoPessoaFisicaJuridica = New System.Windows.Forms.ComboBox()
        Me.tbClientesEnderecosUF = New System.Windows.Forms.TextBox()
        Me.cbClientesEnderecosFoneDDD = New System.Windows.Forms.ComboBox()
        Me.tbClientesEnderecosCEP = New System.Windows.Forms.TextBox()
        Me.btClientesEnderecosLocalPesquisar = New NORRARA.Visual.ButtonPesqRapida()
        Me.tbClientesEnderecosLocal = New NORRARA.Visual.TextBox()
        Me.tbClientesEnderecosNumero = New NORRARA.Visual.TextBox()
        Me.tbClientesEnderecosFone = New NORRARA.Visual.TextBox()
        Me.btClientesEnderecosPesquisar = New NORRARA.Visual.ButtonPesqRapida()
        Me.tbClientesEnderecosBairro = New System.Windows.Forms.TextBox()
        Me.tbClientesEnderecosDoc = New NORRARA.Visual.TextBox()
        Me.Panel3 = New System.Windows.Forms.GroupBox()
        Me.btClose = New NORRARA.Visual.ButtonFechar()
        Me.btGravar = New NORRARA.Visual.ButtonGravar()
        Me.btNovo = New NORRARA.Visual.ButtonNovo()
        Me.btExcluir = New NORRARA.Visual.ButtonExcluir()
        Me.btPrimeiro = New NORRARA.Visual.ButtonPrimeiro()
        Me.btAnterior = New NORRARA.Visual.ButtonAnterior()
        Me.btProximo = New NORRARA.Visual.ButtonProximo()
        Me.btUltimo = New NORRARA.Visual.ButtonUltimo()
        Me.btImprimir = New NORRARA.Visual.ButtonImprimir()
        Me.btVisImpressao = New NORRARA.Visual.ButtonVisImpressao()
        Me.btBloquear = New NORRARA.Visual.ButtonBloquear()
        Me.Flag = New NORRARA.Visual.InfoFlag()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbClientesEnderecosTipoPessoa = New System.Windows.Forms.Label()
        Me.llClientesEnderecosLocalPesquisar = New NORRARA.Visual.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tbClientesEnderecosComplemento = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.FlexGrid1 = New NORRARA.Visual.FlexGrid()
        Me.Panel3.SuspendLayout()
        CType(Me.Flag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.FlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.cbClientesEnderecosTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbClientesEnderecosTipo.Font = New System.Drawing.Font(StringResources.GetCachedString(1276679619), 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbClientesEnderecosTipo.Location = New System.Drawing.Point(478, 100)
        Me.cbClientesEnderecosTipo.Margin = New System.Windows.Forms.Padding(1)
        Me.cbClientesEnderecosTipo.Name = StringResources.GetCachedString(1277030090)
        Me.cbClientesEnderecosTipo.Size = New System.Drawing.Size(36, 20)
        Me.cbClientesEnderecosTipo.TabIndex = 16
        Me._toolTip.SetToolTip(Me.cbClientesEnderecosTipo, StringResources.GetCachedString(1277030110))
        Me.GetSearchTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetSearchTypeCombo.Location = New System.Drawing.Point(550, 77)
        Me.GetSearchTypeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.GetSearchTypeCombo.Name = StringResources.GetCachedString(1277029888)
        Me.GetSearchTypeCombo.Size = New System.Drawing.Size(47, 21)
        Me.GetSearchTypeCombo.TabIndex = 11
        Me.ckClientesEnderecosInativo.AutoSize = True
        Me.ckClientesEnderecosInativo.Location = New System.Drawing.Point(114, 58)
        Me.ckClientesEnderecosInativo.Margin = New System.Windows.Forms.Padding(1)
        Me.ckClientesEnderecosInativo.Name = StringResources.GetCachedString(1277029907)
        Me.ckClientesEnderecosInativo.Size = New System.Drawing.Size(173, 17)
        Me.ckClientesEnderecosInativo.TabIndex = 5
        Me.ckClientesEnderecosInativo.Text = StringResources.GetCachedString(1277029994)
        Me.cbClientesEnderecosTipoPessoaFisicaJuridica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbClientesEnderecosTipoPessoaFisicaJuridica.Location = New System.Drawing.Point(114, 77)
        Me.cbClientesEnderecosTipoPessoaFisicaJuridica.Margin = New System.Windows.Forms.Padding(1)
        Me.cbClientesEnderecosTipoPessoaFisicaJuridica.Name = StringResources.GetCachedString(1277029964)
        Me.cbClientesEnderecosTipoPessoaFisicaJuridica.Size = New System.Drawing.Size(205, 21)
        Me.cbClientesEnderecosTipoPessoaFisicaJuridica.TabIndex = 7
        Me.tbClientesEnderecosUF.Location = New System.Drawing.Point(114, 100)
        Me.tbClientesEnderecosUF.Margin = New System.Windows.Forms.Padding(1)
        Me.tbClientesEnderecosUF.MaxLength = 50
        Me.tbClientesEnderecosUF.Name = StringResources.GetCachedString(1277008715)
        Me.tbClientesEnderecosUF.Size = New System.Drawing.Size(205, 20)
        Me.tbClientesEnderecosUF.TabIndex = 13
        Me.cbClientesEnderecosFoneDDD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbClientesEnderecosFoneDDD.Location = New System.Drawing.Point(396, 77)
        Me.cbClientesEnderecosFoneDDD.Margin = New System.Windows.Forms.Padding(1)
        Me.cbClientesEnderecosFoneDDD.Name = StringResources.GetCachedString(1277030309)
        Me.cbClientesEnderecosFoneDDD.Size = New System.Drawing.Size(118, 21)
        Me.cbClientesEnderecosFoneDDD.TabIndex = 9
        Me.tbClientesEnderecosCEP.Location = New System.Drawing.Point(240, 123)
        Me.tbClientesEnderecosCEP.Margin = New System.Windows.Forms.Padding(1)
        Me.tbClientesEnderecosCEP.MaxLength = 0
        Me.tbClientesEnderecosCEP.Name = StringResources.GetCachedString(1276953739)
        Me.tbClientesEnderecosCEP.ReadOnly = True
        Me.tbClientesEnderecosCEP.Size = New System.Drawing.Size(357, 20)
        Me.tbClientesEnderecosCEP.TabIndex = 22
        Me.tbClientesEnderecosCEP.TabStop = False
        Me.btClientesEnderecosLocalPesquisar.Location = New System.Drawing.Point(218, 122)
        Me.btClientesEnderecosLocalPesquisar.Margin = New System.Windows.Forms.Padding(0)
        Me.btClientesEnderecosLocalPesquisar.Name = StringResources.GetCachedString(1276953756)
        Me.btClientesEnderecosLocalPesquisar.TabIndex = 21
        Me.btClientesEnderecosLocalPesquisar.TabStop = False
        Me.tbClientesEnderecosLocal.CaracterEspecialPermitir = String.Empty
        Me.tbClientesEnderecosLocal.Location = New System.Drawing.Point(114, 123)
        Me.tbClientesEnderecosLocal.Margin = New System.Windows.Forms.Padding(1)
        Me.tbClientesEnderecosLocal.MaxLength = 13
        Me.tbClientesEnderecosLocal.Name = StringResources.GetCachedString(1276953846)
        Me.tbClientesEnderecosLocal.Size = New System.Drawing.Size(103, 20)
        Me.tbClientesEnderecosLocal.TabIndex = 20
        Me.tbClientesEnderecosLocal.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.tbClientesEnderecosNumero.CaracterEspecialPermitir = String.Empty
        Me.tbClientesEnderecosNumero.Location = New System.Drawing.Point(566, 100)
        Me.tbClientesEnderecosNumero.Margin = New System.Windows.Forms.Padding(1)
        Me.tbClientesEnderecosNumero.MaxLength = 2
        Me.tbClientesEnderecosNumero.Name = StringResources.GetCachedString(1277030328)
        Me.tbClientesEnderecosNumero.Size = New System.Drawing.Size(31, 20)
        Me.tbClientesEnderecosNumero.TabIndex = 18
        Me.tbClientesEnderecosNumero.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.tbClientesEnderecosFone.CaracterEspecialPermitir = String.Empty
        Me.tbClientesEnderecosFone.Location = New System.Drawing.Point(396, 100)
        Me.tbClientesEnderecosFone.Margin = New System.Windows.Forms.Padding(1)
        Me.tbClientesEnderecosFone.MaxLength = 10
        Me.tbClientesEnderecosFone.Name = StringResources.GetCachedString(1277023445)
        Me.tbClientesEnderecosFone.Size = New System.Drawing.Size(80, 20)
        Me.tbClientesEnderecosFone.TabIndex = 15
        Me.tbClientesEnderecosFone.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.btClientesEnderecosPesquisar.Location = New System.Drawing.Point(197, 11)
        Me.btClientesEnderecosPesquisar.Margin = New System.Windows.Forms.Padding(0)
        Me.btClientesEnderecosPesquisar.Name = StringResources.GetCachedString(1277030280)
        Me.btClientesEnderecosPesquisar.TabIndex = 2
        Me.btClientesEnderecosPesquisar.TabStop = False
        Me.tbClientesEnderecosBairro.Location = New System.Drawing.Point(114, 34)
        Me.tbClientesEnderecosBairro.Margin = New System.Windows.Forms.Padding(1)
        Me.tbClientesEnderecosBairro.MaxLength = 40
        Me.tbClientesEnderecosBairro.Name = StringResources.GetCachedString(1276819506)
        Me.tbClientesEnderecosBairro.Size = New System.Drawing.Size(483, 20)
        Me.tbClientesEnderecosBairro.TabIndex = 4
        Me.tbClientesEnderecosDoc.CaracterEspecialPermitir = String.Empty
        Me.tbClientesEnderecosDoc.Location = New System.Drawing.Point(114, 12)
        Me.tbClientesEnderecosDoc.Margin = New System.Windows.Forms.Padding(1)
        Me.tbClientesEnderecosDoc.MaxLength = 10
        Me.tbClientesEnderecosDoc.Name = StringResources.GetCachedString(1276819457)
        Me.tbClientesEnderecosDoc.Size = New System.Drawing.Size(82, 20)
        Me.tbClientesEnderecosDoc.TabIndex = 1
        Me.tbClientesEnderecosDoc.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.Panel3.Controls.Add(Me.btClose)
        Me.Panel3.Controls.Add(Me.btGravar)
        Me.Panel3.Controls.Add(Me.btNovo)
        Me.Panel3.Controls.Add(Me.btExcluir)
        Me.Panel3.Controls.Add(Me.btPrimeiro)
        Me.Panel3.Controls.Add(Me.btAnterior)
        Me.Panel3.Controls.Add(Me.btProximo)
        Me.Panel3.Controls.Add(Me.btUltimo)
        Me.Panel3.Controls.Add(Me.btImprimir)
        Me.Panel3.Controls.Add(Me.btVisImpressao)
        Me.Panel3.Controls.Add(Me.btBloquear)
        Me.Panel3.Controls.Add(Me.Flag)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 360)
        Me.Panel3.Name = StringResources.GetCachedString(1276820286)
        Me.Panel3.Padding = New System.Windows.Forms.Padding(0)
        Me.Panel3.Size = New System.Drawing.Size(607, 42)
        Me.Panel3.TabIndex = 24
        Me.Panel3.TabStop = False
        Me.btClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btClose.Location = New System.Drawing.Point(542, 12)
        Me.btClose.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btClose.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btClose.Name = StringResources.GetCachedString(1276820242)
        Me.btClose.TabIndex = 10
        Me.btGravar.Location = New System.Drawing.Point(416, 12)
        Me.btGravar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btGravar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btGravar.Name = StringResources.GetCachedString(1276820322)
        Me.btGravar.TabIndex = 8
        Me.btNovo.Location = New System.Drawing.Point(353, 12)
        Me.btNovo.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btNovo.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btNovo.Name = StringResources.GetCachedString(1276820338)
        Me.btNovo.TabIndex = 7
        Me.btExcluir.Location = New System.Drawing.Point(479, 12)
        Me.btExcluir.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btExcluir.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btExcluir.Name = StringResources.GetCachedString(1276820348)
        Me.btExcluir.TabIndex = 9
        Me.btPrimeiro.Location = New System.Drawing.Point(6, 12)
        Me.btPrimeiro.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btPrimeiro.Name = StringResources.GetCachedString(1276820301)
        Me.btPrimeiro.TabIndex = 0
        Me.btAnterior.Location = New System.Drawing.Point(33, 12)
        Me.btAnterior.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btAnterior.Name = StringResources.GetCachedString(1276819622)
        Me.btAnterior.TabIndex = 1
        Me.btProximo.Location = New System.Drawing.Point(60, 12)
        Me.btProximo.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btProximo.Name = StringResources.GetCachedString(1276819643)
        Me.btProximo.TabIndex = 2
        Me.btUltimo.Location = New System.Drawing.Point(87, 12)
        Me.btUltimo.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btUltimo.Name = StringResources.GetCachedString(1276819596)
        Me.btUltimo.TabIndex = 3
        Me.btImprimir.Enabled = False
        Me.btImprimir.Location = New System.Drawing.Point(117, 12)
        Me.btImprimir.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btImprimir.Name = StringResources.GetCachedString(1276819681)
        Me.btImprimir.TabIndex = 4
        Me.btVisImpressao.Enabled = False
        Me.btVisImpressao.Location = New System.Drawing.Point(144, 12)
        Me.btVisImpressao.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btVisImpressao.Name = StringResources.GetCachedString(1276819703)
        Me.btVisImpressao.TabIndex = 5
        Me.btBloquear.Appearance = System.Windows.Forms.Appearance.Button
        Me.btBloquear.Location = New System.Drawing.Point(171, 12)
        Me.btBloquear.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btBloquear.Name = StringResources.GetCachedString(1276644096)
        Me.btBloquear.NaoDestacarBloqueado = False
        Me.btBloquear.TabIndex = 6
        Me.btBloquear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Flag.Disabled = False
        Me.Flag.Location = New System.Drawing.Point(198, 12)
        Me.Flag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Flag.Name = StringResources.GetCachedString(1276819657)
        Me.Flag.TabIndex = 27
        Me.Flag.TabStop = False
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(517, 80)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = StringResources.GetCachedString(1277030373)
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = StringResources.GetCachedString(1277030388)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(329, 103)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = StringResources.GetCachedString(1277023686)
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = StringResources.GetCachedString(1276911482)
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 80)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = StringResources.GetCachedString(1277030336)
        Me.Label3.Size = New System.Drawing.Size(108, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = StringResources.GetCachedString(1276911068)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(83, 103)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = StringResources.GetCachedString(1276955311)
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = StringResources.GetCachedString(1276644508)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbClientesEnderecosTipoPessoa.AutoSize = True
        Me.lbClientesEnderecosTipoPessoa.Location = New System.Drawing.Point(319, 80)
        Me.lbClientesEnderecosTipoPessoa.Margin = New System.Windows.Forms.Padding(0)
        Me.lbClientesEnderecosTipoPessoa.Name = StringResources.GetCachedString(1277030361)
        Me.lbClientesEnderecosTipoPessoa.Size = New System.Drawing.Size(74, 13)
        Me.lbClientesEnderecosTipoPessoa.TabIndex = 8
        Me.lbClientesEnderecosTipoPessoa.Text = StringResources.GetCachedString(1277030188)
        Me.lbClientesEnderecosTipoPessoa.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.llClientesEnderecosLocalPesquisar.AutoSize = True
        Me.llClientesEnderecosLocalPesquisar.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.llClientesEnderecosLocalPesquisar.Location = New System.Drawing.Point(15, 126)
        Me.llClientesEnderecosLocalPesquisar.Margin = New System.Windows.Forms.Padding(0)
        Me.llClientesEnderecosLocalPesquisar.Name = StringResources.GetCachedString(1276953644)
        Me.llClientesEnderecosLocalPesquisar.Size = New System.Drawing.Size(96, 13)
        Me.llClientesEnderecosLocalPesquisar.TabIndex = 19
        Me.llClientesEnderecosLocalPesquisar.Text = StringResources.GetCachedString(1277030144)
        Me.llClientesEnderecosLocalPesquisar.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(521, 103)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = StringResources.GetCachedString(1277030174)
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = StringResources.GetCachedString(1277030254)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(56, 37)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = StringResources.GetCachedString(1276819582)
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = StringResources.GetCachedString(1276819533)
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(71, 15)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = StringResources.GetCachedString(1276819549)
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = StringResources.GetCachedString(1276778758)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(6, 147)
        Me.TabControl1.Name = StringResources.GetCachedString(1277030265)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(595, 209)
        Me.TabControl1.TabIndex = 23
        Me.TabPage1.Controls.Add(Me.tbClientesEnderecosComplemento)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = StringResources.GetCachedString(1277030217)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(587, 183)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = StringResources.GetCachedString(1276672639)
        Me.tbClientesEnderecosComplemento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbClientesEnderecosComplemento.Location = New System.Drawing.Point(3, 3)
        Me.tbClientesEnderecosComplemento.Margin = New System.Windows.Forms.Padding(1)
        Me.tbClientesEnderecosComplemento.MaxLength = 0
        Me.tbClientesEnderecosComplemento.Multiline = True
        Me.tbClientesEnderecosComplemento.Name = StringResources.GetCachedString(1276820269)
        Me.tbClientesEnderecosComplemento.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbClientesEnderecosComplemento.Size = New System.Drawing.Size(581, 177)
        Me.tbClientesEnderecosComplemento.TabIndex = 0
        Me.TabPage2.Controls.Add(Me.FlexGrid1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = StringResources.GetCachedString(1277030232)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(587, 183)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = StringResources.GetCachedString(1277029545)
        Me.FlexGrid1.AllowMoveRows = False
        Me.FlexGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexGrid1.Location = New System.Drawing.Point(3, 3)
        Me.FlexGrid1.Name = StringResources.GetCachedString(1277029504)
        Me.FlexGrid1.ShowLineNumbers = True
        Me.FlexGrid1.Size = New System.Drawing.Size(581, 177)
        Me.FlexGrid1.TabIndex = 27
        Me.ClientSize = New System.Drawing.Size(607, 402)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GetSearchTypeCombo)
        Me.Controls.Add(Me.cbClientesEnderecosTipo)
        Me.Controls.Add(Me.cbClientesEnderecosTipoPessoaFisicaJuridica)
        Me.Controls.Add(Me.tbClientesEnderecosUF)
        Me.Controls.Add(Me.cbClientesEnderecosFoneDDD)
        Me.Controls.Add(Me.tbClientesEnderecosCEP)
        Me.Controls.Add(Me.btClientesEnderecosLocalPesquisar)
        Me.Controls.Add(Me.tbClientesEnderecosLocal)
        Me.Controls.Add(Me.tbClientesEnderecosNumero)
        Me.Controls.Add(Me.tbClientesEnderecosFone)
        Me.Controls.Add(Me.btClientesEnderecosPesquisar)
        Me.Controls.Add(Me.tbClientesEnderecosBairro)
        Me.Controls.Add(Me.tbClientesEnderecosDoc)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbClientesEnderecosTipoPessoa)
        Me.Controls.Add(Me.llClientesEnderecosLocalPesquisar)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ckClientesEnderecosInativo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1277029527)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277029622)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.Flag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.FlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
