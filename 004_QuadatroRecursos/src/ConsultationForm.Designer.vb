<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConsultationForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    Public toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cboSituacao As System.Windows.Forms.ComboBox
    Friend WithEvents txtPesquisa As System.Windows.Forms.TextBox
    Friend WithEvents columnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwAtrib As NORRARA.Visual.ListView
    Friend WithEvents flxConsulta As NORRARA.Visual.FlexGrid
    Friend WithEvents lblNoResultado As System.Windows.Forms.Label
    Friend WithEvents btnVisualizar As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents btnSituacao As NORRARA.Visual.ButtonConsultar
    Friend WithEvents btnFecharPag As NORRARA.Visual.ButtonFechar
    Friend WithEvents grbIn As System.Windows.Forms.GroupBox
    Friend WithEvents lblI As System.Windows.Forms.Label
    Friend WithEvents lblPesq As System.Windows.Forms.Label
    Friend WithEvents lblSituacao As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultationForm))
        Me.toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnVisualizar = New NORRARA.Visual.ButtonVisualizar()
        Me.cboSituacao = New System.Windows.Forms.ComboBox()
        Me.txtPesquisa = New System.Windows.Forms.TextBox()
        Me.lvwAtrib = New NORRARA.Visual.ListView()
        Me.columnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.flxConsulta = New NORRARA.Visual.FlexGrid()
        Me.lblNoResultado = New System.Windows.Forms.Label()
        Me.grbIn = New System.Windows.Forms.GroupBox()
        Me.btnSituacao = New NORRARA.Visual.ButtonConsultar()
        Me.btnFecharPag = New NORRARA.Visual.ButtonFechar()
        Me.lblI = New System.Windows.Forms.Label()
        Me.lblPesq = New System.Windows.Forms.Label()
        Me.lblSituacao = New System.Windows.Forms.Label()
        CType(Me.flxConsulta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbIn.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnVisualizar
        '
        Me.btnVisualizar.Location = New System.Drawing.Point(565, 12)
        Me.btnVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnVisualizar.Name = "btnVisualizar"
        Me.btnVisualizar.TabIndex = 1
        '
        'cboSituacao
        '
        Me.cboSituacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSituacao.Location = New System.Drawing.Point(105, 3)
        Me.cboSituacao.Name = "cboSituacao"
        Me.cboSituacao.Size = New System.Drawing.Size(583, 21)
        Me.cboSituacao.TabIndex = 1
        '
        'txtPesquisa
        '
        Me.txtPesquisa.Location = New System.Drawing.Point(105, 112)
        Me.txtPesquisa.MaxLength = 40
        Me.txtPesquisa.Name = "txtPesquisa"
        Me.txtPesquisa.Size = New System.Drawing.Size(427, 20)
        Me.txtPesquisa.TabIndex = 5
        '
        'lvwAtrib
        '
        Me.lvwAtrib.CheckBoxes = True
        Me.lvwAtrib.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1})
        Me.lvwAtrib.FullRowSelect = True
        Me.lvwAtrib.Location = New System.Drawing.Point(105, 27)
        Me.lvwAtrib.Name = "lvwAtrib"
        Me.lvwAtrib.Size = New System.Drawing.Size(583, 79)
        Me.lvwAtrib.TabIndex = 3
        Me.lvwAtrib.View = System.Windows.Forms.View.Details
        '
        'columnHeader1
        '
        Me.columnHeader1.Text = "Atributo"
        Me.columnHeader1.Width = 353
        '
        'flxConsulta
        '
        Me.flxConsulta.AllowMoveRows = False
        Me.flxConsulta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxConsulta.AutoRedraw = True
        Me.flxConsulta.Location = New System.Drawing.Point(6, 138)
        Me.flxConsulta.Name = "flxConsulta"
        Me.flxConsulta.ShowLineNumbers = True
        Me.flxConsulta.Size = New System.Drawing.Size(683, 292)
        Me.flxConsulta.TabIndex = 6
        '
        'lblNoResultado
        '
        Me.lblNoResultado.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNoResultado.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoResultado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblNoResultado.Location = New System.Drawing.Point(141, 269)
        Me.lblNoResultado.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNoResultado.Name = "lblNoResultado"
        Me.lblNoResultado.Size = New System.Drawing.Size(412, 31)
        Me.lblNoResultado.TabIndex = 7
        Me.lblNoResultado.Text = "Nenhum atributo selecionado"
        Me.lblNoResultado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grbIn
        '
        Me.grbIn.Controls.Add(Me.btnVisualizar)
        Me.grbIn.Controls.Add(Me.btnSituacao)
        Me.grbIn.Controls.Add(Me.btnFecharPag)
        Me.grbIn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grbIn.Location = New System.Drawing.Point(0, 433)
        Me.grbIn.Name = "grbIn"
        Me.grbIn.Padding = New System.Windows.Forms.Padding(0)
        Me.grbIn.Size = New System.Drawing.Size(694, 42)
        Me.grbIn.TabIndex = 8
        Me.grbIn.TabStop = False
        '
        'btnSituacao
        '
        Me.btnSituacao.Location = New System.Drawing.Point(501, 12)
        Me.btnSituacao.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnSituacao.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnSituacao.Name = "btnSituacao"
        Me.btnSituacao.TabIndex = 0
        '
        'btnFecharPag
        '
        Me.btnFecharPag.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnFecharPag.Location = New System.Drawing.Point(629, 12)
        Me.btnFecharPag.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnFecharPag.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnFecharPag.Name = "btnFecharPag"
        Me.btnFecharPag.TabIndex = 2
        '
        'lblI
        '
        Me.lblI.Location = New System.Drawing.Point(33, 27)
        Me.lblI.Margin = New System.Windows.Forms.Padding(0)
        Me.lblI.Name = "lblI"
        Me.lblI.Size = New System.Drawing.Size(67, 19)
        Me.lblI.TabIndex = 2
        Me.lblI.Text = "Informações"
        Me.lblI.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPesq
        '
        Me.lblPesq.Location = New System.Drawing.Point(33, 3)
        Me.lblPesq.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPesq.Name = "lblPesq"
        Me.lblPesq.Size = New System.Drawing.Size(67, 19)
        Me.lblPesq.TabIndex = 0
        Me.lblPesq.Text = "Consultas"
        Me.lblPesq.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSituacao
        '
        Me.lblSituacao.Location = New System.Drawing.Point(27, 115)
        Me.lblSituacao.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSituacao.Name = "lblSituacao"
        Me.lblSituacao.Size = New System.Drawing.Size(73, 19)
        Me.lblSituacao.TabIndex = 4
        Me.lblSituacao.Text = "Está contido"
        Me.lblSituacao.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConsultationForm
        '
        Me.AcceptButton = Me.btnSituacao
        Me.CancelButton = Me.btnFecharPag
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.lblNoResultado)
        Me.Controls.Add(Me.flxConsulta)
        Me.Controls.Add(Me.cboSituacao)
        Me.Controls.Add(Me.txtPesquisa)
        Me.Controls.Add(Me.lvwAtrib)
        Me.Controls.Add(Me.grbIn)
        Me.Controls.Add(Me.lblI)
        Me.Controls.Add(Me.lblPesq)
        Me.Controls.Add(Me.lblSituacao)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "ConsultationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consulta de tipos de caso processual"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.flxConsulta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbIn.ResumeLayout(False)
        Me.grbIn.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
