Imports NORRARA
Imports NORRARA.Visual

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaColecaoForm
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
    Friend WithEvents CmbColecao As System.Windows.Forms.ComboBox
    Friend WithEvents CmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents TxtPesquisa As System.Windows.Forms.TextBox
    Friend WithEvents ColDescricao As System.Windows.Forms.ColumnHeader
    Friend WithEvents LstResultados As NORRARA.Visual.ListView
    Friend WithEvents GrdDados As NORRARA.Visual.FlexGrid
    Friend WithEvents LblMensagem As System.Windows.Forms.Label
    Friend WithEvents BtnVisualizar As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents BtnConsultar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents BtnFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents GrpBotoes As System.Windows.Forms.GroupBox
    Friend WithEvents LblColecao As System.Windows.Forms.Label
    Friend WithEvents LblLista As System.Windows.Forms.Label
    Friend WithEvents LblTipo As System.Windows.Forms.Label
    Friend WithEvents LblPesquisa As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaColecaoForm))
        Me.DicaFerramenta = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnVisualizar = New NORRARA.Visual.ButtonVisualizar()
        Me.CmbColecao = New System.Windows.Forms.ComboBox()
        Me.CmbTipo = New System.Windows.Forms.ComboBox()
        Me.TxtPesquisa = New System.Windows.Forms.TextBox()
        Me.LstResultados = New NORRARA.Visual.ListView()
        Me.ColDescricao = New System.Windows.Forms.ColumnHeader()
        Me.GrdDados = New NORRARA.Visual.FlexGrid()
        Me.LblMensagem = New System.Windows.Forms.Label()
        Me.GrpBotoes = New System.Windows.Forms.GroupBox()
        Me.BtnConsultar = New NORRARA.Visual.ButtonConsultar()
        Me.BtnFechar = New NORRARA.Visual.ButtonFechar()
        Me.LblColecao = New System.Windows.Forms.Label()
        Me.LblLista = New System.Windows.Forms.Label()
        Me.LblTipo = New System.Windows.Forms.Label()
        Me.LblPesquisa = New System.Windows.Forms.Label()
        CType(Me.GrdDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBotoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnVisualizar
        '
        Me.BtnVisualizar.Location = New System.Drawing.Point(564, 12)
        Me.BtnVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BtnVisualizar.Name = StringResources.GetCachedString(1276826238)
        Me.BtnVisualizar.TabIndex = 1
        '
        'CmbColecao
        '
        Me.CmbColecao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbColecao.Location = New System.Drawing.Point(105, 136)
        Me.CmbColecao.Name = StringResources.GetCachedString(1276515865)
        Me.CmbColecao.Size = New System.Drawing.Size(304, 21)
        Me.CmbColecao.TabIndex = 7
        '
        'CmbTipo
        '
        Me.CmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTipo.Location = New System.Drawing.Point(105, 3)
        Me.CmbTipo.Name = StringResources.GetCachedString(1276826195)
        Me.CmbTipo.Size = New System.Drawing.Size(583, 21)
        Me.CmbTipo.TabIndex = 1
        '
        'TxtPesquisa
        '
        Me.TxtPesquisa.Location = New System.Drawing.Point(105, 115)
        Me.TxtPesquisa.MaxLength = 40
        Me.TxtPesquisa.Name = StringResources.GetCachedString(1276819506)
        Me.TxtPesquisa.Size = New System.Drawing.Size(427, 20)
        Me.TxtPesquisa.TabIndex = 5
        '
        'LstResultados
        '
        Me.LstResultados.CheckBoxes = True
        Me.LstResultados.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColDescricao})
        Me.LstResultados.FullRowSelect = True
        Me.LstResultados.Location = New System.Drawing.Point(105, 27)
        Me.LstResultados.Name = StringResources.GetCachedString(1276826507)
        Me.LstResultados.Size = New System.Drawing.Size(583, 82)
        Me.LstResultados.TabIndex = 3
        Me.LstResultados.View = System.Windows.Forms.View.Details
        '
        'ColDescricao
        '
        Me.ColDescricao.Text = StringResources.GetCachedString(1276826526)
        Me.ColDescricao.Width = 353
        '
        'GrdDados
        '
        Me.GrdDados.AllowMoveRows = False
        Me.GrdDados.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GrdDados.AutoRedraw = True
        Me.GrdDados.Location = New System.Drawing.Point(6, 163)
        Me.GrdDados.Name = StringResources.GetCachedString(1276644680)
        Me.GrdDados.ShowLineNumbers = True
        Me.GrdDados.Size = New System.Drawing.Size(682, 265)
        Me.GrdDados.TabIndex = 8
        '
        'LblMensagem
        '
        Me.LblMensagem.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblMensagem.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMensagem.ForeColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.LblMensagem.Location = New System.Drawing.Point(141, 280)
        Me.LblMensagem.Margin = New System.Windows.Forms.Padding(0)
        Me.LblMensagem.Name = StringResources.GetCachedString(1276644651)
        Me.LblMensagem.Size = New System.Drawing.Size(412, 31)
        Me.LblMensagem.TabIndex = 9
        Me.LblMensagem.Text = StringResources.GetCachedString(1276826572)
        Me.LblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpBotoes
        '
        Me.GrpBotoes.Controls.Add(Me.BtnVisualizar)
        Me.GrpBotoes.Controls.Add(Me.BtnConsultar)
        Me.GrpBotoes.Controls.Add(Me.BtnFechar)
        Me.GrpBotoes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GrpBotoes.Location = New System.Drawing.Point(0, 433)
        Me.GrpBotoes.Name = StringResources.GetCachedString(1276820286)
        Me.GrpBotoes.Padding = New System.Windows.Forms.Padding(0)
        Me.GrpBotoes.Size = New System.Drawing.Size(694, 42)
        Me.GrpBotoes.TabIndex = 10
        Me.GrpBotoes.TabStop = False
        '
        'BtnConsultar
        '
        Me.BtnConsultar.Location = New System.Drawing.Point(500, 12)
        Me.BtnConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BtnConsultar.Name = StringResources.GetCachedString(1276644028)
        Me.BtnConsultar.TabIndex = 0
        '
        'BtnFechar
        '
        Me.BtnFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnFechar.Location = New System.Drawing.Point(628, 12)
        Me.BtnFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.BtnFechar.Name = StringResources.GetCachedString(1276820242)
        Me.BtnFechar.TabIndex = 2
        '
        'LblColecao
        '
        Me.LblColecao.Location = New System.Drawing.Point(9, 136)
        Me.LblColecao.Margin = New System.Windows.Forms.Padding(0)
        Me.LblColecao.Name = StringResources.GetCachedString(1276515928)
        Me.LblColecao.Size = New System.Drawing.Size(94, 19)
        Me.LblColecao.TabIndex = 6
        Me.LblColecao.Text = StringResources.GetCachedString(1276914519)
        Me.LblColecao.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblLista
        '
        Me.LblLista.Location = New System.Drawing.Point(33, 27)
        Me.LblLista.Margin = New System.Windows.Forms.Padding(0)
        Me.LblLista.Name = StringResources.GetCachedString(1276826385)
        Me.LblLista.Size = New System.Drawing.Size(67, 19)
        Me.LblLista.TabIndex = 2
        Me.LblLista.Text = StringResources.GetCachedString(1276826466)
        Me.LblLista.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTipo
        '
        Me.LblTipo.Location = New System.Drawing.Point(33, 3)
        Me.LblTipo.Margin = New System.Windows.Forms.Padding(0)
        Me.LblTipo.Name = StringResources.GetCachedString(1276826481)
        Me.LblTipo.Size = New System.Drawing.Size(67, 19)
        Me.LblTipo.TabIndex = 0
        Me.LblTipo.Text = StringResources.GetCachedString(1276826439)
        Me.LblTipo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblPesquisa
        '
        Me.LblPesquisa.Location = New System.Drawing.Point(27, 115)
        Me.LblPesquisa.Margin = New System.Windows.Forms.Padding(0)
        Me.LblPesquisa.Name = StringResources.GetCachedString(1276819582)
        Me.LblPesquisa.Size = New System.Drawing.Size(73, 19)
        Me.LblPesquisa.TabIndex = 4
        Me.LblPesquisa.Text = StringResources.GetCachedString(1276819533)
        Me.LblPesquisa.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConsultaColecaoForm
        '
        Me.AcceptButton = Me.BtnConsultar
        Me.CancelButton = Me.BtnFechar
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.LblMensagem)
        Me.Controls.Add(Me.GrdDados)
        Me.Controls.Add(Me.CmbColecao)
        Me.Controls.Add(Me.CmbTipo)
        Me.Controls.Add(Me.TxtPesquisa)
        Me.Controls.Add(Me.LstResultados)
        Me.Controls.Add(Me.GrpBotoes)
        Me.Controls.Add(Me.LblColecao)
        Me.Controls.Add(Me.LblLista)
        Me.Controls.Add(Me.LblTipo)
        Me.Controls.Add(Me.LblPesquisa)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276544260)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276544285)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GrdDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBotoes.ResumeLayout(False)
        Me.GrpBotoes.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
End Class
