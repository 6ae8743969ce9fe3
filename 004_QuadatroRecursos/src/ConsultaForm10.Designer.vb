<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaForm10
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formuláro para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaForm10))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BotaoVisualizar = New NORRARA.Visual.ButtonVisualizar()
        Me.CampoBusca = New NORRARA.Visual.TextBox()
        Me.BotaoPesqRapida = New NORRARA.Visual.ButtonPesqRapida()
        Me.CampoDescricao = New System.Windows.Forms.TextBox()
        Me.ComboSituacao = New System.Windows.Forms.ComboBox()
        Me.ListaItens = New NORRARA.Visual.ListView()
        Me.ColunaTexto = New System.Windows.Forms.ColumnHeader()
        Me.GradeResultados = New NORRARA.Visual.FlexGrid()
        Me.RotuloMensagem = New System.Windows.Forms.Label()
        Me.PainelBotoes = New System.Windows.Forms.GroupBox()
        Me.BotaoConsultar = New NORRARA.Visual.ButtonConsultar()
        Me.BotaoFechar = New NORRARA.Visual.ButtonFechar()
        Me.LinkSelecionar = New NORRARA.Visual.LinkLabel()
        Me.RotuloLista = New System.Windows.Forms.Label()
        Me.RotuloComboSituacao = New System.Windows.Forms.Label()
        Me.RotuloTipo = New System.Windows.Forms.Label()
        Me.ComboTipo = New System.Windows.Forms.ComboBox()
        Me.RotuloOrdem = New System.Windows.Forms.Label()
        Me.ComboOrdem = New System.Windows.Forms.ComboBox()
        CType(Me.GradeResultados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PainelBotoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'BotaoVisualizar
        '
        Me.BotaoVisualizar.Location = New System.Drawing.Point(564, 12)
        Me.BotaoVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BotaoVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BotaoVisualizar.Name = StringResources.GetCachedString(1276826238)
        Me.BotaoVisualizar.TabIndex = 1
        '
        'CampoBusca
        '
        Me.CampoBusca.CaracterEspecialPermitir = ""
        Me.CampoBusca.Location = New System.Drawing.Point(99, 122)
        Me.CampoBusca.Margin = New System.Windows.Forms.Padding(1)
        Me.CampoBusca.MaxLength = 13
        Me.CampoBusca.Name = StringResources.GetCachedString(1276953846)
        Me.CampoBusca.Size = New System.Drawing.Size(103, 20)
        Me.CampoBusca.TabIndex = 5
        Me.CampoBusca.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'BotaoPesqRapida
        '
        Me.BotaoPesqRapida.Location = New System.Drawing.Point(203, 121)
        Me.BotaoPesqRapida.Margin = New System.Windows.Forms.Padding(0)
        Me.BotaoPesqRapida.Name = StringResources.GetCachedString(1276953756)
        Me.BotaoPesqRapida.TabIndex = 6
        Me.BotaoPesqRapida.TabStop = False
        '
        'CampoDescricao
        '
        Me.CampoDescricao.Location = New System.Drawing.Point(225, 122)
        Me.CampoDescricao.Margin = New System.Windows.Forms.Padding(1)
        Me.CampoDescricao.MaxLength = 0
        Me.CampoDescricao.Name = StringResources.GetCachedString(1276953739)
        Me.CampoDescricao.ReadOnly = True
        Me.CampoDescricao.Size = New System.Drawing.Size(331, 20)
        Me.CampoDescricao.TabIndex = 7
        Me.CampoDescricao.TabStop = False
        '
        'ComboSituacao
        '
        Me.ComboSituacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSituacao.Location = New System.Drawing.Point(99, 12)
        Me.ComboSituacao.Name = StringResources.GetCachedString(1276826195)
        Me.ComboSituacao.Size = New System.Drawing.Size(583, 21)
        Me.ComboSituacao.TabIndex = 1
        '
        'ListaItens
        '
        Me.ListaItens.CheckBoxes = True
        Me.ListaItens.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColunaTexto})
        Me.ListaItens.FullRowSelect = True
        Me.ListaItens.Location = New System.Drawing.Point(99, 36)
        Me.ListaItens.Name = StringResources.GetCachedString(1276826507)
        Me.ListaItens.Size = New System.Drawing.Size(583, 82)
        Me.ListaItens.TabIndex = 3
        Me.ListaItens.View = System.Windows.Forms.View.Details
        '
        'ColunaTexto
        '
        Me.ColunaTexto.Text = StringResources.GetCachedString(1276826526)
        Me.ColunaTexto.Width = 353
        '
        'GradeResultados
        '
        Me.GradeResultados.AllowMoveRows = False
        Me.GradeResultados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradeResultados.Location = New System.Drawing.Point(6, 192)
        Me.GradeResultados.Name = StringResources.GetCachedString(1276644680)
        Me.GradeResultados.ShowLineNumbers = True
        Me.GradeResultados.Size = New System.Drawing.Size(682, 238)
        Me.GradeResultados.TabIndex = 12
        '
        'RotuloMensagem
        '
        Me.RotuloMensagem.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RotuloMensagem.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RotuloMensagem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.RotuloMensagem.Location = New System.Drawing.Point(141, 296)
        Me.RotuloMensagem.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloMensagem.Name = StringResources.GetCachedString(1276644651)
        Me.RotuloMensagem.Size = New System.Drawing.Size(412, 31)
        Me.RotuloMensagem.TabIndex = 13
        Me.RotuloMensagem.Text = StringResources.GetCachedString(1276826572)
        Me.RotuloMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PainelBotoes
        '
        Me.PainelBotoes.Controls.Add(Me.BotaoVisualizar)
        Me.PainelBotoes.Controls.Add(Me.BotaoConsultar)
        Me.PainelBotoes.Controls.Add(Me.BotaoFechar)
        Me.PainelBotoes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PainelBotoes.Location = New System.Drawing.Point(0, 433)
        Me.PainelBotoes.Name = StringResources.GetCachedString(1276820286)
        Me.PainelBotoes.Padding = New System.Windows.Forms.Padding(0)
        Me.PainelBotoes.Size = New System.Drawing.Size(694, 42)
        Me.PainelBotoes.TabIndex = 14
        Me.PainelBotoes.TabStop = False
        '
        'BotaoConsultar
        '
        Me.BotaoConsultar.Location = New System.Drawing.Point(500, 12)
        Me.BotaoConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BotaoConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BotaoConsultar.Name = StringResources.GetCachedString(1276644028)
        Me.BotaoConsultar.TabIndex = 0
        '
        'BotaoFechar
        '
        Me.BotaoFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BotaoFechar.Location = New System.Drawing.Point(628, 12)
        Me.BotaoFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BotaoFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BotaoFechar.Name = StringResources.GetCachedString(1276820242)
        Me.BotaoFechar.TabIndex = 2
        '
        'LinkSelecionar
        '
        Me.LinkSelecionar.AutoSize = True
        Me.LinkSelecionar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkSelecionar.Location = New System.Drawing.Point(12, 125)
        Me.LinkSelecionar.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkSelecionar.Name = StringResources.GetCachedString(1276953644)
        Me.LinkSelecionar.Size = New System.Drawing.Size(85, 13)
        Me.LinkSelecionar.TabIndex = 4
        Me.LinkSelecionar.Text = StringResources.GetCachedString(1276847158)
        Me.LinkSelecionar.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloLista
        '
        Me.RotuloLista.AutoSize = True
        Me.RotuloLista.Location = New System.Drawing.Point(32, 36)
        Me.RotuloLista.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloLista.Name = StringResources.GetCachedString(1276826385)
        Me.RotuloLista.Size = New System.Drawing.Size(64, 13)
        Me.RotuloLista.TabIndex = 2
        Me.RotuloLista.Text = StringResources.GetCachedString(1276826466)
        Me.RotuloLista.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloComboSituacao
        '
        Me.RotuloComboSituacao.AutoSize = True
        Me.RotuloComboSituacao.Location = New System.Drawing.Point(48, 15)
        Me.RotuloComboSituacao.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloComboSituacao.Name = StringResources.GetCachedString(1276826481)
        Me.RotuloComboSituacao.Size = New System.Drawing.Size(48, 13)
        Me.RotuloComboSituacao.TabIndex = 0
        Me.RotuloComboSituacao.Text = StringResources.GetCachedString(1276826439)
        Me.RotuloComboSituacao.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RotuloTipo
        '
        Me.RotuloTipo.AutoSize = True
        Me.RotuloTipo.Location = New System.Drawing.Point(9, 147)
        Me.RotuloTipo.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloTipo.Name = StringResources.GetCachedString(1276632164)
        Me.RotuloTipo.Size = New System.Drawing.Size(87, 13)
        Me.RotuloTipo.TabIndex = 8
        Me.RotuloTipo.Text = StringResources.GetCachedString(1276632185)
        Me.RotuloTipo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComboTipo
        '
        Me.ComboTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTipo.FormattingEnabled = True
        Me.ComboTipo.Location = New System.Drawing.Point(99, 144)
        Me.ComboTipo.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboTipo.Name = StringResources.GetCachedString(1276632147)
        Me.ComboTipo.Size = New System.Drawing.Size(221, 21)
        Me.ComboTipo.TabIndex = 9
        '
        'RotuloOrdem
        '
        Me.RotuloOrdem.AutoSize = True
        Me.RotuloOrdem.Location = New System.Drawing.Point(4, 170)
        Me.RotuloOrdem.Margin = New System.Windows.Forms.Padding(0)
        Me.RotuloOrdem.Name = StringResources.GetCachedString(1275626924)
        Me.RotuloOrdem.Size = New System.Drawing.Size(94, 13)
        Me.RotuloOrdem.TabIndex = 10
        Me.RotuloOrdem.Text = StringResources.GetCachedString(1275626887)
        Me.RotuloOrdem.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComboOrdem
        '
        Me.ComboOrdem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboOrdem.FormattingEnabled = True
        Me.ComboOrdem.Location = New System.Drawing.Point(99, 167)
        Me.ComboOrdem.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboOrdem.Name = StringResources.GetCachedString(1275626911)
        Me.ComboOrdem.Size = New System.Drawing.Size(221, 21)
        Me.ComboOrdem.TabIndex = 11
        '
        'ConsultaForm10
        '
        Me.AcceptButton = Me.BotaoConsultar
        Me.CancelButton = Me.BotaoFechar
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.RotuloOrdem)
        Me.Controls.Add(Me.ComboOrdem)
        Me.Controls.Add(Me.RotuloTipo)
        Me.Controls.Add(Me.ComboTipo)
        Me.Controls.Add(Me.RotuloMensagem)
        Me.Controls.Add(Me.GradeResultados)
        Me.Controls.Add(Me.CampoBusca)
        Me.Controls.Add(Me.BotaoPesqRapida)
        Me.Controls.Add(Me.CampoDescricao)
        Me.Controls.Add(Me.ComboSituacao)
        Me.Controls.Add(Me.ListaItens)
        Me.Controls.Add(Me.PainelBotoes)
        Me.Controls.Add(Me.LinkSelecionar)
        Me.Controls.Add(Me.RotuloLista)
        Me.Controls.Add(Me.RotuloComboSituacao)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275626998)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275626952)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GradeResultados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PainelBotoes.ResumeLayout(False)
        Me.PainelBotoes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents CampoBusca As NORRARA.Visual.TextBox
    Friend WithEvents BotaoPesqRapida As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CampoDescricao As System.Windows.Forms.TextBox
    Friend WithEvents ComboSituacao As System.Windows.Forms.ComboBox
    Friend WithEvents ColunaTexto As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListaItens As NORRARA.Visual.ListView
    Friend WithEvents GradeResultados As NORRARA.Visual.FlexGrid
    Friend WithEvents RotuloMensagem As System.Windows.Forms.Label
    Friend WithEvents BotaoVisualizar As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents BotaoConsultar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents BotaoFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents PainelBotoes As System.Windows.Forms.GroupBox
    Friend WithEvents LinkSelecionar As NORRARA.Visual.LinkLabel
    Friend WithEvents RotuloLista As System.Windows.Forms.Label
    Friend WithEvents RotuloComboSituacao As System.Windows.Forms.Label
    Friend WithEvents RotuloTipo As System.Windows.Forms.Label
    Friend WithEvents ComboTipo As System.Windows.Forms.ComboBox
    Friend WithEvents RotuloOrdem As System.Windows.Forms.Label
    Friend WithEvents ComboOrdem As System.Windows.Forms.ComboBox
End Class
