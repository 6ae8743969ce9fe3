<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordForm13
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents IU_Obs As System.Windows.Forms.TextBox
    Friend WithEvents BT_Fechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents BT_Gravar As NORRARA.Visual.ButtonGravar
    Friend WithEvents BT_Novo As NORRARA.Visual.ButtonNovo
    Friend WithEvents BT_Excluir As NORRARA.Visual.ButtonExcluir
    Friend WithEvents BT_Primeiro As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents BT_Anterior As NORRARA.Visual.ButtonAnterior
    Friend WithEvents BT_Proximo As NORRARA.Visual.ButtonProximo
    Friend WithEvents BT_Ultimo As NORRARA.Visual.ButtonUltimo
    Friend WithEvents BT_Imprimir As NORRARA.Visual.ButtonImprimir
    Friend WithEvents BT_VisImpressao As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents BT_Bloquear As NORRARA.Visual.ButtonBloquear
    Friend WithEvents IF_Status As NORRARA.Visual.InfoFlag
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BT_PesqRapida As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents IU_Nome As System.Windows.Forms.TextBox
    Friend WithEvents TX_Codigo As NORRARA.Visual.TextBox
    Friend WithEvents LB_Obs As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CH_Padrao As NORRARA.Visual.CheckBox
    Friend WithEvents IU_Tipo As System.Windows.Forms.ComboBox
    Friend WithEvents LB_Tipo As System.Windows.Forms.Label
    Friend WithEvents BT_Edit As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm13))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BT_Edit = New System.Windows.Forms.Button()
        Me.IU_Obs = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BT_Fechar = New NORRARA.Visual.ButtonFechar()
        Me.BT_Gravar = New NORRARA.Visual.ButtonGravar()
        Me.BT_Novo = New NORRARA.Visual.ButtonNovo()
        Me.BT_Excluir = New NORRARA.Visual.ButtonExcluir()
        Me.BT_Primeiro = New NORRARA.Visual.ButtonPrimeiro()
        Me.BT_Anterior = New NORRARA.Visual.ButtonAnterior()
        Me.BT_Proximo = New NORRARA.Visual.ButtonProximo()
        Me.BT_Ultimo = New NORRARA.Visual.ButtonUltimo()
        Me.BT_Imprimir = New NORRARA.Visual.ButtonImprimir()
        Me.BT_VisImpressao = New NORRARA.Visual.ButtonVisImpressao()
        Me.BT_Bloquear = New NORRARA.Visual.ButtonBloquear()
        Me.IF_Status = New NORRARA.Visual.InfoFlag()
        Me.BT_PesqRapida = New NORRARA.Visual.ButtonPesqRapida()
        Me.IU_Nome = New System.Windows.Forms.TextBox()
        Me.TX_Codigo = New NORRARA.Visual.TextBox()
        Me.LB_Obs = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CH_Padrao = New NORRARA.Visual.CheckBox()
        Me.IU_Tipo = New System.Windows.Forms.ComboBox()
        Me.LB_Tipo = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.IF_Status, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BT_Edit
        '
        Me.BT_Edit.AutoSize = True
        Me.BT_Edit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BT_Edit.Location = New System.Drawing.Point(228, 12)
        Me.BT_Edit.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.BT_Edit.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BT_Edit.Name = StringResources.GetCachedString(1276942837)
        Me.BT_Edit.Size = New System.Drawing.Size(62, 24)
        Me.BT_Edit.TabIndex = 8
        Me.BT_Edit.TabStop = False
        Me.BT_Edit.Text = StringResources.GetCachedString(1276942788)
        '
        'IU_Obs
        '
        Me.IU_Obs.Location = New System.Drawing.Point(114, 102)
        Me.IU_Obs.Margin = New System.Windows.Forms.Padding(1)
        Me.IU_Obs.MaxLength = 0
        Me.IU_Obs.Multiline = True
        Me.IU_Obs.Name = StringResources.GetCachedString(1276820269)
        Me.IU_Obs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.IU_Obs.Size = New System.Drawing.Size(490, 149)
        Me.IU_Obs.TabIndex = 10
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BT_Edit)
        Me.GroupBox1.Controls.Add(Me.BT_Fechar)
        Me.GroupBox1.Controls.Add(Me.BT_Gravar)
        Me.GroupBox1.Controls.Add(Me.BT_Novo)
        Me.GroupBox1.Controls.Add(Me.BT_Excluir)
        Me.GroupBox1.Controls.Add(Me.BT_Primeiro)
        Me.GroupBox1.Controls.Add(Me.BT_Anterior)
        Me.GroupBox1.Controls.Add(Me.BT_Proximo)
        Me.GroupBox1.Controls.Add(Me.BT_Ultimo)
        Me.GroupBox1.Controls.Add(Me.BT_Imprimir)
        Me.GroupBox1.Controls.Add(Me.BT_VisImpressao)
        Me.GroupBox1.Controls.Add(Me.BT_Bloquear)
        Me.GroupBox1.Controls.Add(Me.IF_Status)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 259)
        Me.GroupBox1.Name = StringResources.GetCachedString(1276820286)
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Size = New System.Drawing.Size(616, 42)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'BT_Fechar
        '
        Me.BT_Fechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BT_Fechar.Location = New System.Drawing.Point(551, 12)
        Me.BT_Fechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BT_Fechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BT_Fechar.Name = StringResources.GetCachedString(1276820242)
        Me.BT_Fechar.TabIndex = 12
        '
        'BT_Gravar
        '
        Me.BT_Gravar.Location = New System.Drawing.Point(425, 12)
        Me.BT_Gravar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BT_Gravar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BT_Gravar.Name = StringResources.GetCachedString(1276820322)
        Me.BT_Gravar.TabIndex = 10
        '
        'BT_Novo
        '
        Me.BT_Novo.Location = New System.Drawing.Point(362, 12)
        Me.BT_Novo.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BT_Novo.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BT_Novo.Name = StringResources.GetCachedString(1276820338)
        Me.BT_Novo.TabIndex = 9
        '
        'BT_Excluir
        '
        Me.BT_Excluir.Location = New System.Drawing.Point(488, 12)
        Me.BT_Excluir.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BT_Excluir.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BT_Excluir.Name = StringResources.GetCachedString(1276820348)
        Me.BT_Excluir.TabIndex = 11
        '
        'BT_Primeiro
        '
        Me.BT_Primeiro.Location = New System.Drawing.Point(6, 12)
        Me.BT_Primeiro.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BT_Primeiro.Name = StringResources.GetCachedString(1276820301)
        Me.BT_Primeiro.TabIndex = 0
        '
        'BT_Anterior
        '
        Me.BT_Anterior.Location = New System.Drawing.Point(33, 12)
        Me.BT_Anterior.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BT_Anterior.Name = StringResources.GetCachedString(1276819622)
        Me.BT_Anterior.TabIndex = 1
        '
        'BT_Proximo
        '
        Me.BT_Proximo.Location = New System.Drawing.Point(60, 12)
        Me.BT_Proximo.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BT_Proximo.Name = StringResources.GetCachedString(1276819643)
        Me.BT_Proximo.TabIndex = 2
        '
        'BT_Ultimo
        '
        Me.BT_Ultimo.Location = New System.Drawing.Point(87, 12)
        Me.BT_Ultimo.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BT_Ultimo.Name = StringResources.GetCachedString(1276819596)
        Me.BT_Ultimo.TabIndex = 3
        '
        'BT_Imprimir
        '
        Me.BT_Imprimir.Enabled = False
        Me.BT_Imprimir.Location = New System.Drawing.Point(117, 12)
        Me.BT_Imprimir.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BT_Imprimir.Name = StringResources.GetCachedString(1276819681)
        Me.BT_Imprimir.TabIndex = 4
        '
        'BT_VisImpressao
        '
        Me.BT_VisImpressao.Enabled = False
        Me.BT_VisImpressao.Location = New System.Drawing.Point(144, 12)
        Me.BT_VisImpressao.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BT_VisImpressao.Name = StringResources.GetCachedString(1276819703)
        Me.BT_VisImpressao.TabIndex = 5
        '
        'BT_Bloquear
        '
        Me.BT_Bloquear.Appearance = System.Windows.Forms.Appearance.Button
        Me.BT_Bloquear.Location = New System.Drawing.Point(171, 12)
        Me.BT_Bloquear.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BT_Bloquear.Name = StringResources.GetCachedString(1276644096)
        Me.BT_Bloquear.NaoDestacarBloqueado = False
        Me.BT_Bloquear.TabIndex = 7
        Me.BT_Bloquear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'IF_Status
        '
        Me.IF_Status.Disabled = False
        Me.IF_Status.Location = New System.Drawing.Point(198, 12)
        Me.IF_Status.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.IF_Status.Name = StringResources.GetCachedString(1276819657)
        Me.IF_Status.TabIndex = 18
        Me.IF_Status.TabStop = False
        '
        'BT_PesqRapida
        '
        Me.BT_PesqRapida.Location = New System.Drawing.Point(197, 11)
        Me.BT_PesqRapida.Margin = New System.Windows.Forms.Padding(0)
        Me.BT_PesqRapida.Name = StringResources.GetCachedString(1275596773)
        Me.BT_PesqRapida.TabIndex = 2
        Me.BT_PesqRapida.TabStop = False
        '
        'IU_Nome
        '
        Me.IU_Nome.Location = New System.Drawing.Point(114, 34)
        Me.IU_Nome.Margin = New System.Windows.Forms.Padding(1)
        Me.IU_Nome.MaxLength = 40
        Me.IU_Nome.Name = StringResources.GetCachedString(1276819506)
        Me.IU_Nome.Size = New System.Drawing.Size(492, 20)
        Me.IU_Nome.TabIndex = 4
        '
        'TX_Codigo
        '
        Me.TX_Codigo.CaracterEspecialPermitir = String.Empty
        Me.TX_Codigo.Location = New System.Drawing.Point(114, 12)
        Me.TX_Codigo.Margin = New System.Windows.Forms.Padding(1)
        Me.TX_Codigo.MaxLength = 10
        Me.TX_Codigo.Name = StringResources.GetCachedString(1276819457)
        Me.TX_Codigo.Size = New System.Drawing.Size(82, 20)
        Me.TX_Codigo.TabIndex = 1
        Me.TX_Codigo.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'LB_Obs
        '
        Me.LB_Obs.AutoSize = True
        Me.LB_Obs.Location = New System.Drawing.Point(35, 105)
        Me.LB_Obs.Margin = New System.Windows.Forms.Padding(0)
        Me.LB_Obs.Name = StringResources.GetCachedString(1276819473)
        Me.LB_Obs.Size = New System.Drawing.Size(76, 13)
        Me.LB_Obs.TabIndex = 9
        Me.LB_Obs.Text = StringResources.GetCachedString(1276819562)
        Me.LB_Obs.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(56, 37)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = StringResources.GetCachedString(1276819582)
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = StringResources.GetCachedString(1276819533)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(71, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = StringResources.GetCachedString(1276819549)
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = StringResources.GetCachedString(1276778758)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CH_Padrao
        '
        Me.CH_Padrao.AutoSize = True
        Me.CH_Padrao.Location = New System.Drawing.Point(114, 81)
        Me.CH_Padrao.Name = StringResources.GetCachedString(1276627611)
        Me.CH_Padrao.Size = New System.Drawing.Size(365, 17)
        Me.CH_Padrao.TabIndex = 7
        Me.CH_Padrao.Text = StringResources.GetCachedString(1275596798)
        '
        'IU_Tipo
        '
        Me.IU_Tipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IU_Tipo.FormattingEnabled = True
        Me.IU_Tipo.Location = New System.Drawing.Point(114, 56)
        Me.IU_Tipo.Margin = New System.Windows.Forms.Padding(1)
        Me.IU_Tipo.Name = StringResources.GetCachedString(1276956123)
        Me.IU_Tipo.Size = New System.Drawing.Size(176, 21)
        Me.IU_Tipo.TabIndex = 6
        '
        'LB_Tipo
        '
        Me.LB_Tipo.AutoSize = True
        Me.LB_Tipo.Location = New System.Drawing.Point(83, 59)
        Me.LB_Tipo.Margin = New System.Windows.Forms.Padding(0)
        Me.LB_Tipo.Name = StringResources.GetCachedString(1276955311)
        Me.LB_Tipo.Size = New System.Drawing.Size(28, 13)
        Me.LB_Tipo.TabIndex = 5
        Me.LB_Tipo.Text = "Tipo"
        Me.LB_Tipo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordForm13
        '
        Me.ClientSize = New System.Drawing.Size(616, 301)
        Me.Controls.Add(Me.LB_Tipo)
        Me.Controls.Add(Me.IU_Tipo)
        Me.Controls.Add(Me.CH_Padrao)
        Me.Controls.Add(Me.IU_Obs)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BT_PesqRapida)
        Me.Controls.Add(Me.IU_Nome)
        Me.Controls.Add(Me.TX_Codigo)
        Me.Controls.Add(Me.LB_Obs)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1275596552)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275596643)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.IF_Status, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
