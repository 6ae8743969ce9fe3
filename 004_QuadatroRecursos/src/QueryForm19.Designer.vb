<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryForm19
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

    Public _helpTips As System.Windows.Forms.ToolTip
    Friend WithEvents cbModelo As System.Windows.Forms.ComboBox
    Friend WithEvents txtFiltro As System.Windows.Forms.TextBox
    Friend WithEvents colModelo As System.Windows.Forms.ColumnHeader
    Friend WithEvents vListaCriteriosFases As NORRARA.Visual.ListView
    Friend WithEvents fgTriagem As NORRARA.Visual.FlexGrid
    Friend WithEvents lbTitulo As System.Windows.Forms.Label
    Friend WithEvents bbVisualiza As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents bbConsulta As NORRARA.Visual.ButtonConsultar
    Friend WithEvents bbFinaliza As NORRARA.Visual.ButtonFechar
    Friend WithEvents gbCriterio As System.Windows.Forms.GroupBox
    Friend WithEvents lbModelo As System.Windows.Forms.Label
    Friend WithEvents lbFiltro As System.Windows.Forms.Label
    Friend WithEvents lbColunas As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm19))
        Me._helpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.bbVisualiza = New NORRARA.Visual.ButtonVisualizar
        Me.cbModelo = New System.Windows.Forms.ComboBox
        Me.txtFiltro = New System.Windows.Forms.TextBox
        Me.vListaCriteriosFases = New NORRARA.Visual.ListView
        Me.colModelo = New System.Windows.Forms.ColumnHeader
        Me.fgTriagem = New NORRARA.Visual.FlexGrid
        Me.lbTitulo = New System.Windows.Forms.Label
        Me.gbCriterio = New System.Windows.Forms.GroupBox
        Me.bbConsulta = New NORRARA.Visual.ButtonConsultar
        Me.bbFinaliza = New NORRARA.Visual.ButtonFechar
        Me.lbModelo = New System.Windows.Forms.Label
        Me.lbFiltro = New System.Windows.Forms.Label
        Me.lbColunas = New System.Windows.Forms.Label
        CType(Me.fgTriagem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCriterio.SuspendLayout()
        Me.SuspendLayout()
        '
        'bbVisualiza
        '
        Me.bbVisualiza.Location = New System.Drawing.Point(565, 12)
        Me.bbVisualiza.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.bbVisualiza.MinimumSize = New System.Drawing.Size(60, 24)
        Me.bbVisualiza.Name = "bbVisualiza"
        Me.bbVisualiza.TabIndex = 1
        '
        'cbModelo
        '
        Me.cbModelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModelo.Location = New System.Drawing.Point(105, 3)
        Me.cbModelo.Name = "cbModelo"
        Me.cbModelo.Size = New System.Drawing.Size(583, 21)
        Me.cbModelo.TabIndex = 1
        '
        'txtFiltro
        '
        Me.txtFiltro.Location = New System.Drawing.Point(105, 115)
        Me.txtFiltro.MaxLength = 40
        Me.txtFiltro.Name = "txtFiltro"
        Me.txtFiltro.Size = New System.Drawing.Size(427, 20)
        Me.txtFiltro.TabIndex = 5
        '
        'vListaCriteriosFases
        '
        Me.vListaCriteriosFases.CheckBoxes = True
        Me.vListaCriteriosFases.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colModelo})
        Me.vListaCriteriosFases.FullRowSelect = True
        Me.vListaCriteriosFases.Location = New System.Drawing.Point(105, 27)
        Me.vListaCriteriosFases.Name = "vListaCriteriosFases"
        Me.vListaCriteriosFases.Size = New System.Drawing.Size(583, 82)
        Me.vListaCriteriosFases.TabIndex = 3
        Me.vListaCriteriosFases.View = System.Windows.Forms.View.Details
        '
        'colModelo
        '
        Me.colModelo.Text = "Fases"
        Me.colModelo.Width = 353
        '
        'fgTriagem
        '
        Me.fgTriagem.AllowMoveRows = False
        Me.fgTriagem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fgTriagem.AutoRedraw = True
        Me.fgTriagem.Location = New System.Drawing.Point(6, 141)
        Me.fgTriagem.Name = "fgTriagem"
        Me.fgTriagem.ShowLineNumbers = True
        Me.fgTriagem.Size = New System.Drawing.Size(683, 286)
        Me.fgTriagem.TabIndex = 6
        '
        'lbTitulo
        '
        Me.lbTitulo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbTitulo.Location = New System.Drawing.Point(141, 269)
        Me.lbTitulo.Margin = New System.Windows.Forms.Padding(0)
        Me.lbTitulo.Name = "lbTitulo"
        Me.lbTitulo.Size = New System.Drawing.Size(412, 31)
        Me.lbTitulo.TabIndex = 7
        Me.lbTitulo.Text = "Triagem de Processos"
        Me.lbTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbCriterio
        '
        Me.gbCriterio.Controls.Add(Me.bbVisualiza)
        Me.gbCriterio.Controls.Add(Me.bbConsulta)
        Me.gbCriterio.Controls.Add(Me.bbFinaliza)
        Me.gbCriterio.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbCriterio.Location = New System.Drawing.Point(0, 433)
        Me.gbCriterio.Name = "gbCriterio"
        Me.gbCriterio.Padding = New System.Windows.Forms.Padding(0)
        Me.gbCriterio.Size = New System.Drawing.Size(694, 42)
        Me.gbCriterio.TabIndex = 8
        Me.gbCriterio.TabStop = False
        '
        'bbConsulta
        '
        Me.bbConsulta.Location = New System.Drawing.Point(501, 12)
        Me.bbConsulta.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.bbConsulta.MinimumSize = New System.Drawing.Size(60, 24)
        Me.bbConsulta.Name = "bbConsulta"
        Me.bbConsulta.TabIndex = 0
        '
        'bbFinaliza
        '
        Me.bbFinaliza.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bbFinaliza.Location = New System.Drawing.Point(629, 12)
        Me.bbFinaliza.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.bbFinaliza.MinimumSize = New System.Drawing.Size(60, 24)
        Me.bbFinaliza.Name = "bbFinaliza"
        Me.bbFinaliza.TabIndex = 2
        '
        'lbModelo
        '
        Me.lbModelo.Location = New System.Drawing.Point(33, 27)
        Me.lbModelo.Margin = New System.Windows.Forms.Padding(0)
        Me.lbModelo.Name = "lbModelo"
        Me.lbModelo.Size = New System.Drawing.Size(67, 19)
        Me.lbModelo.TabIndex = 2
        Me.lbModelo.Text = "Fases"
        Me.lbModelo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbFiltro
        '
        Me.lbFiltro.Location = New System.Drawing.Point(33, 3)
        Me.lbFiltro.Margin = New System.Windows.Forms.Padding(0)
        Me.lbFiltro.Name = "lbFiltro"
        Me.lbFiltro.Size = New System.Drawing.Size(67, 19)
        Me.lbFiltro.TabIndex = 0
        Me.lbFiltro.Text = "Tipo Filtro"
        Me.lbFiltro.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbColunas
        '
        Me.lbColunas.Location = New System.Drawing.Point(27, 118)
        Me.lbColunas.Margin = New System.Windows.Forms.Padding(0)
        Me.lbColunas.Name = "lbColunas"
        Me.lbColunas.Size = New System.Drawing.Size(73, 19)
        Me.lbColunas.TabIndex = 4
        Me.lbColunas.Text = "Filtro"
        Me.lbColunas.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryForm19
        '
        Me.AcceptButton = Me.bbConsulta
        Me.CancelButton = Me.bbFinaliza
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.lbTitulo)
        Me.Controls.Add(Me.fgTriagem)
        Me.Controls.Add(Me.cbModelo)
        Me.Controls.Add(Me.txtFiltro)
        Me.Controls.Add(Me.vListaCriteriosFases)
        Me.Controls.Add(Me.lbModelo)
        Me.Controls.Add(Me.lbFiltro)
        Me.Controls.Add(Me.lbColunas)
        Me.Controls.Add(Me.gbCriterio)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = "QueryForm19"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Triagem de Processos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.fgTriagem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCriterio.ResumeLayout(False)
        Me.gbCriterio.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
