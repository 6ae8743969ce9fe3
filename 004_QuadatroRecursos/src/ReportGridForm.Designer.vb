<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportGridForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents flexClientes As NORRARA.Visual.FlexGrid
    Friend WithEvents cmdPrint As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents cmdImprimir As NORRARA.Visual.ButtonImprimir
    Friend WithEvents cmdPesquisar As NORRARA.Visual.ButtonPesquisar
    Friend WithEvents cmdFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCargando As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportGridForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.flexClientes = New NORRARA.Visual.FlexGrid
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdPrint = New NORRARA.Visual.ButtonVisImpressao
        Me.cmdImprimir = New NORRARA.Visual.ButtonImprimir
        Me.cmdPesquisar = New NORRARA.Visual.ButtonPesquisar
        Me.cmdFechar = New NORRARA.Visual.ButtonFechar
        Me.lblCargando = New System.Windows.Forms.Label
        CType(Me.flexClientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'flexClientes
        '
        Me.flexClientes.AllowMoveRows = False
        Me.flexClientes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flexClientes.AutoRedraw = True
        Me.flexClientes.Location = New System.Drawing.Point(6, 12)
        Me.flexClientes.Name = "flexClientes"
        Me.flexClientes.ShowLineNumbers = True
        Me.flexClientes.Size = New System.Drawing.Size(781, 469)
        Me.flexClientes.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdPrint)
        Me.GroupBox1.Controls.Add(Me.cmdImprimir)
        Me.GroupBox1.Controls.Add(Me.cmdPesquisar)
        Me.GroupBox1.Controls.Add(Me.cmdFechar)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 487)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Size = New System.Drawing.Size(792, 42)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(33, 12)
        Me.cmdPrint.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.TabIndex = 1
        '
        'cmdImprimir
        '
        Me.cmdImprimir.Location = New System.Drawing.Point(6, 12)
        Me.cmdImprimir.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.TabIndex = 0
        '
        'cmdPesquisar
        '
        Me.cmdPesquisar.Location = New System.Drawing.Point(660, 12)
        Me.cmdPesquisar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.cmdPesquisar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdPesquisar.Name = "cmdPesquisar"
        Me.cmdPesquisar.TabIndex = 2
        '
        'cmdFechar
        '
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.Location = New System.Drawing.Point(726, 12)
        Me.cmdFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.cmdFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.TabIndex = 3
        '
        'lblCargando
        '
        Me.lblCargando.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCargando.AutoSize = True
        Me.lblCargando.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCargando.ForeColor = System.Drawing.Color.Gray
        Me.lblCargando.Location = New System.Drawing.Point(132, 231)
        Me.lblCargando.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCargando.Name = "lblCargando"
        Me.lblCargando.Size = New System.Drawing.Size(511, 24)
        Me.lblCargando.TabIndex = 1
        Me.lblCargando.Text = "ATUALIZANDO INFORMAÇÕES DO BANCO DE DADOS ... AGUARDE..."
        Me.lblCargando.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblCargando.Visible = False
        '
        'ReportGridForm
        '
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(792, 529)
        Me.Controls.Add(Me.lblCargando)
        Me.Controls.Add(Me.flexClientes)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "ReportGridForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FINANCEIRO -  MOVIMENTAÇÃO"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.flexClientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
