<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm13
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm13))
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnVisualizar = New NORRARA.Visual.ButtonVisualizar()
        Me.lblBanco = New System.Windows.Forms.Label()
        Me.txtNomeProduto = New NORRARA.Visual.TextBox()
        Me.cboBanco = New System.Windows.Forms.ComboBox()
        Me.txtCodCarteira = New NORRARA.Visual.TextBox()
        Me.btnPesqCarteira = New NORRARA.Visual.ButtonPesqRapida()
        Me.txtNomeCarteira = New System.Windows.Forms.TextBox()
        Me.cboTipo = New System.Windows.Forms.ComboBox()
        Me.txtDataFim = New System.Windows.Forms.DateTimePicker()
        Me.txtDataInicio = New System.Windows.Forms.DateTimePicker()
        Me.lstColunas = New NORRARA.Visual.ListView()
        Me.colColunas = New System.Windows.Forms.ColumnHeader()
        Me.fgConsulta = New NORRARA.Visual.FlexGrid()
        Me.lblSemRegistros = New System.Windows.Forms.Label()
        Me.grpBotoes = New System.Windows.Forms.GroupBox()
        Me.btnConsultar = New NORRARA.Visual.ButtonConsultar()
        Me.btnFechar = New NORRARA.Visual.ButtonFechar()
        Me.lblNomeProduto = New System.Windows.Forms.Label()
        Me.lnkCarteira = New NORRARA.Visual.LinkLabel()
        Me.lblPeriodo = New System.Windows.Forms.Label()
        Me.lblColunas = New System.Windows.Forms.Label()
        Me.lblTipo = New System.Windows.Forms.Label()
        CType(Me.fgConsulta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBotoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnVisualizar
        '
        Me.btnVisualizar.Location = New System.Drawing.Point(564, 12)
        Me.btnVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnVisualizar.Name = StringResources.GetCachedString(1276826238)
        Me.btnVisualizar.TabIndex = 1
        '
        'lblBanco
        '
        Me.lblBanco.Location = New System.Drawing.Point(9, 133)
        Me.lblBanco.Margin = New System.Windows.Forms.Padding(0)
        Me.lblBanco.Name = StringResources.GetCachedString(1277006252)
        Me.lblBanco.Size = New System.Drawing.Size(97, 19)
        Me.lblBanco.TabIndex = 8
        Me.lblBanco.Text = StringResources.GetCachedString(1277006211)
        Me.lblBanco.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Hints.SetToolTip(Me.lblBanco, StringResources.GetCachedString(1277051950))
        '
        'txtNomeProduto
        '
        Me.txtNomeProduto.Location = New System.Drawing.Point(579, 112)
        Me.txtNomeProduto.MaxLength = 20
        Me.txtNomeProduto.Name = StringResources.GetCachedString(1277007094)
        Me.txtNomeProduto.Size = New System.Drawing.Size(109, 20)
        Me.txtNomeProduto.TabIndex = 11
        Me.txtNomeProduto.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        Me.txtNomeProduto.Visible = False
        '
        'cboBanco
        '
        Me.cboBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBanco.Location = New System.Drawing.Point(111, 133)
        Me.cboBanco.Name = StringResources.GetCachedString(1277023786)
        Me.cboBanco.Size = New System.Drawing.Size(334, 21)
        Me.cboBanco.TabIndex = 9
        '
        'txtCodCarteira
        '
        Me.txtCodCarteira.Location = New System.Drawing.Point(111, 112)
        Me.txtCodCarteira.MaxLength = 10
        Me.txtCodCarteira.Name = StringResources.GetCachedString(1276819789)
        Me.txtCodCarteira.Size = New System.Drawing.Size(82, 20)
        Me.txtCodCarteira.TabIndex = 5
        Me.txtCodCarteira.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'btnPesqCarteira
        '
        Me.btnPesqCarteira.Location = New System.Drawing.Point(195, 112)
        Me.btnPesqCarteira.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPesqCarteira.Name = StringResources.GetCachedString(1276823203)
        Me.btnPesqCarteira.TabIndex = 6
        Me.btnPesqCarteira.TabStop = False
        '
        'txtNomeCarteira
        '
        Me.txtNomeCarteira.Location = New System.Drawing.Point(216, 112)
        Me.txtNomeCarteira.MaxLength = 0
        Me.txtNomeCarteira.Name = StringResources.GetCachedString(1276823226)
        Me.txtNomeCarteira.ReadOnly = True
        Me.txtNomeCarteira.Size = New System.Drawing.Size(226, 20)
        Me.txtNomeCarteira.TabIndex = 7
        Me.txtNomeCarteira.TabStop = False
        '
        'cboTipo
        '
        Me.cboTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipo.Location = New System.Drawing.Point(111, 3)
        Me.cboTipo.Name = StringResources.GetCachedString(1276826195)
        Me.cboTipo.Size = New System.Drawing.Size(577, 21)
        Me.cboTipo.TabIndex = 1
        '
        'txtDataFim
        '
        Me.txtDataFim.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txtDataFim.Location = New System.Drawing.Point(606, 133)
        Me.txtDataFim.Name = StringResources.GetCachedString(1277051923)
        Me.txtDataFim.Size = New System.Drawing.Size(82, 20)
        Me.txtDataFim.TabIndex = 14
        '
        'txtDataInicio
        '
        Me.txtDataInicio.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txtDataInicio.Location = New System.Drawing.Point(522, 133)
        Me.txtDataInicio.Name = StringResources.GetCachedString(1276823288)
        Me.txtDataInicio.Size = New System.Drawing.Size(82, 20)
        Me.txtDataInicio.TabIndex = 13
        '
        'lstColunas
        '
        Me.lstColunas.CheckBoxes = True
        Me.lstColunas.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colColunas})
        Me.lstColunas.FullRowSelect = True
        Me.lstColunas.Location = New System.Drawing.Point(111, 27)
        Me.lstColunas.Name = StringResources.GetCachedString(1276826507)
        Me.lstColunas.Size = New System.Drawing.Size(577, 79)
        Me.lstColunas.TabIndex = 3
        Me.lstColunas.View = System.Windows.Forms.View.Details
        '
        'colColunas
        '
        Me.colColunas.Text = StringResources.GetCachedString(1276826526)
        Me.colColunas.Width = 353
        '
        'fgConsulta
        '
        Me.fgConsulta.AllowMoveRows = False
        Me.fgConsulta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgConsulta.AutoRedraw = True
        Me.fgConsulta.Location = New System.Drawing.Point(6, 160)
        Me.fgConsulta.Name = StringResources.GetCachedString(1276644680)
        Me.fgConsulta.ShowLineNumbers = True
        Me.fgConsulta.Size = New System.Drawing.Size(682, 268)
        Me.fgConsulta.TabIndex = 15
        '
        'lblSemRegistros
        '
        Me.lblSemRegistros.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSemRegistros.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSemRegistros.ForeColor = System.Drawing.Color.Gray
        Me.lblSemRegistros.Location = New System.Drawing.Point(141, 279)
        Me.lblSemRegistros.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSemRegistros.Name = StringResources.GetCachedString(1276644651)
        Me.lblSemRegistros.Size = New System.Drawing.Size(412, 31)
        Me.lblSemRegistros.TabIndex = 16
        Me.lblSemRegistros.Text = StringResources.GetCachedString(1276826572)
        Me.lblSemRegistros.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpBotoes
        '
        Me.grpBotoes.Controls.Add(Me.btnVisualizar)
        Me.grpBotoes.Controls.Add(Me.btnConsultar)
        Me.grpBotoes.Controls.Add(Me.btnFechar)
        Me.grpBotoes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpBotoes.Location = New System.Drawing.Point(0, 433)
        Me.grpBotoes.Name = StringResources.GetCachedString(1276820286)
        Me.grpBotoes.Padding = New System.Windows.Forms.Padding(0)
        Me.grpBotoes.Size = New System.Drawing.Size(694, 42)
        Me.grpBotoes.TabIndex = 17
        Me.grpBotoes.TabStop = False
        '
        'btnConsultar
        '
        Me.btnConsultar.Location = New System.Drawing.Point(500, 12)
        Me.btnConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnConsultar.Name = StringResources.GetCachedString(1276644028)
        Me.btnConsultar.TabIndex = 0
        '
        'btnFechar
        '
        Me.btnFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnFechar.Location = New System.Drawing.Point(628, 12)
        Me.btnFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnFechar.Name = StringResources.GetCachedString(1276820242)
        Me.btnFechar.TabIndex = 2
        '
        'lblNomeProduto
        '
        Me.lblNomeProduto.Location = New System.Drawing.Point(411, 115)
        Me.lblNomeProduto.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNomeProduto.Name = StringResources.GetCachedString(1277007276)
        Me.lblNomeProduto.Size = New System.Drawing.Size(163, 13)
        Me.lblNomeProduto.TabIndex = 10
        Me.lblNomeProduto.Text = StringResources.GetCachedString(1276911033)
        Me.lblNomeProduto.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNomeProduto.Visible = False
        '
        'lnkCarteira
        '
        Me.lnkCarteira.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lnkCarteira.Location = New System.Drawing.Point(39, 112)
        Me.lnkCarteira.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkCarteira.Name = StringResources.GetCachedString(1276823151)
        Me.lnkCarteira.Size = New System.Drawing.Size(67, 19)
        Me.lnkCarteira.TabIndex = 4
        Me.lnkCarteira.Text = StringResources.GetCachedString(1276829666)
        Me.lnkCarteira.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPeriodo
        '
        Me.lblPeriodo.Location = New System.Drawing.Point(420, 133)
        Me.lblPeriodo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPeriodo.Name = StringResources.GetCachedString(1276822351)
        Me.lblPeriodo.Size = New System.Drawing.Size(97, 19)
        Me.lblPeriodo.TabIndex = 12
        Me.lblPeriodo.Text = StringResources.GetCachedString(1276826429)
        Me.lblPeriodo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblColunas
        '
        Me.lblColunas.Location = New System.Drawing.Point(39, 27)
        Me.lblColunas.Margin = New System.Windows.Forms.Padding(0)
        Me.lblColunas.Name = StringResources.GetCachedString(1276826385)
        Me.lblColunas.Size = New System.Drawing.Size(67, 19)
        Me.lblColunas.TabIndex = 2
        Me.lblColunas.Text = StringResources.GetCachedString(1276826466)
        Me.lblColunas.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTipo
        '
        Me.lblTipo.Location = New System.Drawing.Point(39, 3)
        Me.lblTipo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTipo.Name = StringResources.GetCachedString(1276826481)
        Me.lblTipo.Size = New System.Drawing.Size(67, 19)
        Me.lblTipo.TabIndex = 0
        Me.lblTipo.Text = StringResources.GetCachedString(1276826439)
        Me.lblTipo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryForm13
        '
        Me.AcceptButton = Me.btnConsultar
        Me.CancelButton = Me.btnFechar
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.lblSemRegistros)
        Me.Controls.Add(Me.fgConsulta)
        Me.Controls.Add(Me.txtNomeProduto)
        Me.Controls.Add(Me.cboBanco)
        Me.Controls.Add(Me.txtCodCarteira)
        Me.Controls.Add(Me.btnPesqCarteira)
        Me.Controls.Add(Me.txtNomeCarteira)
        Me.Controls.Add(Me.cboTipo)
        Me.Controls.Add(Me.txtDataFim)
        Me.Controls.Add(Me.txtDataInicio)
        Me.Controls.Add(Me.lstColunas)
        Me.Controls.Add(Me.grpBotoes)
        Me.Controls.Add(Me.lblNomeProduto)
        Me.Controls.Add(Me.lblBanco)
        Me.Controls.Add(Me.lnkCarteira)
        Me.Controls.Add(Me.lblPeriodo)
        Me.Controls.Add(Me.lblColunas)
        Me.Controls.Add(Me.lblTipo)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1277052007)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277051970)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.fgConsulta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBotoes.ResumeLayout(False)
        Me.grpBotoes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents txtNomeProduto As NORRARA.Visual.TextBox
    Friend WithEvents cboBanco As System.Windows.Forms.ComboBox
    Friend WithEvents txtCodCarteira As NORRARA.Visual.TextBox
    Friend WithEvents btnPesqCarteira As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents txtNomeCarteira As System.Windows.Forms.TextBox
    Friend WithEvents cboTipo As System.Windows.Forms.ComboBox
    Friend WithEvents txtDataFim As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDataInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents colColunas As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstColunas As NORRARA.Visual.ListView
    Friend WithEvents fgConsulta As NORRARA.Visual.FlexGrid
    Friend WithEvents lblSemRegistros As System.Windows.Forms.Label
    Friend WithEvents btnVisualizar As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents btnConsultar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents btnFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents grpBotoes As System.Windows.Forms.GroupBox
    Friend WithEvents lblNomeProduto As System.Windows.Forms.Label
    Friend WithEvents lblBanco As System.Windows.Forms.Label
    Friend WithEvents lnkCarteira As NORRARA.Visual.LinkLabel
    Friend WithEvents lblPeriodo As System.Windows.Forms.Label
    Friend WithEvents lblColunas As System.Windows.Forms.Label
    Friend WithEvents lblTipo As System.Windows.Forms.Label
End Class
