<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LookupForm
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

    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents comCarteira As System.Windows.Forms.ComboBox
    Friend WithEvents colUM As System.Windows.Forms.ColumnHeader
    Friend WithEvents lisCarteira As NORRARA.Visual.ListView
    Friend WithEvents fbGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btPosImpressao As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents btConsultar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents btFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Dgv1 As New DataGridViewCellStyle
        Dim dgv2 As New DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LookupForm))
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.btPosImpressao = New NORRARA.Visual.ButtonVisualizar
        Me.comCarteira = New System.Windows.Forms.ComboBox
        Me.lisCarteira = New NORRARA.Visual.ListView
        Me.colUM = New System.Windows.Forms.ColumnHeader
        Me.fbGrid = New NORRARA.Visual.FlexGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btConsultar = New NORRARA.Visual.ButtonConsultar
        Me.btFechar = New NORRARA.Visual.ButtonFechar
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtContrato = New System.Windows.Forms.TextBox
        Me.btnLimparConta = New NORRARA.Visual.ButtonPesqRapida
        Me.txtBBContratoFin = New NORRARA.Visual.TextBox
        Me.lbBBContratoFin = New NORRARA.Visual.LinkLabel
        CType(Me.fbGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btPosImpressao
        '
        Me.btPosImpressao.Location = New System.Drawing.Point(565, 12)
        Me.btPosImpressao.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btPosImpressao.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btPosImpressao.Name = "btPosImpressao"
        Me.btPosImpressao.TabIndex = 1
        '
        'comCarteira
        '
        Me.comCarteira.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comCarteira.Location = New System.Drawing.Point(105, 3)
        Me.comCarteira.Name = "comCarteira"
        Me.comCarteira.Size = New System.Drawing.Size(583, 21)
        Me.comCarteira.TabIndex = 1
        '
        'lisCarteira
        '
        Me.lisCarteira.CheckBoxes = True
        Me.lisCarteira.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colUM})
        Me.lisCarteira.FullRowSelect = True
        Me.lisCarteira.Location = New System.Drawing.Point(105, 27)
        Me.lisCarteira.Name = "lisCarteira"
        Me.lisCarteira.Size = New System.Drawing.Size(583, 79)
        Me.lisCarteira.TabIndex = 3
        Me.lisCarteira.View = System.Windows.Forms.View.Details
        '
        'colUM
        '
        Me.colUM.Text = "Carteira"
        Me.colUM.Width = 353
        '
        'fbGrid
        '
        Me.fbGrid.AllowMoveRows = False
        Me.fbGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fbGrid.Location = New System.Drawing.Point(6, 134)
        Me.fbGrid.Name = "fbGrid"
        Me.fbGrid.ShowLineNumbers = True
        Me.fbGrid.Size = New System.Drawing.Size(683, 296)
        Me.fbGrid.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(141, 269)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(412, 31)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "NENHUM DADO A APRESENTAR"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btPosImpressao)
        Me.GroupBox2.Controls.Add(Me.btConsultar)
        Me.GroupBox2.Controls.Add(Me.btFechar)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(0, 433)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.Size = New System.Drawing.Size(694, 42)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        '
        'btConsultar
        '
        Me.btConsultar.Location = New System.Drawing.Point(501, 12)
        Me.btConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btConsultar.Name = "btConsultar"
        Me.btConsultar.TabIndex = 0
        '
        'btFechar
        '
        Me.btFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btFechar.Location = New System.Drawing.Point(629, 12)
        Me.btFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(33, 27)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 19)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Carteira(s)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(33, 3)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 19)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Instituição"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtContrato
        '
        Me.txtContrato.Location = New System.Drawing.Point(210, 110)
        Me.txtContrato.Margin = New System.Windows.Forms.Padding(1)
        Me.txtContrato.MaxLength = 80
        Me.txtContrato.Name = "txtContrato"
        Me.txtContrato.ReadOnly = True
        Me.txtContrato.Size = New System.Drawing.Size(436, 20)
        Me.txtContrato.TabIndex = 7
        Me.txtContrato.TabStop = False
        '
        'btnLimparConta
        '
        Me.btnLimparConta.Location = New System.Drawing.Point(188, 109)
        Me.btnLimparConta.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLimparConta.Name = "btnLimparConta"
        Me.btnLimparConta.TabIndex = 6
        Me.btnLimparConta.TabStop = False
        '
        'txtBBContratoFin
        '
        Me.txtBBContratoFin.CaracterEspecialPermitir = String.Empty
        Me.txtBBContratoFin.Location = New System.Drawing.Point(105, 110)
        Me.txtBBContratoFin.Margin = New System.Windows.Forms.Padding(1)
        Me.txtBBContratoFin.MaxLength = 10
        Me.txtBBContratoFin.Name = "txtBBContratoFin"
        Me.txtBBContratoFin.Size = New System.Drawing.Size(82, 20)
        Me.txtBBContratoFin.TabIndex = 5
        Me.txtBBContratoFin.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'lbBBContratoFin
        '
        Me.lbBBContratoFin.AutoSize = True
        Me.lbBBContratoFin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbBBContratoFin.Location = New System.Drawing.Point(64, 113)
        Me.lbBBContratoFin.Margin = New System.Windows.Forms.Padding(0)
        Me.lbBBContratoFin.Name = "lbBBContratoFin"
        Me.lbBBContratoFin.Size = New System.Drawing.Size(39, 13)
        Me.lbBBContratoFin.TabIndex = 4
        Me.lbBBContratoFin.Text = "Contrato:"
        Me.lbBBContratoFin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LookupForm
        '
        Me.AcceptButton = Me.btConsultar
        Me.CancelButton = Me.btFechar
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.txtContrato)
        Me.Controls.Add(Me.btnLimparConta)
        Me.Controls.Add(Me.txtBBContratoFin)
        Me.Controls.Add(Me.lbBBContratoFin)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.fbGrid)
        Me.Controls.Add(Me.comCarteira)
        Me.Controls.Add(Me.lisCarteira)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "bv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ConsultadeComissoesAnalise"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.fbGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtContrato As System.Windows.Forms.TextBox
    Friend WithEvents btnLimparConta As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents txtBBContratoFin As NORRARA.Visual.TextBox
    Friend WithEvents lbBBContratoFin As NORRARA.Visual.LinkLabel

End Class
