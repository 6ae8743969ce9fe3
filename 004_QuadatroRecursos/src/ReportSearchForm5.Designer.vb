<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ReportSearchForm5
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

    Public HintTips As System.Windows.Forms.ToolTip

    Friend WithEvents cbAgrupamento As System.Windows.Forms.ComboBox
    Friend WithEvents cbSituacao As System.Windows.Forms.ComboBox
    Friend WithEvents edPalavra1 As System.Windows.Forms.TextBox
    Friend WithEvents edPalavra2 As NORRARA.Visual.TextBox
    Friend WithEvents edContaRec As System.Windows.Forms.TextBox
    Friend WithEvents edTelefone As System.Windows.Forms.TextBox
    Friend WithEvents edNumero As NORRARA.Visual.TextBox
    Friend WithEvents btnConvenio As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents edConvNome As System.Windows.Forms.TextBox
    Friend WithEvents cbTipoServico As System.Windows.Forms.ComboBox
    Friend WithEvents edDescricao As System.Windows.Forms.TextBox
    Friend WithEvents edClassificacao As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvClassificacao As NORRARA.Visual.ListView
    Friend WithEvents fgPanorama As NORRARA.Visual.FlexGrid
    Friend WithEvents lbSemRegistro As System.Windows.Forms.Label
    Friend WithEvents btnVisualizar As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents btnConsultar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents btnFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents gbTipoServico As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbConvenio As NORRARA.Visual.LinkLabel
    Friend WithEvents lbAgrupamento As System.Windows.Forms.Label
    Friend WithEvents lbSituacao As System.Windows.Forms.Label
    Friend WithEvents lbClassificacao As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportSearchForm5))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnVisualizar = New NORRARA.Visual.ButtonVisualizar()
        Me.cbAgrupamento = New System.Windows.Forms.ComboBox()
        Me.cbSituacao = New System.Windows.Forms.ComboBox()
        Me.edPalavra1 = New System.Windows.Forms.TextBox()
        Me.edPalavra2 = New NORRARA.Visual.TextBox()
        Me.edContaRec = New System.Windows.Forms.TextBox()
        Me.edTelefone = New System.Windows.Forms.TextBox()
        Me.edNumero = New NORRARA.Visual.TextBox()
        Me.btnConvenio = New NORRARA.Visual.ButtonPesqRapida()
        Me.edConvNome = New System.Windows.Forms.TextBox()
        Me.cbTipoServico = New System.Windows.Forms.ComboBox()
        Me.edDescricao = New System.Windows.Forms.TextBox()
        Me.lvClassificacao = New NORRARA.Visual.ListView()
        Me.edClassificacao = New System.Windows.Forms.ColumnHeader()
        Me.fgPanorama = New NORRARA.Visual.FlexGrid()
        Me.lbSemRegistro = New System.Windows.Forms.Label()
        Me.gbTipoServico = New System.Windows.Forms.GroupBox()
        Me.btnConsultar = New NORRARA.Visual.ButtonConsultar()
        Me.btnFechar = New NORRARA.Visual.ButtonFechar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbConvenio = New NORRARA.Visual.LinkLabel()
        Me.lbAgrupamento = New System.Windows.Forms.Label()
        Me.lbSituacao = New System.Windows.Forms.Label()
        Me.lbClassificacao = New System.Windows.Forms.Label()
        CType(Me.fgPanorama, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbTipoServico.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnVisualizar
        '
        Me.btnVisualizar.Location = New System.Drawing.Point(565, 12)
        Me.btnVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnVisualizar.Name = StringResources.GetCachedString(1276826238)
        Me.btnVisualizar.TabIndex = 1
        '
        'cbAgrupamento
        '
        Me.cbAgrupamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAgrupamento.Location = New System.Drawing.Point(101, 183)
        Me.cbAgrupamento.Margin = New System.Windows.Forms.Padding(1)
        Me.cbAgrupamento.Name = StringResources.GetCachedString(1276821538)
        Me.cbAgrupamento.Size = New System.Drawing.Size(160, 21)
        Me.cbAgrupamento.TabIndex = 11
        '
        'cbSituacao
        '
        Me.cbSituacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSituacao.Location = New System.Drawing.Point(388, 183)
        Me.cbSituacao.Margin = New System.Windows.Forms.Padding(1)
        Me.cbSituacao.Name = StringResources.GetCachedString(1275623968)
        Me.cbSituacao.Size = New System.Drawing.Size(97, 21)
        Me.cbSituacao.TabIndex = 21
        '
        'edPalavra1
        '
        Me.edPalavra1.Location = New System.Drawing.Point(101, 139)
        Me.edPalavra1.Margin = New System.Windows.Forms.Padding(1)
        Me.edPalavra1.MaxLength = 40
        Me.edPalavra1.Name = StringResources.GetCachedString(1276940055)
        Me.edPalavra1.Size = New System.Drawing.Size(244, 20)
        Me.edPalavra1.TabIndex = 7
        '
        'edPalavra2
        '
        Me.edPalavra2.CaracterEspecialPermitir = String.Empty
        Me.edPalavra2.Location = New System.Drawing.Point(388, 161)
        Me.edPalavra2.Margin = New System.Windows.Forms.Padding(1)
        Me.edPalavra2.MaxLength = 8
        Me.edPalavra2.Name = StringResources.GetCachedString(1276940081)
        Me.edPalavra2.Size = New System.Drawing.Size(97, 20)
        Me.edPalavra2.TabIndex = 19
        Me.edPalavra2.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'edContaRec
        '
        Me.edContaRec.Location = New System.Drawing.Point(101, 161)
        Me.edContaRec.Margin = New System.Windows.Forms.Padding(1)
        Me.edContaRec.MaxLength = 30
        Me.edContaRec.Name = StringResources.GetCachedString(1277105605)
        Me.edContaRec.Size = New System.Drawing.Size(244, 20)
        Me.edContaRec.TabIndex = 9
        '
        'edTelefone
        '
        Me.edTelefone.Location = New System.Drawing.Point(388, 139)
        Me.edTelefone.Margin = New System.Windows.Forms.Padding(1)
        Me.edTelefone.MaxLength = 20
        Me.edTelefone.Name = StringResources.GetCachedString(1276940128)
        Me.edTelefone.Size = New System.Drawing.Size(296, 20)
        Me.edTelefone.TabIndex = 17
        '
        'edNumero
        '
        Me.edNumero.CaracterEspecialPermitir = String.Empty
        Me.edNumero.Location = New System.Drawing.Point(388, 117)
        Me.edNumero.Margin = New System.Windows.Forms.Padding(1)
        Me.edNumero.MaxLength = 40
        Me.edNumero.Name = StringResources.GetCachedString(1276630857)
        Me.edNumero.Size = New System.Drawing.Size(73, 20)
        Me.edNumero.TabIndex = 13
        Me.edNumero.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'btnConvenio
        '
        Me.btnConvenio.Location = New System.Drawing.Point(462, 116)
        Me.btnConvenio.Margin = New System.Windows.Forms.Padding(0)
        Me.btnConvenio.Name = StringResources.GetCachedString(1275791911)
        Me.btnConvenio.TabIndex = 14
        Me.btnConvenio.TabStop = False
        '
        'edConvNome
        '
        Me.edConvNome.Location = New System.Drawing.Point(484, 117)
        Me.edConvNome.Margin = New System.Windows.Forms.Padding(1)
        Me.edConvNome.MaxLength = 0
        Me.edConvNome.Name = StringResources.GetCachedString(1275792264)
        Me.edConvNome.ReadOnly = True
        Me.edConvNome.Size = New System.Drawing.Size(200, 20)
        Me.edConvNome.TabIndex = 15
        Me.edConvNome.TabStop = False
        '
        'cbTipoServico
        '
        Me.cbTipoServico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTipoServico.Location = New System.Drawing.Point(101, 10)
        Me.cbTipoServico.Margin = New System.Windows.Forms.Padding(1)
        Me.cbTipoServico.Name = StringResources.GetCachedString(1276826195)
        Me.cbTipoServico.Size = New System.Drawing.Size(583, 21)
        Me.cbTipoServico.TabIndex = 1
        '
        'edDescricao
        '
        Me.edDescricao.Location = New System.Drawing.Point(101, 117)
        Me.edDescricao.Margin = New System.Windows.Forms.Padding(1)
        Me.edDescricao.MaxLength = 40
        Me.edDescricao.Name = StringResources.GetCachedString(1276942827)
        Me.edDescricao.Size = New System.Drawing.Size(244, 20)
        Me.edDescricao.TabIndex = 5
        '
        'lvClassificacao
        '
        Me.lvClassificacao.CheckBoxes = True
        Me.lvClassificacao.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.edClassificacao})
        Me.lvClassificacao.FullRowSelect = True
        Me.lvClassificacao.Location = New System.Drawing.Point(101, 33)
        Me.lvClassificacao.Margin = New System.Windows.Forms.Padding(1)
        Me.lvClassificacao.Name = StringResources.GetCachedString(1276826507)
        Me.lvClassificacao.Size = New System.Drawing.Size(583, 82)
        Me.lvClassificacao.TabIndex = 3
        Me.lvClassificacao.View = System.Windows.Forms.View.Details
        '
        'edClassificacao
        '
        Me.edClassificacao.Text = StringResources.GetCachedString(1276826526)
        Me.edClassificacao.Width = 353
        '
        'fgPanorama
        '
        Me.fgPanorama.AllowMoveRows = False
        Me.fgPanorama.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgPanorama.Location = New System.Drawing.Point(6, 208)
        Me.fgPanorama.Name = StringResources.GetCachedString(1276644680)
        Me.fgPanorama.ShowLineNumbers = True
        Me.fgPanorama.Size = New System.Drawing.Size(683, 219)
        Me.fgPanorama.TabIndex = 22
        '
        'lbSemRegistro
        '
        Me.lbSemRegistro.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbSemRegistro.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSemRegistro.ForeColor = System.Drawing.Color.Gray
        Me.lbSemRegistro.Location = New System.Drawing.Point(141, 302)
        Me.lbSemRegistro.Margin = New System.Windows.Forms.Padding(0)
        Me.lbSemRegistro.Name = StringResources.GetCachedString(1276644651)
        Me.lbSemRegistro.Size = New System.Drawing.Size(412, 31)
        Me.lbSemRegistro.TabIndex = 23
        Me.lbSemRegistro.Text = StringResources.GetCachedString(1276826572)
        Me.lbSemRegistro.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbTipoServico
        '
        Me.gbTipoServico.Controls.Add(Me.btnVisualizar)
        Me.gbTipoServico.Controls.Add(Me.btnConsultar)
        Me.gbTipoServico.Controls.Add(Me.btnFechar)
        Me.gbTipoServico.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbTipoServico.Location = New System.Drawing.Point(0, 433)
        Me.gbTipoServico.Name = StringResources.GetCachedString(1276820286)
        Me.gbTipoServico.Padding = New System.Windows.Forms.Padding(0)
        Me.gbTipoServico.Size = New System.Drawing.Size(694, 42)
        Me.gbTipoServico.TabIndex = 24
        Me.gbTipoServico.TabStop = False
        '
        'btnConsultar
        '
        Me.btnConsultar.Location = New System.Drawing.Point(501, 12)
        Me.btnConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnConsultar.Name = StringResources.GetCachedString(1276644028)
        Me.btnConsultar.TabIndex = 0
        '
        'btnFechar
        '
        Me.btnFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnFechar.Location = New System.Drawing.Point(629, 12)
        Me.btnFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnFechar.Name = StringResources.GetCachedString(1276820242)
        Me.btnFechar.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(51, 186)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = StringResources.GetCachedString(1276821790)
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = StringResources.GetCachedString(1276821868)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(289, 186)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = StringResources.GetCachedString(1275624093)
        Me.Label2.Size = New System.Drawing.Size(97, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = StringResources.GetCachedString(1275624139)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(73, 142)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = StringResources.GetCachedString(1276939365)
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = StringResources.GetCachedString(1276647885)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(358, 164)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = StringResources.GetCachedString(1276939296)
        Me.Label4.Size = New System.Drawing.Size(28, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = StringResources.GetCachedString(1276647729)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(60, 164)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = StringResources.GetCachedString(1276939334)
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = StringResources.GetCachedString(1276647716)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(346, 142)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = StringResources.GetCachedString(1276939382)
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = StringResources.GetCachedString(1276304972)
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbConvenio
        '
        Me.lbConvenio.AutoSize = True
        Me.lbConvenio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbConvenio.Location = New System.Drawing.Point(346, 120)
        Me.lbConvenio.Margin = New System.Windows.Forms.Padding(0)
        Me.lbConvenio.Name = StringResources.GetCachedString(1276630197)
        Me.lbConvenio.Size = New System.Drawing.Size(41, 13)
        Me.lbConvenio.TabIndex = 12
        Me.lbConvenio.Text = StringResources.GetCachedString(1276630148)
        Me.lbConvenio.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbAgrupamento
        '
        Me.lbAgrupamento.AutoSize = True
        Me.lbAgrupamento.Location = New System.Drawing.Point(36, 33)
        Me.lbAgrupamento.Margin = New System.Windows.Forms.Padding(0)
        Me.lbAgrupamento.Name = StringResources.GetCachedString(1276826385)
        Me.lbAgrupamento.Size = New System.Drawing.Size(64, 13)
        Me.lbAgrupamento.TabIndex = 2
        Me.lbAgrupamento.Text = StringResources.GetCachedString(1276826466)
        Me.lbAgrupamento.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbSituacao
        '
        Me.lbSituacao.AutoSize = True
        Me.lbSituacao.Location = New System.Drawing.Point(52, 13)
        Me.lbSituacao.Margin = New System.Windows.Forms.Padding(0)
        Me.lbSituacao.Name = StringResources.GetCachedString(1276826481)
        Me.lbSituacao.Size = New System.Drawing.Size(48, 13)
        Me.lbSituacao.TabIndex = 0
        Me.lbSituacao.Text = StringResources.GetCachedString(1276826439)
        Me.lbSituacao.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbClassificacao
        '
        Me.lbClassificacao.AutoSize = True
        Me.lbClassificacao.Location = New System.Drawing.Point(65, 120)
        Me.lbClassificacao.Margin = New System.Windows.Forms.Padding(0)
        Me.lbClassificacao.Name = StringResources.GetCachedString(1276942635)
        Me.lbClassificacao.Size = New System.Drawing.Size(35, 13)
        Me.lbClassificacao.TabIndex = 4
        Me.lbClassificacao.Text = StringResources.GetCachedString(1276645214)
        Me.lbClassificacao.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportSearchForm5
        '
        Me.AcceptButton = Me.btnConsultar
        Me.CancelButton = Me.btnFechar
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.lbSemRegistro)
        Me.Controls.Add(Me.cbAgrupamento)
        Me.Controls.Add(Me.cbSituacao)
        Me.Controls.Add(Me.edPalavra1)
        Me.Controls.Add(Me.edPalavra2)
        Me.Controls.Add(Me.edContaRec)
        Me.Controls.Add(Me.edTelefone)
        Me.Controls.Add(Me.edNumero)
        Me.Controls.Add(Me.btnConvenio)
        Me.Controls.Add(Me.edConvNome)
        Me.Controls.Add(Me.cbTipoServico)
        Me.Controls.Add(Me.edDescricao)
        Me.Controls.Add(Me.lvClassificacao)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lbConvenio)
        Me.Controls.Add(Me.lbAgrupamento)
        Me.Controls.Add(Me.lbSituacao)
        Me.Controls.Add(Me.lbClassificacao)
        Me.Controls.Add(Me.fgPanorama)
        Me.Controls.Add(Me.gbTipoServico)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275802281)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275802245)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.fgPanorama, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbTipoServico.ResumeLayout(False)
        Me.gbTipoServico.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
