<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaForm9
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

    Public _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cboImportados As System.Windows.Forms.ComboBox
    Friend WithEvents txtArqXLS As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvConsultas As NORRARA.Visual.ListView
    Friend WithEvents flgPreview As NORRARA.Visual.FlexGrid
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents cmdVisualizar As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents cmdConsultar As NORRARA.Visual.ButtonConsultar
    Friend WithEvents cmdFechar As NORRARA.Visual.ButtonFechar
    Friend WithEvents pnlBotoes As System.Windows.Forms.GroupBox
    Friend WithEvents lblArqXLS As System.Windows.Forms.Label
    Friend WithEvents lblArquivo As System.Windows.Forms.Label
    Friend WithEvents lblComando As System.Windows.Forms.Label

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaForm9))
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdVisualizar = New NORRARA.Visual.ButtonVisualizar
        Me.cboImportados = New System.Windows.Forms.ComboBox
        Me.txtArqXLS = New System.Windows.Forms.TextBox
        Me.lsvConsultas = New NORRARA.Visual.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.flgPreview = New NORRARA.Visual.FlexGrid
        Me.lblPreview = New System.Windows.Forms.Label
        Me.pnlBotoes = New System.Windows.Forms.GroupBox
        Me.cmdConsultar = New NORRARA.Visual.ButtonConsultar
        Me.cmdFechar = New NORRARA.Visual.ButtonFechar
        Me.lblArqXLS = New System.Windows.Forms.Label
        Me.lblArquivo = New System.Windows.Forms.Label
        Me.lblComando = New System.Windows.Forms.Label
        CType(Me.flgPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBotoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdVisualizar
        '
        Me.cmdVisualizar.Location = New System.Drawing.Point(565, 12)
        Me.cmdVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.cmdVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdVisualizar.Name = "cmdVisualizar"
        Me.cmdVisualizar.TabIndex = 1
        '
        'cboImportados
        '
        Me.cboImportados.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImportados.Location = New System.Drawing.Point(120, 3)
        Me.cboImportados.Name = "cboImportados"
        Me.cboImportados.Size = New System.Drawing.Size(568, 21)
        Me.cboImportados.TabIndex = 1
        '
        'txtArqXLS
        '
        Me.txtArqXLS.Location = New System.Drawing.Point(120, 117)
        Me.txtArqXLS.MaxLength = 40
        Me.txtArqXLS.Name = "txtArqXLS"
        Me.txtArqXLS.Size = New System.Drawing.Size(409, 20)
        Me.txtArqXLS.TabIndex = 5
        '
        'lsvConsultas
        '
        Me.lsvConsultas.CheckBoxes = True
        Me.lsvConsultas.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lsvConsultas.FullRowSelect = True
        Me.lsvConsultas.Location = New System.Drawing.Point(120, 27)
        Me.lsvConsultas.Name = "lsvConsultas"
        Me.lsvConsultas.Size = New System.Drawing.Size(568, 79)
        Me.lsvConsultas.TabIndex = 3
        Me.lsvConsultas.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "- Parâmetros"
        Me.ColumnHeader1.Width = 353
        '
        'flgPreview
        '
        Me.flgPreview.AllowMoveRows = False
        Me.flgPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flgPreview.AutoRedraw = True
        Me.flgPreview.Location = New System.Drawing.Point(6, 143)
        Me.flgPreview.Name = "flgPreview"
        Me.flgPreview.ShowLineNumbers = True
        Me.flgPreview.Size = New System.Drawing.Size(683, 284)
        Me.flgPreview.TabIndex = 6
        '
        'lblPreview
        '
        Me.lblPreview.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPreview.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblPreview.Location = New System.Drawing.Point(141, 270)
        Me.lblPreview.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Size = New System.Drawing.Size(412, 31)
        Me.lblPreview.TabIndex = 7
        Me.lblPreview.Text = "P R E V I E W"
        Me.lblPreview.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlBotoes
        '
        Me.pnlBotoes.Controls.Add(Me.cmdVisualizar)
        Me.pnlBotoes.Controls.Add(Me.cmdConsultar)
        Me.pnlBotoes.Controls.Add(Me.cmdFechar)
        Me.pnlBotoes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotoes.Location = New System.Drawing.Point(0, 433)
        Me.pnlBotoes.Name = "pnlBotoes"
        Me.pnlBotoes.Padding = New System.Windows.Forms.Padding(0)
        Me.pnlBotoes.Size = New System.Drawing.Size(694, 42)
        Me.pnlBotoes.TabIndex = 8
        Me.pnlBotoes.TabStop = False
        '
        'cmdConsultar
        '
        Me.cmdConsultar.Location = New System.Drawing.Point(501, 12)
        Me.cmdConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.cmdConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdConsultar.Name = "cmdConsultar"
        Me.cmdConsultar.TabIndex = 0
        '
        'cmdFechar
        '
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.Location = New System.Drawing.Point(629, 12)
        Me.cmdFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.cmdFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.TabIndex = 2
        '
        'lblArqXLS
        '
        Me.lblArqXLS.Location = New System.Drawing.Point(48, 27)
        Me.lblArqXLS.Margin = New System.Windows.Forms.Padding(0)
        Me.lblArqXLS.Name = "lblArqXLS"
        Me.lblArqXLS.Size = New System.Drawing.Size(67, 19)
        Me.lblArqXLS.TabIndex = 2
        Me.lblArqXLS.Text = "Parâmetros:"
        Me.lblArqXLS.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblArquivo
        '
        Me.lblArquivo.Location = New System.Drawing.Point(48, 3)
        Me.lblArquivo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblArquivo.Name = "lblArquivo"
        Me.lblArquivo.Size = New System.Drawing.Size(67, 19)
        Me.lblArquivo.TabIndex = 0
        Me.lblArquivo.Text = "Consultas:"
        Me.lblArquivo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblComando
        '
        Me.lblComando.Location = New System.Drawing.Point(-6, 120)
        Me.lblComando.Margin = New System.Windows.Forms.Padding(0)
        Me.lblComando.Name = "lblComando"
        Me.lblComando.Size = New System.Drawing.Size(121, 19)
        Me.lblComando.TabIndex = 4
        Me.lblComando.Text = "Arquivos XLS:"
        Me.lblComando.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConsultaForm9
        '
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.lblPreview)
        Me.Controls.Add(Me.cboImportados)
        Me.Controls.Add(Me.txtArqXLS)
        Me.Controls.Add(Me.lsvConsultas)
        Me.Controls.Add(Me.lblArqXLS)
        Me.Controls.Add(Me.lblArquivo)
        Me.Controls.Add(Me.lblComando)
        Me.Controls.Add(Me.flgPreview)
        Me.Controls.Add(Me.pnlBotoes)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "ConsultaForm9"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dialogo de Seleção para Tabela Padrão"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.flgPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBotoes.ResumeLayout(False)
        Me.pnlBotoes.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
