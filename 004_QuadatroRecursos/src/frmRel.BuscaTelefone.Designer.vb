<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaForm11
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaForm11))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdVisualizar = New NORRARA.Visual.ButtonVisualizar()
        Me.cboPrintMode = New System.Windows.Forms.ComboBox()
        Me.txtNomeCli = New System.Windows.Forms.TextBox()
        Me.udtTelefoneCli = New NORRARA.Visual.TextBox()
        Me.txtProfissaoCli = New System.Windows.Forms.TextBox()
        Me.txtEnderecoCli = New System.Windows.Forms.TextBox()
        Me.cboPais = New System.Windows.Forms.ComboBox()
        Me.txtBairroCli = New System.Windows.Forms.TextBox()
        Me.lvwCampos = New NORRARA.Visual.ListView()
        Me.colCampos = New System.Windows.Forms.ColumnHeader()
        Me.fgdResultado = New NORRARA.Visual.FlexGrid()
        Me.lblPeriodo = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.GroupBox()
        Me.cmdConsultar = New NORRARA.Visual.ButtonConsultar()
        Me.cmdFechar = New NORRARA.Visual.ButtonFechar()
        Me.lblLabel7 = New System.Windows.Forms.Label()
        Me.lblLabel6 = New System.Windows.Forms.Label()
        Me.lblLabel5 = New System.Windows.Forms.Label()
        Me.lblLabel4 = New System.Windows.Forms.Label()
        Me.lblLabel3 = New System.Windows.Forms.Label()
        Me.lblLabel2 = New System.Windows.Forms.Label()
        Me.lblLabel1 = New System.Windows.Forms.Label()
        Me.lblLabel0 = New System.Windows.Forms.Label()
        CType(Me.fgdResultado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        Me.cmdVisualizar.Location = New System.Drawing.Point(564, 12)
        Me.cmdVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.cmdVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdVisualizar.Name = StringResources.GetCachedString(1276826238)
        Me.cmdVisualizar.TabIndex = 1
        Me.cboPrintMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintMode.Location = New System.Drawing.Point(441, 156)
        Me.cboPrintMode.Name = StringResources.GetCachedString(1276821538)
        Me.cboPrintMode.Size = New System.Drawing.Size(247, 21)
        Me.cboPrintMode.TabIndex = 15
        Me.txtNomeCli.Location = New System.Drawing.Point(105, 114)
        Me.txtNomeCli.MaxLength = 40
        Me.txtNomeCli.Name = StringResources.GetCachedString(1276940055)
        Me.txtNomeCli.Size = New System.Drawing.Size(265, 20)
        Me.txtNomeCli.TabIndex = 5
        Me.udtTelefoneCli.CaracterEspecialPermitir = String.Empty
        Me.udtTelefoneCli.Location = New System.Drawing.Point(441, 135)
        Me.udtTelefoneCli.MaxLength = 8
        Me.udtTelefoneCli.Name = StringResources.GetCachedString(1276940081)
        Me.udtTelefoneCli.Size = New System.Drawing.Size(97, 20)
        Me.udtTelefoneCli.TabIndex = 13
        Me.udtTelefoneCli.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.txtProfissaoCli.Location = New System.Drawing.Point(105, 135)
        Me.txtProfissaoCli.MaxLength = 30
        Me.txtProfissaoCli.Name = StringResources.GetCachedString(1277105605)
        Me.txtProfissaoCli.Size = New System.Drawing.Size(265, 20)
        Me.txtProfissaoCli.TabIndex = 7
        Me.txtEnderecoCli.Location = New System.Drawing.Point(441, 114)
        Me.txtEnderecoCli.MaxLength = 20
        Me.txtEnderecoCli.Name = StringResources.GetCachedString(1276940128)
        Me.txtEnderecoCli.Size = New System.Drawing.Size(247, 20)
        Me.txtEnderecoCli.TabIndex = 11
        Me.cboPais.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPais.Location = New System.Drawing.Point(105, 3)
        Me.cboPais.Name = StringResources.GetCachedString(1276826195)
        Me.cboPais.Size = New System.Drawing.Size(583, 21)
        Me.cboPais.TabIndex = 1
        Me.txtBairroCli.Location = New System.Drawing.Point(105, 156)
        Me.txtBairroCli.MaxLength = 40
        Me.txtBairroCli.Name = StringResources.GetCachedString(1276942827)
        Me.txtBairroCli.Size = New System.Drawing.Size(265, 20)
        Me.txtBairroCli.TabIndex = 9
        Me.lvwCampos.CheckBoxes = True
        Me.lvwCampos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCampos})
        Me.lvwCampos.FullRowSelect = True
        Me.lvwCampos.Location = New System.Drawing.Point(105, 27)
        Me.lvwCampos.Name = StringResources.GetCachedString(1276826507)
        Me.lvwCampos.Size = New System.Drawing.Size(583, 79)
        Me.lvwCampos.TabIndex = 3
        Me.lvwCampos.View = System.Windows.Forms.View.Details
        Me.colCampos.Text = StringResources.GetCachedString(1276826526)
        Me.colCampos.Width = 353
        Me.fgdResultado.AllowMoveRows = False
        Me.fgdResultado.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgdResultado.Location = New System.Drawing.Point(6, 182)
        Me.fgdResultado.Name = StringResources.GetCachedString(1276644680)
        Me.fgdResultado.ShowLineNumbers = True
        Me.fgdResultado.Size = New System.Drawing.Size(682, 245)
        Me.fgdResultado.TabIndex = 16
        Me.lblPeriodo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPeriodo.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodo.ForeColor = System.Drawing.Color.Gray
        Me.lblPeriodo.Location = New System.Drawing.Point(141, 289)
        Me.lblPeriodo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPeriodo.Name = StringResources.GetCachedString(1276644651)
        Me.lblPeriodo.Size = New System.Drawing.Size(412, 31)
        Me.lblPeriodo.TabIndex = 17
        Me.lblPeriodo.Text = StringResources.GetCachedString(1276826572)
        Me.lblPeriodo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Panel1.Controls.Add(Me.cmdVisualizar)
        Me.Panel1.Controls.Add(Me.cmdConsultar)
        Me.Panel1.Controls.Add(Me.cmdFechar)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 433)
        Me.Panel1.Name = StringResources.GetCachedString(1276820286)
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0)
        Me.Panel1.Size = New System.Drawing.Size(694, 42)
        Me.Panel1.TabIndex = 18
        Me.Panel1.TabStop = False
        Me.cmdConsultar.Location = New System.Drawing.Point(500, 12)
        Me.cmdConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.cmdConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdConsultar.Name = StringResources.GetCachedString(1276644028)
        Me.cmdConsultar.TabIndex = 0
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.Location = New System.Drawing.Point(628, 12)
        Me.cmdFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.cmdFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdFechar.Name = StringResources.GetCachedString(1276820242)
        Me.cmdFechar.TabIndex = 2
        Me.lblLabel7.Location = New System.Drawing.Point(345, 156)
        Me.lblLabel7.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLabel7.Name = StringResources.GetCachedString(1276821790)
        Me.lblLabel7.Size = New System.Drawing.Size(91, 19)
        Me.lblLabel7.TabIndex = 14
        Me.lblLabel7.Text = StringResources.GetCachedString(1276821868)
        Me.lblLabel7.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLabel6.Location = New System.Drawing.Point(27, 114)
        Me.lblLabel6.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLabel6.Name = StringResources.GetCachedString(1276939365)
        Me.lblLabel6.Size = New System.Drawing.Size(73, 19)
        Me.lblLabel6.TabIndex = 4
        Me.lblLabel6.Text = StringResources.GetCachedString(1276647885)
        Me.lblLabel6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLabel5.Location = New System.Drawing.Point(393, 135)
        Me.lblLabel5.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLabel5.Name = StringResources.GetCachedString(1276939296)
        Me.lblLabel5.Size = New System.Drawing.Size(43, 19)
        Me.lblLabel5.TabIndex = 12
        Me.lblLabel5.Text = StringResources.GetCachedString(1276647729)
        Me.lblLabel5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLabel4.Location = New System.Drawing.Point(33, 135)
        Me.lblLabel4.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLabel4.Name = StringResources.GetCachedString(1276939334)
        Me.lblLabel4.Size = New System.Drawing.Size(67, 19)
        Me.lblLabel4.TabIndex = 6
        Me.lblLabel4.Text = StringResources.GetCachedString(1276647716)
        Me.lblLabel4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLabel3.Location = New System.Drawing.Point(369, 114)
        Me.lblLabel3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLabel3.Name = StringResources.GetCachedString(1276939382)
        Me.lblLabel3.Size = New System.Drawing.Size(67, 19)
        Me.lblLabel3.TabIndex = 10
        Me.lblLabel3.Text = StringResources.GetCachedString(1276647899)
        Me.lblLabel3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLabel2.Location = New System.Drawing.Point(33, 27)
        Me.lblLabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLabel2.Name = StringResources.GetCachedString(1276826385)
        Me.lblLabel2.Size = New System.Drawing.Size(67, 19)
        Me.lblLabel2.TabIndex = 2
        Me.lblLabel2.Text = StringResources.GetCachedString(1276826466)
        Me.lblLabel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLabel1.Location = New System.Drawing.Point(33, 3)
        Me.lblLabel1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLabel1.Name = StringResources.GetCachedString(1276826481)
        Me.lblLabel1.Size = New System.Drawing.Size(67, 19)
        Me.lblLabel1.TabIndex = 0
        Me.lblLabel1.Text = StringResources.GetCachedString(1276826439)
        Me.lblLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLabel0.Location = New System.Drawing.Point(27, 156)
        Me.lblLabel0.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLabel0.Name = StringResources.GetCachedString(1276942635)
        Me.lblLabel0.Size = New System.Drawing.Size(73, 19)
        Me.lblLabel0.TabIndex = 8
        Me.lblLabel0.Text = StringResources.GetCachedString(1276645214)
        Me.lblLabel0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.AcceptButton = Me.cmdConsultar
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.lblPeriodo)
        Me.Controls.Add(Me.cboPrintMode)
        Me.Controls.Add(Me.txtNomeCli)
        Me.Controls.Add(Me.udtTelefoneCli)
        Me.Controls.Add(Me.txtProfissaoCli)
        Me.Controls.Add(Me.txtEnderecoCli)
        Me.Controls.Add(Me.cboPais)
        Me.Controls.Add(Me.txtBairroCli)
        Me.Controls.Add(Me.lvwCampos)
        Me.Controls.Add(Me.lblLabel7)
        Me.Controls.Add(Me.lblLabel6)
        Me.Controls.Add(Me.lblLabel5)
        Me.Controls.Add(Me.lblLabel4)
        Me.Controls.Add(Me.lblLabel3)
        Me.Controls.Add(Me.lblLabel2)
        Me.Controls.Add(Me.lblLabel1)
        Me.Controls.Add(Me.lblLabel0)
        Me.Controls.Add(Me.fgdResultado)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1275807293)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275807255)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.fgdResultado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cboPrintMode As System.Windows.Forms.ComboBox
    Friend WithEvents txtNomeCli As System.Windows.Forms.TextBox
    Friend WithEvents udtTelefoneCli As NORRARA.Visual.TextBox
    Friend WithEvents txtProfissaoCli As System.Windows.Forms.TextBox
    Friend WithEvents txtEnderecoCli As System.Windows.Forms.TextBox
    Friend WithEvents cboPais As System.Windows.Forms.ComboBox
    Friend WithEvents txtBairroCli As System.Windows.Forms.TextBox
    Friend WithEvents colCampos As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwCampos As NORRARA.Visual.ListView
    Friend WithEvents fgdResultado As NORRARA.Visual.FlexGrid
    Friend WithEvents lblPeriodo As System.Windows.Forms.Label
    Friend WithEvents cmdVisualizar As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents cmdConsultar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents cmdFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents Panel1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLabel7 As System.Windows.Forms.Label
    Friend WithEvents lblLabel6 As System.Windows.Forms.Label
    Friend WithEvents lblLabel5 As System.Windows.Forms.Label
    Friend WithEvents lblLabel4 As System.Windows.Forms.Label
    Friend WithEvents lblLabel3 As System.Windows.Forms.Label
    Friend WithEvents lblLabel2 As System.Windows.Forms.Label
    Friend WithEvents lblLabel1 As System.Windows.Forms.Label
    Friend WithEvents lblLabel0 As System.Windows.Forms.Label
End Class
