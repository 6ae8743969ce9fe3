<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class PesquisaForm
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

    Public DicaFerramenta As System.Windows.Forms.ToolTip
    Friend WithEvents DescricaoItem As System.Windows.Forms.TextBox
    Friend WithEvents BotaoPesqRapida As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CampoCodigo As NORRARA.Visual.TextBox
    Friend WithEvents ComboFiltro As System.Windows.Forms.ComboBox
    Friend WithEvents CampoPesquisa As System.Windows.Forms.TextBox
    Friend WithEvents DataInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents ColunaPrincipal As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListaConsultas As NORRARA.Visual.ListView
    Friend WithEvents GradeResultados As NORRARA.Visual.FlexGrid
    Friend WithEvents LabelMensagem As System.Windows.Forms.Label
    Friend WithEvents BotaoVisualizar As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents BotaoConsultar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents BotaoFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents PainelBotoes As System.Windows.Forms.GroupBox
    Friend WithEvents LabelAte As System.Windows.Forms.Label
    Friend WithEvents LinkPesquisa As NORRARA.Visual.LinkLabel
    Friend WithEvents LabelConsultaPor As System.Windows.Forms.Label
    Friend WithEvents LabelTipo As System.Windows.Forms.Label
    Friend WithEvents LabelPesquisa As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PesquisaForm))
        Me.DicaFerramenta = New System.Windows.Forms.ToolTip(Me.components)
        Me.BotaoVisualizar = New NORRARA.Visual.ButtonVisualizar()
        Me.DescricaoItem = New System.Windows.Forms.TextBox()
        Me.BotaoPesqRapida = New NORRARA.Visual.ButtonPesqRapida()
        Me.CampoCodigo = New NORRARA.Visual.TextBox()
        Me.ComboFiltro = New System.Windows.Forms.ComboBox()
        Me.CampoPesquisa = New System.Windows.Forms.TextBox()
        Me.DataInicial = New System.Windows.Forms.DateTimePicker()
        Me.DataFinal = New System.Windows.Forms.DateTimePicker()
        Me.ListaConsultas = New NORRARA.Visual.ListView()
        Me.ColunaPrincipal = New System.Windows.Forms.ColumnHeader()
        Me.GradeResultados = New NORRARA.Visual.FlexGrid()
        Me.LabelMensagem = New System.Windows.Forms.Label()
        Me.PainelBotoes = New System.Windows.Forms.GroupBox()
        Me.BotaoConsultar = New NORRARA.Visual.ButtonConsultar()
        Me.BotaoFechar = New NORRARA.Visual.ButtonFechar()
        Me.LabelAte = New System.Windows.Forms.Label()
        Me.LinkPesquisa = New NORRARA.Visual.LinkLabel()
        Me.LabelConsultaPor = New System.Windows.Forms.Label()
        Me.LabelTipo = New System.Windows.Forms.Label()
        Me.LabelPesquisa = New System.Windows.Forms.Label()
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
        'DescricaoItem
        '
        Me.DescricaoItem.Location = New System.Drawing.Point(201, 130)
        Me.DescricaoItem.MaxLength = 0
        Me.DescricaoItem.Name = StringResources.GetCachedString(1276823226)
        Me.DescricaoItem.ReadOnly = True
        Me.DescricaoItem.Size = New System.Drawing.Size(283, 20)
        Me.DescricaoItem.TabIndex = 9
        Me.DescricaoItem.TabStop = False
        '
        'BotaoPesqRapida
        '
        Me.BotaoPesqRapida.Location = New System.Drawing.Point(180, 130)
        Me.BotaoPesqRapida.Margin = New System.Windows.Forms.Padding(0)
        Me.BotaoPesqRapida.Name = StringResources.GetCachedString(1276823203)
        Me.BotaoPesqRapida.TabIndex = 8
        Me.BotaoPesqRapida.TabStop = False
        '
        'CampoCodigo
        '
        Me.CampoCodigo.Location = New System.Drawing.Point(96, 130)
        Me.CampoCodigo.MaxLength = 10
        Me.CampoCodigo.Name = StringResources.GetCachedString(1276819789)
        Me.CampoCodigo.Size = New System.Drawing.Size(82, 20)
        Me.CampoCodigo.TabIndex = 7
        Me.CampoCodigo.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'ComboFiltro
        '
        Me.ComboFiltro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFiltro.Location = New System.Drawing.Point(96, 3)
        Me.ComboFiltro.Name = StringResources.GetCachedString(1276826195)
        Me.ComboFiltro.Size = New System.Drawing.Size(592, 21)
        Me.ComboFiltro.TabIndex = 1
        '
        'CampoPesquisa
        '
        Me.CampoPesquisa.Location = New System.Drawing.Point(96, 109)
        Me.CampoPesquisa.MaxLength = 40
        Me.CampoPesquisa.Name = StringResources.GetCachedString(1276819506)
        Me.CampoPesquisa.Size = New System.Drawing.Size(388, 20)
        Me.CampoPesquisa.TabIndex = 5
        '
        'DataInicial
        '
        Me.DataInicial.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DataInicial.Location = New System.Drawing.Point(96, 151)
        Me.DataInicial.Name = StringResources.GetCachedString(1276826529)
        Me.DataInicial.Size = New System.Drawing.Size(82, 20)
        Me.DataInicial.TabIndex = 11
        '
        'DataFinal
        '
        Me.DataFinal.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DataFinal.Location = New System.Drawing.Point(180, 151)
        Me.DataFinal.Name = StringResources.GetCachedString(1276826548)
        Me.DataFinal.Size = New System.Drawing.Size(82, 20)
        Me.DataFinal.TabIndex = 12
        '
        'ListaConsultas
        '
        Me.ListaConsultas.CheckBoxes = True
        Me.ListaConsultas.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColunaPrincipal})
        Me.ListaConsultas.FullRowSelect = True
        Me.ListaConsultas.Location = New System.Drawing.Point(96, 27)
        Me.ListaConsultas.Name = StringResources.GetCachedString(1276826507)
        Me.ListaConsultas.Size = New System.Drawing.Size(592, 76)
        Me.ListaConsultas.TabIndex = 3
        Me.ListaConsultas.View = System.Windows.Forms.View.Details
        '
        'ColunaPrincipal
        '
        Me.ColunaPrincipal.Text = StringResources.GetCachedString(1276826526)
        Me.ColunaPrincipal.Width = 353
        '
        'GradeResultados
        '
        Me.GradeResultados.AllowMoveRows = False
        Me.GradeResultados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradeResultados.AutoRedraw = True
        Me.GradeResultados.Location = New System.Drawing.Point(6, 177)
        Me.GradeResultados.Name = StringResources.GetCachedString(1276644680)
        Me.GradeResultados.ShowLineNumbers = True
        Me.GradeResultados.Size = New System.Drawing.Size(682, 250)
        Me.GradeResultados.TabIndex = 13
        '
        'LabelMensagem
        '
        Me.LabelMensagem.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelMensagem.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMensagem.ForeColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.LabelMensagem.Location = New System.Drawing.Point(141, 287)
        Me.LabelMensagem.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelMensagem.Name = StringResources.GetCachedString(1276644651)
        Me.LabelMensagem.Size = New System.Drawing.Size(412, 31)
        Me.LabelMensagem.TabIndex = 14
        Me.LabelMensagem.Text = StringResources.GetCachedString(1276826572)
        Me.LabelMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.PainelBotoes.TabIndex = 15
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
        'LabelAte
        '
        Me.LabelAte.Location = New System.Drawing.Point(0, 151)
        Me.LabelAte.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelAte.Name = StringResources.GetCachedString(1276823165)
        Me.LabelAte.Size = New System.Drawing.Size(91, 19)
        Me.LabelAte.TabIndex = 10
        Me.LabelAte.Text = StringResources.GetCachedString(1276826429)
        Me.LabelAte.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LinkPesquisa
        '
        Me.LinkPesquisa.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.LinkPesquisa.Location = New System.Drawing.Point(24, 130)
        Me.LinkPesquisa.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkPesquisa.Name = StringResources.GetCachedString(1276823151)
        Me.LinkPesquisa.Size = New System.Drawing.Size(67, 19)
        Me.LinkPesquisa.TabIndex = 6
        Me.LinkPesquisa.Text = StringResources.GetCachedString(1276685264)
        Me.LinkPesquisa.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelConsultaPor
        '
        Me.LabelConsultaPor.Location = New System.Drawing.Point(24, 27)
        Me.LabelConsultaPor.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelConsultaPor.Name = StringResources.GetCachedString(1276826385)
        Me.LabelConsultaPor.Size = New System.Drawing.Size(67, 19)
        Me.LabelConsultaPor.TabIndex = 2
        Me.LabelConsultaPor.Text = StringResources.GetCachedString(1276826466)
        Me.LabelConsultaPor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelTipo
        '
        Me.LabelTipo.Location = New System.Drawing.Point(24, 3)
        Me.LabelTipo.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelTipo.Name = StringResources.GetCachedString(1276826481)
        Me.LabelTipo.Size = New System.Drawing.Size(67, 19)
        Me.LabelTipo.TabIndex = 0
        Me.LabelTipo.Text = StringResources.GetCachedString(1276826439)
        Me.LabelTipo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelPesquisa
        '
        Me.LabelPesquisa.Location = New System.Drawing.Point(18, 109)
        Me.LabelPesquisa.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelPesquisa.Name = StringResources.GetCachedString(1276819582)
        Me.LabelPesquisa.Size = New System.Drawing.Size(73, 19)
        Me.LabelPesquisa.TabIndex = 4
        Me.LabelPesquisa.Text = StringResources.GetCachedString(1276819533)
        Me.LabelPesquisa.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PesquisaForm
        '
        Me.AcceptButton = Me.BotaoConsultar
        Me.CancelButton = Me.BotaoFechar
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.LabelMensagem)
        Me.Controls.Add(Me.DescricaoItem)
        Me.Controls.Add(Me.BotaoPesqRapida)
        Me.Controls.Add(Me.CampoCodigo)
        Me.Controls.Add(Me.ComboFiltro)
        Me.Controls.Add(Me.CampoPesquisa)
        Me.Controls.Add(Me.DataInicial)
        Me.Controls.Add(Me.DataFinal)
        Me.Controls.Add(Me.ListaConsultas)
        Me.Controls.Add(Me.LabelAte)
        Me.Controls.Add(Me.LinkPesquisa)
        Me.Controls.Add(Me.LabelConsultaPor)
        Me.Controls.Add(Me.LabelTipo)
        Me.Controls.Add(Me.LabelPesquisa)
        Me.Controls.Add(Me.GradeResultados)
        Me.Controls.Add(Me.PainelBotoes)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276826455)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276825777)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GradeResultados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PainelBotoes.ResumeLayout(False)
        Me.PainelBotoes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
