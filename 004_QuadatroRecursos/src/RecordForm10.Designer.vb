<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordForm10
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

    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonPesqRapida1 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents codigo As NORRARA.Visual.TextBox
    Friend WithEvents ButtonPesqRapida2 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ButtonPesqRapida3 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents codativo As NORRARA.Visual.TextBox
    Friend WithEvents codconta As NORRARA.Visual.TextBox
    Friend WithEvents plano As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents vcodconta As NORRARA.Visual.TextBox
    Friend WithEvents ButtonPesqRapida5 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Grid As NORRARA.Visual.FlexGrid
    Friend WithEvents ButtonBloquear1 As NORRARA.Visual.ButtonBloquear
    Friend WithEvents ButtonVisImpressao1 As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents ButtonImprimir1 As NORRARA.Visual.ButtonImprimir
    Friend WithEvents ButtonUltimo1 As NORRARA.Visual.ButtonUltimo
    Friend WithEvents ButtonProximo1 As NORRARA.Visual.ButtonProximo
    Friend WithEvents ButtonAnterior1 As NORRARA.Visual.ButtonAnterior
    Friend WithEvents ButtonPrimeiro1 As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents ButtonExcluir1 As NORRARA.Visual.ButtonExcluir
    Friend WithEvents ButtonNovo1 As NORRARA.Visual.ButtonNovo
    Friend WithEvents ButtonGravar1 As NORRARA.Visual.ButtonGravar
    Friend WithEvents ButtonFechar1 As NORRARA.Visual.ButtonFechar
    Friend WithEvents InfoFlag1 As NORRARA.Visual.InfoFlag
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lk_nivel As NORRARA.Visual.LinkLabel
    Friend WithEvents lk_codigo As NORRARA.Visual.LinkLabel
    Friend WithEvents lk_lista As NORRARA.Visual.LinkLabel
    Friend WithEvents lk_conta As NORRARA.Visual.LinkLabel
    Friend WithEvents lblComparador As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm10))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonPesqRapida1 = New NORRARA.Visual.ButtonPesqRapida()
        Me.codigo = New NORRARA.Visual.TextBox()
        Me.ButtonPesqRapida2 = New NORRARA.Visual.ButtonPesqRapida()
        Me.ButtonPesqRapida3 = New NORRARA.Visual.ButtonPesqRapida()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.codativo = New NORRARA.Visual.TextBox()
        Me.codconta = New NORRARA.Visual.TextBox()
        Me.plano = New NORRARA.Visual.ButtonPesqRapida()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.vcodconta = New NORRARA.Visual.TextBox()
        Me.ButtonPesqRapida5 = New NORRARA.Visual.ButtonPesqRapida()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Grid = New NORRARA.Visual.FlexGrid()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ButtonBloquear1 = New NORRARA.Visual.ButtonBloquear()
        Me.ButtonVisImpressao1 = New NORRARA.Visual.ButtonVisImpressao()
        Me.ButtonImprimir1 = New NORRARA.Visual.ButtonImprimir()
        Me.ButtonUltimo1 = New NORRARA.Visual.ButtonUltimo()
        Me.ButtonProximo1 = New NORRARA.Visual.ButtonProximo()
        Me.ButtonAnterior1 = New NORRARA.Visual.ButtonAnterior()
        Me.ButtonPrimeiro1 = New NORRARA.Visual.ButtonPrimeiro()
        Me.ButtonExcluir1 = New NORRARA.Visual.ButtonExcluir()
        Me.ButtonNovo1 = New NORRARA.Visual.ButtonNovo()
        Me.ButtonGravar1 = New NORRARA.Visual.ButtonGravar()
        Me.ButtonFechar1 = New NORRARA.Visual.ButtonFechar()
        Me.InfoFlag1 = New NORRARA.Visual.InfoFlag()
        Me.lk_nivel = New NORRARA.Visual.LinkLabel()
        Me.lk_codigo = New NORRARA.Visual.LinkLabel()
        Me.lk_lista = New NORRARA.Visual.LinkLabel()
        Me.lk_conta = New NORRARA.Visual.LinkLabel()
        Me.lblComparador = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.InfoFlag1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonPesqRapida1
        '
        Me.ButtonPesqRapida1.Location = New System.Drawing.Point(582, 75)
        Me.ButtonPesqRapida1.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPesqRapida1.Name = StringResources.GetCachedString(1277094759)
        Me.ButtonPesqRapida1.TabIndex = 15
        Me.ButtonPesqRapida1.TabStop = False
        '
        'codigo
        '
        Me.codigo.CaracterEspecialPermitir = String.Empty
        Me.codigo.Location = New System.Drawing.Point(105, 54)
        Me.codigo.Margin = New System.Windows.Forms.Padding(1)
        Me.codigo.MaxLength = 10
        Me.codigo.Name = StringResources.GetCachedString(1276823272)
        Me.codigo.Size = New System.Drawing.Size(82, 20)
        Me.codigo.TabIndex = 9
        Me.codigo.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'ButtonPesqRapida2
        '
        Me.ButtonPesqRapida2.Location = New System.Drawing.Point(188, 53)
        Me.ButtonPesqRapida2.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPesqRapida2.Name = StringResources.GetCachedString(1277094781)
        Me.ButtonPesqRapida2.TabIndex = 10
        Me.ButtonPesqRapida2.TabStop = False
        '
        'ButtonPesqRapida3
        '
        Me.ButtonPesqRapida3.Location = New System.Drawing.Point(146, 9)
        Me.ButtonPesqRapida3.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPesqRapida3.Name = StringResources.GetCachedString(1277094742)
        Me.ButtonPesqRapida3.TabIndex = 2
        Me.ButtonPesqRapida3.TabStop = False
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(169, 10)
        Me.TextBox7.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox7.MaxLength = 0
        Me.TextBox7.Name = StringResources.GetCachedString(1277094058)
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.Size = New System.Drawing.Size(412, 20)
        Me.TextBox7.TabIndex = 3
        Me.TextBox7.TabStop = False
        '
        'codativo
        '
        Me.codativo.CaracterEspecialPermitir = String.Empty
        Me.codativo.Location = New System.Drawing.Point(105, 10)
        Me.codativo.Margin = New System.Windows.Forms.Padding(1)
        Me.codativo.MaxLength = 3
        Me.codativo.Name = StringResources.GetCachedString(1277094073)
        Me.codativo.Size = New System.Drawing.Size(40, 20)
        Me.codativo.TabIndex = 1
        Me.codativo.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'codconta
        '
        Me.codconta.CaracterEspecialPermitir = String.Empty
        Me.codconta.Location = New System.Drawing.Point(105, 76)
        Me.codconta.Margin = New System.Windows.Forms.Padding(1)
        Me.codconta.MaxLength = 13
        Me.codconta.Name = StringResources.GetCachedString(1276953846)
        Me.codconta.Size = New System.Drawing.Size(103, 20)
        Me.codconta.TabIndex = 12
        Me.codconta.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'plano
        '
        Me.plano.Location = New System.Drawing.Point(209, 75)
        Me.plano.Margin = New System.Windows.Forms.Padding(0)
        Me.plano.Name = StringResources.GetCachedString(1276953756)
        Me.plano.TabIndex = 13
        Me.plano.TabStop = False
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(232, 76)
        Me.TextBox8.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox8.MaxLength = 0
        Me.TextBox8.Name = StringResources.GetCachedString(1276953739)
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.Size = New System.Drawing.Size(349, 20)
        Me.TextBox8.TabIndex = 14
        Me.TextBox8.TabStop = False
        '
        'vcodconta
        '
        Me.vcodconta.CaracterEspecialPermitir = String.Empty
        Me.vcodconta.Location = New System.Drawing.Point(105, 32)
        Me.vcodconta.Margin = New System.Windows.Forms.Padding(1)
        Me.vcodconta.MaxLength = 10
        Me.vcodconta.Name = StringResources.GetCachedString(1276819789)
        Me.vcodconta.Size = New System.Drawing.Size(82, 20)
        Me.vcodconta.TabIndex = 5
        Me.vcodconta.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'ButtonPesqRapida5
        '
        Me.ButtonPesqRapida5.Location = New System.Drawing.Point(188, 31)
        Me.ButtonPesqRapida5.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonPesqRapida5.Name = StringResources.GetCachedString(1276823203)
        Me.ButtonPesqRapida5.TabIndex = 6
        Me.ButtonPesqRapida5.TabStop = False
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(211, 32)
        Me.TextBox13.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox13.MaxLength = 0
        Me.TextBox13.Name = StringResources.GetCachedString(1276823226)
        Me.TextBox13.ReadOnly = True
        Me.TextBox13.Size = New System.Drawing.Size(370, 20)
        Me.TextBox13.TabIndex = 7
        Me.TextBox13.TabStop = False
        '
        'Grid
        '
        Me.Grid.AllowInsertRemoveRows = False
        Me.Grid.AllowMenus = False
        Me.Grid.AllowMoveRows = False
        Me.Grid.AllowSort = False
        Me.Grid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.Grid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.Grid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid.IsReady = True
        Me.Grid.Location = New System.Drawing.Point(6, 114)
        Me.Grid.Name = StringResources.GetCachedString(1277094024)
        Me.Grid.ReadOnly = False
        Me.Grid.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Grid.Size = New System.Drawing.Size(603, 226)
        Me.Grid.TabIndex = 17
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ButtonBloquear1)
        Me.GroupBox4.Controls.Add(Me.ButtonVisImpressao1)
        Me.GroupBox4.Controls.Add(Me.ButtonImprimir1)
        Me.GroupBox4.Controls.Add(Me.ButtonUltimo1)
        Me.GroupBox4.Controls.Add(Me.ButtonProximo1)
        Me.GroupBox4.Controls.Add(Me.ButtonAnterior1)
        Me.GroupBox4.Controls.Add(Me.ButtonPrimeiro1)
        Me.GroupBox4.Controls.Add(Me.ButtonExcluir1)
        Me.GroupBox4.Controls.Add(Me.ButtonNovo1)
        Me.GroupBox4.Controls.Add(Me.ButtonGravar1)
        Me.GroupBox4.Controls.Add(Me.ButtonFechar1)
        Me.GroupBox4.Controls.Add(Me.InfoFlag1)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox4.Location = New System.Drawing.Point(0, 379)
        Me.GroupBox4.Name = StringResources.GetCachedString(1276820286)
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox4.Size = New System.Drawing.Size(614, 42)
        Me.GroupBox4.TabIndex = 18
        Me.GroupBox4.TabStop = False
        '
        'ButtonBloquear1
        '
        Me.ButtonBloquear1.Appearance = System.Windows.Forms.Appearance.Button
        Me.ButtonBloquear1.Location = New System.Drawing.Point(171, 12)
        Me.ButtonBloquear1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonBloquear1.Name = StringResources.GetCachedString(1276644096)
        Me.ButtonBloquear1.NaoDestacarBloqueado = False
        Me.ButtonBloquear1.TabIndex = 6
        Me.ButtonBloquear1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonVisImpressao1
        '
        Me.ButtonVisImpressao1.Enabled = False
        Me.ButtonVisImpressao1.Location = New System.Drawing.Point(144, 12)
        Me.ButtonVisImpressao1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonVisImpressao1.Name = StringResources.GetCachedString(1276819703)
        Me.ButtonVisImpressao1.TabIndex = 5
        '
        'ButtonImprimir1
        '
        Me.ButtonImprimir1.Enabled = False
        Me.ButtonImprimir1.Location = New System.Drawing.Point(117, 12)
        Me.ButtonImprimir1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonImprimir1.Name = StringResources.GetCachedString(1276819681)
        Me.ButtonImprimir1.TabIndex = 4
        '
        'ButtonUltimo1
        '
        Me.ButtonUltimo1.Location = New System.Drawing.Point(87, 12)
        Me.ButtonUltimo1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonUltimo1.Name = StringResources.GetCachedString(1276819596)
        Me.ButtonUltimo1.TabIndex = 3
        '
        'ButtonProximo1
        '
        Me.ButtonProximo1.Location = New System.Drawing.Point(60, 12)
        Me.ButtonProximo1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonProximo1.Name = StringResources.GetCachedString(1276819643)
        Me.ButtonProximo1.TabIndex = 2
        '
        'ButtonAnterior1
        '
        Me.ButtonAnterior1.Location = New System.Drawing.Point(33, 12)
        Me.ButtonAnterior1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonAnterior1.Name = StringResources.GetCachedString(1276819622)
        Me.ButtonAnterior1.TabIndex = 1
        '
        'ButtonPrimeiro1
        '
        Me.ButtonPrimeiro1.Location = New System.Drawing.Point(6, 12)
        Me.ButtonPrimeiro1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ButtonPrimeiro1.Name = StringResources.GetCachedString(1276820301)
        Me.ButtonPrimeiro1.TabIndex = 0
        '
        'ButtonExcluir1
        '
        Me.ButtonExcluir1.Location = New System.Drawing.Point(486, 12)
        Me.ButtonExcluir1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonExcluir1.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonExcluir1.Name = StringResources.GetCachedString(1276820348)
        Me.ButtonExcluir1.TabIndex = 9
        '
        'ButtonNovo1
        '
        Me.ButtonNovo1.Location = New System.Drawing.Point(360, 12)
        Me.ButtonNovo1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonNovo1.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonNovo1.Name = StringResources.GetCachedString(1276820338)
        Me.ButtonNovo1.TabIndex = 7
        '
        'ButtonGravar1
        '
        Me.ButtonGravar1.Location = New System.Drawing.Point(423, 12)
        Me.ButtonGravar1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonGravar1.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonGravar1.Name = StringResources.GetCachedString(1276820322)
        Me.ButtonGravar1.TabIndex = 8
        '
        'ButtonFechar1
        '
        Me.ButtonFechar1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonFechar1.Location = New System.Drawing.Point(549, 12)
        Me.ButtonFechar1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ButtonFechar1.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonFechar1.Name = StringResources.GetCachedString(1276820242)
        Me.ButtonFechar1.TabIndex = 10
        '
        'InfoFlag1
        '
        Me.InfoFlag1.Disabled = False
        Me.InfoFlag1.Location = New System.Drawing.Point(198, 12)
        Me.InfoFlag1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.InfoFlag1.Name = StringResources.GetCachedString(1276819657)
        Me.InfoFlag1.TabIndex = 25
        Me.InfoFlag1.TabStop = False
        '
        'lk_nivel
        '
        Me.lk_nivel.AutoSize = True
        Me.lk_nivel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lk_nivel.Location = New System.Drawing.Point(42, 57)
        Me.lk_nivel.Margin = New System.Windows.Forms.Padding(0)
        Me.lk_nivel.Name = StringResources.GetCachedString(1277094040)
        Me.lk_nivel.Size = New System.Drawing.Size(61, 13)
        Me.lk_nivel.TabIndex = 8
        Me.lk_nivel.Text = StringResources.GetCachedString(1277094126)
        Me.lk_nivel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lk_codigo
        '
        Me.lk_codigo.AutoSize = True
        Me.lk_codigo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lk_codigo.Location = New System.Drawing.Point(56, 13)
        Me.lk_codigo.Margin = New System.Windows.Forms.Padding(0)
        Me.lk_codigo.Name = StringResources.GetCachedString(1277094142)
        Me.lk_codigo.Size = New System.Drawing.Size(48, 13)
        Me.lk_codigo.TabIndex = 0
        Me.lk_codigo.Text = StringResources.GetCachedString(1277094089)
        Me.lk_codigo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lk_lista
        '
        Me.lk_lista.AutoSize = True
        Me.lk_lista.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lk_lista.Location = New System.Drawing.Point(59, 79)
        Me.lk_lista.Margin = New System.Windows.Forms.Padding(0)
        Me.lk_lista.Name = StringResources.GetCachedString(1276953644)
        Me.lk_lista.Size = New System.Drawing.Size(44, 13)
        Me.lk_lista.TabIndex = 11
        Me.lk_lista.Text = StringResources.GetCachedString(1276684478)
        Me.lk_lista.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lk_conta
        '
        Me.lk_conta.AutoSize = True
        Me.lk_conta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lk_conta.Location = New System.Drawing.Point(42, 35)
        Me.lk_conta.Margin = New System.Windows.Forms.Padding(0)
        Me.lk_conta.Name = StringResources.GetCachedString(1276823151)
        Me.lk_conta.Size = New System.Drawing.Size(61, 13)
        Me.lk_conta.TabIndex = 4
        Me.lk_conta.Text = StringResources.GetCachedString(1276846175)
        Me.lk_conta.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblComparador
        '
        Me.lblComparador.AutoSize = True
        Me.lblComparador.Location = New System.Drawing.Point(3, 98)
        Me.lblComparador.Margin = New System.Windows.Forms.Padding(0)
        Me.lblComparador.Name = StringResources.GetCachedString(1277094104)
        Me.lblComparador.Size = New System.Drawing.Size(88, 13)
        Me.lblComparador.TabIndex = 16
        Me.lblComparador.Text = StringResources.GetCachedString(1276659188)
        '
        'Label21
        '
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label21.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label21.Location = New System.Drawing.Point(0, 343)
        Me.Label21.Margin = New System.Windows.Forms.Padding(0)
        Me.Label21.Name = StringResources.GetCachedString(1276831788)
        Me.Label21.Size = New System.Drawing.Size(614, 36)
        Me.Label21.TabIndex = 21
        Me.Label21.Text = resources.GetString(StringResources.GetCachedString(1277093931))
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RecordForm10
        '
        Me.ClientSize = New System.Drawing.Size(614, 421)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.ButtonPesqRapida1)
        Me.Controls.Add(Me.codigo)
        Me.Controls.Add(Me.ButtonPesqRapida2)
        Me.Controls.Add(Me.ButtonPesqRapida3)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.codativo)
        Me.Controls.Add(Me.codconta)
        Me.Controls.Add(Me.plano)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.vcodconta)
        Me.Controls.Add(Me.ButtonPesqRapida5)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lk_nivel)
        Me.Controls.Add(Me.lk_codigo)
        Me.Controls.Add(Me.lk_lista)
        Me.Controls.Add(Me.lk_conta)
        Me.Controls.Add(Me.lblComparador)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MinimumSize = New System.Drawing.Size(630, 460)
        Me.Name = StringResources.GetCachedString(1277093950)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277093914)
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.InfoFlag1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
