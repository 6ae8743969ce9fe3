<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditorForm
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

    Public ToolTipHelp As System.Windows.Forms.ToolTip
    Friend WithEvents AutoCodeCheck As NORRARA.Visual.CheckBox
    Friend WithEvents DisplayCode As System.Windows.Forms.TextBox
    Friend WithEvents TagBox As System.Windows.Forms.TextBox
    Friend WithEvents TabDetail As System.Windows.Forms.TabPage
    Friend WithEvents TipoDetailBox As System.Windows.Forms.TextBox
    Friend WithEvents TipoCombo As System.Windows.Forms.ComboBox
    Friend WithEvents TipoLink As NORRARA.Visual.LinkLabel
    Friend WithEvents LblTipo As System.Windows.Forms.Label
    Friend WithEvents GroupTipo As System.Windows.Forms.GroupBox
    Friend WithEvents TabObservacao As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents ContaTagBox As System.Windows.Forms.TextBox
    Friend WithEvents RbSim As System.Windows.Forms.RadioButton
    Friend WithEvents RbNao As System.Windows.Forms.RadioButton
    Friend WithEvents CodigoBox As NORRARA.Visual.TextBox
    Friend WithEvents CodigoPessoaBox As NORRARA.Visual.TextBox
    Friend WithEvents SearchPessoaButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents PessoaNomeBox As System.Windows.Forms.TextBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PrevButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockCheck As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents GroupButtons As System.Windows.Forms.GroupBox
    Friend WithEvents SearchTipoButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescricaoBox As System.Windows.Forms.TextBox
    Friend WithEvents CodigoTipoBox As NORRARA.Visual.TextBox
    Friend WithEvents DataPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblData As System.Windows.Forms.Label
    Friend WithEvents LblDescricao As System.Windows.Forms.Label
    Friend WithEvents LblCodigo As System.Windows.Forms.Label
    Friend WithEvents ContaLink As NORRARA.Visual.LinkLabel
    Friend WithEvents LblDataCadastro As System.Windows.Forms.Label
    Friend WithEvents LblConta As System.Windows.Forms.Label
    Friend WithEvents LblSeq As System.Windows.Forms.Label
    Friend WithEvents SaldoBox As System.Windows.Forms.TextBox
    Friend WithEvents SearchContaButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ContaBox As NORRARA.Visual.TextBox
    Friend WithEvents ContaLinkRef As NORRARA.Visual.LinkLabel
    Friend WithEvents MenuButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditorForm))
        Me.ToolTipHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuButton = New System.Windows.Forms.Button()
        Me.AutoCodeCheck = New NORRARA.Visual.CheckBox()
        Me.DisplayCode = New System.Windows.Forms.TextBox()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.TabDetail = New System.Windows.Forms.TabPage()
        Me.TagBox = New System.Windows.Forms.TextBox()
        Me.TabObservacao = New System.Windows.Forms.TabPage()
        Me.GroupTipo = New System.Windows.Forms.GroupBox()
        Me.TipoDetailBox = New System.Windows.Forms.TextBox()
        Me.TipoCombo = New System.Windows.Forms.ComboBox()
        Me.TipoLink = New NORRARA.Visual.LinkLabel()
        Me.LblTipo = New System.Windows.Forms.Label()
        Me.ContaTagBox = New System.Windows.Forms.TextBox()
        Me.RbSim = New System.Windows.Forms.RadioButton()
        Me.RbNao = New System.Windows.Forms.RadioButton()
        Me.CodigoBox = New NORRARA.Visual.TextBox()
        Me.CodigoPessoaBox = New NORRARA.Visual.TextBox()
        Me.SearchPessoaButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.PessoaNomeBox = New System.Windows.Forms.TextBox()
        Me.GroupButtons = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PrevButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockCheck = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.SearchTipoButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DescricaoBox = New System.Windows.Forms.TextBox()
        Me.CodigoTipoBox = New NORRARA.Visual.TextBox()
        Me.DataPicker = New System.Windows.Forms.DateTimePicker()
        Me.LblData = New System.Windows.Forms.Label()
        Me.LblDescricao = New System.Windows.Forms.Label()
        Me.LblCodigo = New System.Windows.Forms.Label()
        Me.ContaLink = New NORRARA.Visual.LinkLabel()
        Me.LblDataCadastro = New System.Windows.Forms.Label()
        Me.LblConta = New System.Windows.Forms.Label()
        Me.LblSeq = New System.Windows.Forms.Label()
        Me.SaldoBox = New System.Windows.Forms.TextBox()
        Me.SearchContaButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ContaBox = New NORRARA.Visual.TextBox()
        Me.ContaLinkRef = New NORRARA.Visual.LinkLabel()
        Me.MainTabs.SuspendLayout()
        Me.TabDetail.SuspendLayout()
        Me.TabObservacao.SuspendLayout()
        Me.GroupTipo.SuspendLayout()
        Me.GroupButtons.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuButton
        '
        Me.MenuButton.AutoSize = True
        Me.MenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MenuButton.Location = New System.Drawing.Point(228, 12)
        Me.MenuButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.MenuButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.MenuButton.Name = StringResources.GetCachedString(1276942837)
        Me.MenuButton.Size = New System.Drawing.Size(62, 24)
        Me.MenuButton.TabIndex = 7
        Me.MenuButton.TabStop = False
        Me.MenuButton.Text = StringResources.GetCachedString(1276942788)
        '
        'AutoCodeCheck
        '
        Me.AutoCodeCheck.AutoSize = True
        Me.AutoCodeCheck.Location = New System.Drawing.Point(209, 35)
        Me.AutoCodeCheck.Name = StringResources.GetCachedString(1275594794)
        Me.AutoCodeCheck.Size = New System.Drawing.Size(131, 17)
        Me.AutoCodeCheck.TabIndex = 5
        Me.AutoCodeCheck.Text = StringResources.GetCachedString(1275594752)
        '
        'DisplayCode
        '
        Me.DisplayCode.Location = New System.Drawing.Point(489, 32)
        Me.DisplayCode.Margin = New System.Windows.Forms.Padding(1)
        Me.DisplayCode.MaxLength = 10
        Me.DisplayCode.Name = StringResources.GetCachedString(1275594781)
        Me.DisplayCode.ReadOnly = True
        Me.DisplayCode.Size = New System.Drawing.Size(82, 20)
        Me.DisplayCode.TabIndex = 7
        Me.DisplayCode.TabStop = False
        Me.DisplayCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.TabDetail)
        Me.MainTabs.Controls.Add(Me.TabObservacao)
        Me.MainTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabs.Location = New System.Drawing.Point(6, 143)
        Me.MainTabs.Name = StringResources.GetCachedString(1276515569)
        Me.MainTabs.SelectedIndex = 1
        Me.MainTabs.Size = New System.Drawing.Size(569, 169)
        Me.MainTabs.TabIndex = 24
        '
        'TabDetail
        '
        Me.TabDetail.Controls.Add(Me.TagBox)
        Me.TabDetail.Location = New System.Drawing.Point(4, 22)
        Me.TabDetail.Name = StringResources.GetCachedString(1276515520)
        Me.TabDetail.Size = New System.Drawing.Size(561, 143)
        Me.TabDetail.TabIndex = 0
        Me.TabDetail.Text = StringResources.GetCachedString(1276672639)
        '
        'TagBox
        '
        Me.TagBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TagBox.Location = New System.Drawing.Point(0, 0)
        Me.TagBox.MaxLength = 0
        Me.TagBox.Multiline = True
        Me.TagBox.Name = StringResources.GetCachedString(1276820269)
        Me.TagBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TagBox.Size = New System.Drawing.Size(561, 143)
        Me.TagBox.TabIndex = 13
        '
        'TabObservacao
        '
        Me.TabObservacao.Controls.Add(Me.GroupTipo)
        Me.TabObservacao.Location = New System.Drawing.Point(4, 22)
        Me.TabObservacao.Name = StringResources.GetCachedString(1276515545)
        Me.TabObservacao.Size = New System.Drawing.Size(561, 143)
        Me.TabObservacao.TabIndex = 1
        Me.TabObservacao.Text = StringResources.GetCachedString(1276650324)
        '
        'GroupTipo
        '
        Me.GroupTipo.Controls.Add(Me.TipoDetailBox)
        Me.GroupTipo.Controls.Add(Me.TipoCombo)
        Me.GroupTipo.Controls.Add(Me.TipoLink)
        Me.GroupTipo.Controls.Add(Me.LblTipo)
        Me.GroupTipo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupTipo.Location = New System.Drawing.Point(0, 0)
        Me.GroupTipo.Name = StringResources.GetCachedString(1277078834)
        Me.GroupTipo.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupTipo.Size = New System.Drawing.Size(561, 143)
        Me.GroupTipo.TabIndex = 14
        Me.GroupTipo.TabStop = False
        '
        'TipoDetailBox
        '
        Me.TipoDetailBox.Location = New System.Drawing.Point(117, 36)
        Me.TipoDetailBox.MaxLength = 0
        Me.TipoDetailBox.Multiline = True
        Me.TipoDetailBox.Name = StringResources.GetCachedString(1276515382)
        Me.TipoDetailBox.ReadOnly = True
        Me.TipoDetailBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TipoDetailBox.Size = New System.Drawing.Size(438, 92)
        Me.TipoDetailBox.TabIndex = 16
        Me.TipoDetailBox.TabStop = False
        '
        'TipoCombo
        '
        Me.TipoCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoCombo.Enabled = False
        Me.TipoCombo.Location = New System.Drawing.Point(117, 12)
        Me.TipoCombo.Name = StringResources.GetCachedString(1276515396)
        Me.TipoCombo.Size = New System.Drawing.Size(438, 21)
        Me.TipoCombo.TabIndex = 15
        '
        'TipoLink
        '
        Me.TipoLink.AutoSize = True
        Me.TipoLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.TipoLink.Location = New System.Drawing.Point(65, 39)
        Me.TipoLink.Margin = New System.Windows.Forms.Padding(0)
        Me.TipoLink.Name = StringResources.GetCachedString(1276515446)
        Me.TipoLink.Size = New System.Drawing.Size(49, 13)
        Me.TipoLink.TabIndex = 37
        Me.TipoLink.Text = StringResources.GetCachedString(1276685424)
        Me.TipoLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTipo
        '
        Me.LblTipo.AutoSize = True
        Me.LblTipo.Location = New System.Drawing.Point(4, 15)
        Me.LblTipo.Margin = New System.Windows.Forms.Padding(0)
        Me.LblTipo.Name = StringResources.GetCachedString(1276515332)
        Me.LblTipo.Size = New System.Drawing.Size(110, 13)
        Me.LblTipo.TabIndex = 35
        Me.LblTipo.Text = StringResources.GetCachedString(1276515352)
        Me.LblTipo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ContaTagBox
        '
        Me.ContaTagBox.Location = New System.Drawing.Point(207, 98)
        Me.ContaTagBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContaTagBox.MaxLength = 0
        Me.ContaTagBox.Name = StringResources.GetCachedString(1277092136)
        Me.ContaTagBox.ReadOnly = True
        Me.ContaTagBox.Size = New System.Drawing.Size(46, 20)
        Me.ContaTagBox.TabIndex = 16
        Me.ContaTagBox.TabStop = False
        '
        'RbSim
        '
        Me.RbSim.AutoSize = True
        Me.RbSim.Location = New System.Drawing.Point(509, 99)
        Me.RbSim.Name = StringResources.GetCachedString(1275594871)
        Me.RbSim.Size = New System.Drawing.Size(62, 17)
        Me.RbSim.TabIndex = 19
        Me.RbSim.TabStop = True
        Me.RbSim.Text = StringResources.GetCachedString(1276516174)
        Me.RbSim.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RbNao
        '
        Me.RbNao.AutoSize = True
        Me.RbNao.Checked = True
        Me.RbNao.Location = New System.Drawing.Point(449, 99)
        Me.RbNao.Name = StringResources.GetCachedString(1275594833)
        Me.RbNao.Size = New System.Drawing.Size(54, 17)
        Me.RbNao.TabIndex = 18
        Me.RbNao.TabStop = True
        Me.RbNao.Text = StringResources.GetCachedString(1276516196)
        Me.RbNao.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CodigoBox
        '
        Me.CodigoBox.CaracterEspecialPermitir = ""
        Me.CodigoBox.Location = New System.Drawing.Point(123, 98)
        Me.CodigoBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodigoBox.MaxLength = 10
        Me.CodigoBox.Name = StringResources.GetCachedString(1277092153)
        Me.CodigoBox.Size = New System.Drawing.Size(82, 20)
        Me.CodigoBox.TabIndex = 15
        Me.CodigoBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'CodigoPessoaBox
        '
        Me.CodigoPessoaBox.CaracterEspecialPermitir = ""
        Me.CodigoPessoaBox.Location = New System.Drawing.Point(123, 76)
        Me.CodigoPessoaBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodigoPessoaBox.MaxLength = 13
        Me.CodigoPessoaBox.Name = StringResources.GetCachedString(1276953846)
        Me.CodigoPessoaBox.Size = New System.Drawing.Size(130, 20)
        Me.CodigoPessoaBox.TabIndex = 11
        Me.CodigoPessoaBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'SearchPessoaButton
        '
        Me.SearchPessoaButton.Location = New System.Drawing.Point(254, 75)
        Me.SearchPessoaButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchPessoaButton.Name = StringResources.GetCachedString(1276953756)
        Me.SearchPessoaButton.TabIndex = 12
        Me.SearchPessoaButton.TabStop = False
        '
        'PessoaNomeBox
        '
        Me.PessoaNomeBox.Location = New System.Drawing.Point(276, 76)
        Me.PessoaNomeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PessoaNomeBox.MaxLength = 0
        Me.PessoaNomeBox.Name = StringResources.GetCachedString(1276953739)
        Me.PessoaNomeBox.ReadOnly = True
        Me.PessoaNomeBox.Size = New System.Drawing.Size(295, 20)
        Me.PessoaNomeBox.TabIndex = 13
        Me.PessoaNomeBox.TabStop = False
        '
        'GroupButtons
        '
        Me.GroupButtons.Controls.Add(Me.MenuButton)
        Me.GroupButtons.Controls.Add(Me.CloseButton)
        Me.GroupButtons.Controls.Add(Me.SaveButton)
        Me.GroupButtons.Controls.Add(Me.NewButton)
        Me.GroupButtons.Controls.Add(Me.DeleteButton)
        Me.GroupButtons.Controls.Add(Me.FirstButton)
        Me.GroupButtons.Controls.Add(Me.PrevButton)
        Me.GroupButtons.Controls.Add(Me.NextButton)
        Me.GroupButtons.Controls.Add(Me.LastButton)
        Me.GroupButtons.Controls.Add(Me.PrintButton)
        Me.GroupButtons.Controls.Add(Me.PreviewButton)
        Me.GroupButtons.Controls.Add(Me.LockCheck)
        Me.GroupButtons.Controls.Add(Me.StatusFlag)
        Me.GroupButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupButtons.Location = New System.Drawing.Point(0, 310)
        Me.GroupButtons.Name = StringResources.GetCachedString(1276820286)
        Me.GroupButtons.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupButtons.Size = New System.Drawing.Size(580, 42)
        Me.GroupButtons.TabIndex = 25
        Me.GroupButtons.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(515, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 11
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(389, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 9
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(326, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 8
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(452, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 10
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'PrevButton
        '
        Me.PrevButton.Location = New System.Drawing.Point(33, 12)
        Me.PrevButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrevButton.Name = StringResources.GetCachedString(1276819622)
        Me.PrevButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PreviewButton.TabIndex = 5
        '
        'LockCheck
        '
        Me.LockCheck.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockCheck.Location = New System.Drawing.Point(171, 12)
        Me.LockCheck.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockCheck.Name = StringResources.GetCachedString(1276644096)
        Me.LockCheck.NaoDestacarBloqueado = False
        Me.LockCheck.TabIndex = 6
        Me.LockCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 29
        Me.StatusFlag.TabStop = False
        '
        'SearchTipoButton
        '
        Me.SearchTipoButton.Location = New System.Drawing.Point(206, 9)
        Me.SearchTipoButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchTipoButton.Name = StringResources.GetCachedString(1275595181)
        Me.SearchTipoButton.TabIndex = 2
        Me.SearchTipoButton.TabStop = False
        '
        'DescricaoBox
        '
        Me.DescricaoBox.Location = New System.Drawing.Point(123, 54)
        Me.DescricaoBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescricaoBox.MaxLength = 80
        Me.DescricaoBox.Name = StringResources.GetCachedString(1276819506)
        Me.DescricaoBox.Size = New System.Drawing.Size(448, 20)
        Me.DescricaoBox.TabIndex = 9
        '
        'CodigoTipoBox
        '
        Me.CodigoTipoBox.CaracterEspecialPermitir = ""
        Me.CodigoTipoBox.Location = New System.Drawing.Point(123, 10)
        Me.CodigoTipoBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodigoTipoBox.MaxLength = 10
        Me.CodigoTipoBox.Name = StringResources.GetCachedString(1276819457)
        Me.CodigoTipoBox.Size = New System.Drawing.Size(82, 20)
        Me.CodigoTipoBox.TabIndex = 1
        Me.CodigoTipoBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'DataPicker
        '
        Me.DataPicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DataPicker.Location = New System.Drawing.Point(123, 32)
        Me.DataPicker.Margin = New System.Windows.Forms.Padding(1)
        Me.DataPicker.Name = StringResources.GetCachedString(1276515460)
        Me.DataPicker.Size = New System.Drawing.Size(82, 20)
        Me.DataPicker.TabIndex = 4
        '
        'LblData
        '
        Me.LblData.AutoSize = True
        Me.LblData.Location = New System.Drawing.Point(414, 35)
        Me.LblData.Margin = New System.Windows.Forms.Padding(0)
        Me.LblData.Name = StringResources.GetCachedString(1275595141)
        Me.LblData.Size = New System.Drawing.Size(74, 13)
        Me.LblData.TabIndex = 6
        Me.LblData.Text = StringResources.GetCachedString(1275595167)
        Me.LblData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblDescricao
        '
        Me.LblDescricao.AutoSize = True
        Me.LblDescricao.Location = New System.Drawing.Point(348, 101)
        Me.LblDescricao.Margin = New System.Windows.Forms.Padding(0)
        Me.LblDescricao.Name = StringResources.GetCachedString(1276515730)
        Me.LblDescricao.Size = New System.Drawing.Size(98, 13)
        Me.LblDescricao.TabIndex = 17
        Me.LblDescricao.Text = StringResources.GetCachedString(1276515813)
        Me.LblDescricao.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCodigo
        '
        Me.LblCodigo.AutoSize = True
        Me.LblCodigo.Location = New System.Drawing.Point(58, 101)
        Me.LblCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.LblCodigo.Name = StringResources.GetCachedString(1277095585)
        Me.LblCodigo.Size = New System.Drawing.Size(62, 13)
        Me.LblCodigo.TabIndex = 14
        Me.LblCodigo.Text = StringResources.GetCachedString(1276847112)
        Me.LblCodigo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ContaLink
        '
        Me.ContaLink.AutoSize = True
        Me.ContaLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ContaLink.Location = New System.Drawing.Point(76, 79)
        Me.ContaLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ContaLink.Name = StringResources.GetCachedString(1276953644)
        Me.ContaLink.Size = New System.Drawing.Size(44, 13)
        Me.ContaLink.TabIndex = 10
        Me.ContaLink.Text = StringResources.GetCachedString(1276684478)
        Me.ContaLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblDataCadastro
        '
        Me.LblDataCadastro.AutoSize = True
        Me.LblDataCadastro.Location = New System.Drawing.Point(20, 35)
        Me.LblDataCadastro.Margin = New System.Windows.Forms.Padding(0)
        Me.LblDataCadastro.Name = StringResources.GetCachedString(1276515837)
        Me.LblDataCadastro.Size = New System.Drawing.Size(100, 13)
        Me.LblDataCadastro.TabIndex = 3
        Me.LblDataCadastro.Text = StringResources.GetCachedString(1276515796)
        Me.LblDataCadastro.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblConta
        '
        Me.LblConta.AutoSize = True
        Me.LblConta.Location = New System.Drawing.Point(22, 57)
        Me.LblConta.Margin = New System.Windows.Forms.Padding(0)
        Me.LblConta.Name = StringResources.GetCachedString(1276819582)
        Me.LblConta.Size = New System.Drawing.Size(98, 13)
        Me.LblConta.TabIndex = 8
        Me.LblConta.Text = StringResources.GetCachedString(1275595251)
        Me.LblConta.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblSeq
        '
        Me.LblSeq.AutoSize = True
        Me.LblSeq.Location = New System.Drawing.Point(80, 13)
        Me.LblSeq.Margin = New System.Windows.Forms.Padding(0)
        Me.LblSeq.Name = StringResources.GetCachedString(1276819549)
        Me.LblSeq.Size = New System.Drawing.Size(40, 13)
        Me.LblSeq.TabIndex = 0
        Me.LblSeq.Text = StringResources.GetCachedString(1276778758)
        Me.LblSeq.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SaldoBox
        '
        Me.SaldoBox.Location = New System.Drawing.Point(228, 120)
        Me.SaldoBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SaldoBox.MaxLength = 0
        Me.SaldoBox.Name = StringResources.GetCachedString(1277009156)
        Me.SaldoBox.ReadOnly = True
        Me.SaldoBox.Size = New System.Drawing.Size(343, 20)
        Me.SaldoBox.TabIndex = 23
        Me.SaldoBox.TabStop = False
        '
        'SearchContaButton
        '
        Me.SearchContaButton.Location = New System.Drawing.Point(206, 119)
        Me.SearchContaButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchContaButton.Name = StringResources.GetCachedString(1277009179)
        Me.SearchContaButton.TabIndex = 22
        Me.SearchContaButton.TabStop = False
        '
        'ContaBox
        '
        Me.ContaBox.CaracterEspecialPermitir = ""
        Me.ContaBox.Location = New System.Drawing.Point(123, 120)
        Me.ContaBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContaBox.MaxLength = 10
        Me.ContaBox.Name = StringResources.GetCachedString(1277009262)
        Me.ContaBox.Size = New System.Drawing.Size(82, 20)
        Me.ContaBox.TabIndex = 21
        Me.ContaBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ContaLinkRef
        '
        Me.ContaLinkRef.AutoSize = True
        Me.ContaLinkRef.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ContaLinkRef.Location = New System.Drawing.Point(85, 123)
        Me.ContaLinkRef.Margin = New System.Windows.Forms.Padding(0)
        Me.ContaLinkRef.Name = StringResources.GetCachedString(1277009273)
        Me.ContaLinkRef.Size = New System.Drawing.Size(35, 13)
        Me.ContaLinkRef.TabIndex = 20
        Me.ContaLinkRef.Text = StringResources.GetCachedString(1276694838)
        Me.ContaLinkRef.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordEditorForm
        '
        Me.ClientSize = New System.Drawing.Size(580, 352)
        Me.Controls.Add(Me.SaldoBox)
        Me.Controls.Add(Me.SearchContaButton)
        Me.Controls.Add(Me.ContaBox)
        Me.Controls.Add(Me.ContaLinkRef)
        Me.Controls.Add(Me.AutoCodeCheck)
        Me.Controls.Add(Me.DisplayCode)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.ContaTagBox)
        Me.Controls.Add(Me.RbSim)
        Me.Controls.Add(Me.RbNao)
        Me.Controls.Add(Me.CodigoBox)
        Me.Controls.Add(Me.CodigoPessoaBox)
        Me.Controls.Add(Me.SearchPessoaButton)
        Me.Controls.Add(Me.PessoaNomeBox)
        Me.Controls.Add(Me.GroupButtons)
        Me.Controls.Add(Me.SearchTipoButton)
        Me.Controls.Add(Me.DescricaoBox)
        Me.Controls.Add(Me.CodigoTipoBox)
        Me.Controls.Add(Me.DataPicker)
        Me.Controls.Add(Me.LblData)
        Me.Controls.Add(Me.LblDescricao)
        Me.Controls.Add(Me.LblCodigo)
        Me.Controls.Add(Me.ContaLink)
        Me.Controls.Add(Me.LblDataCadastro)
        Me.Controls.Add(Me.LblConta)
        Me.Controls.Add(Me.LblSeq)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1275595208)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275595046)
        Me.MainTabs.ResumeLayout(False)
        Me.TabDetail.ResumeLayout(False)
        Me.TabDetail.PerformLayout()
        Me.TabObservacao.ResumeLayout(False)
        Me.GroupTipo.ResumeLayout(False)
        Me.GroupTipo.PerformLayout()
        Me.GroupButtons.ResumeLayout(False)
        Me.GroupButtons.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
