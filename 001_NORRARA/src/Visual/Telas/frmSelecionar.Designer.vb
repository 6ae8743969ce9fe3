Imports NORRARA.Visual.WinForms.Grid

Namespace Visual.Telas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class frmSelecionar
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Public WithEvents lblDescricao As System.Windows.Forms.Label
    Public WithEvents imgLogo As System.Windows.Forms.PictureBox
    Public WithEvents GridSelecao As FlexGrid
    Public WithEvents BarraComandos As System.Windows.Forms.GroupBox
    Public WithEvents cmdCancelar As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdDesmarcarTodos As System.Windows.Forms.Button
    Public WithEvents cmdMarcarTodos As System.Windows.Forms.Button
    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelecionar))
        Me.lblDescricao = New System.Windows.Forms.Label()
        Me.imgLogo = New System.Windows.Forms.PictureBox()
        Me.GridSelecao = New NORRARA.Visual.FlexGrid()
        Me.BarraComandos = New System.Windows.Forms.GroupBox()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdDesmarcarTodos = New System.Windows.Forms.Button()
        Me.cmdMarcarTodos = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.imgLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridSelecao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BarraComandos.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDescricao
        '
        Me.lblDescricao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDescricao.Location = New System.Drawing.Point(41, 0)
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Size = New System.Drawing.Size(696, 40)
        Me.lblDescricao.TabIndex = 0
        Me.lblDescricao.Text = "Selecione os itens desejados."
        '
        'imgLogo
        '
        Me.imgLogo.Location = New System.Drawing.Point(3, 3)
        Me.imgLogo.Name = "imgLogo"
        Me.imgLogo.Size = New System.Drawing.Size(32, 32)
        Me.imgLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgLogo.TabIndex = 1
        Me.imgLogo.TabStop = False
        '
        'GridSelecao
        '
        Me.GridSelecao.AllowInsertRemoveRows = False
        Me.GridSelecao.AllowMenus = False
        Me.GridSelecao.AllowMoveRows = False
        Me.GridSelecao.AllowSort = False
        Me.GridSelecao.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.GridSelecao.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.GridSelecao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridSelecao.IsReady = True
        Me.GridSelecao.Location = New System.Drawing.Point(12, 52)
        Me.GridSelecao.Name = "GridSelecao"
        Me.GridSelecao.ReadOnly = False
        Me.GridSelecao.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.GridSelecao.Size = New System.Drawing.Size(740, 349)
        Me.GridSelecao.TabIndex = 1
        '
        'BarraComandos
        '
        Me.BarraComandos.AutoSize = True
        Me.BarraComandos.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BarraComandos.Controls.Add(Me.TableLayoutPanel2)
        Me.BarraComandos.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BarraComandos.Location = New System.Drawing.Point(12, 401)
        Me.BarraComandos.Name = "BarraComandos"
        Me.BarraComandos.Size = New System.Drawing.Size(740, 48)
        Me.BarraComandos.TabIndex = 2
        Me.BarraComandos.TabStop = False
        '
        'cmdOk
        '
        Me.cmdOk.AutoSize = True
        Me.cmdOk.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.Location = New System.Drawing.Point(597, 3)
        Me.cmdOk.MinimumSize = New System.Drawing.Size(64, 0)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(64, 23)
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancelar
        '
        Me.cmdCancelar.AutoSize = True
        Me.cmdCancelar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancelar.Location = New System.Drawing.Point(667, 3)
        Me.cmdCancelar.MinimumSize = New System.Drawing.Size(64, 0)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(64, 23)
        Me.cmdCancelar.TabIndex = 3
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'cmdDesmarcarTodos
        '
        Me.cmdDesmarcarTodos.AutoSize = True
        Me.cmdDesmarcarTodos.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdDesmarcarTodos.Image = CType(resources.GetObject("cmdDesmarcarTodos.Image"), System.Drawing.Image)
        Me.cmdDesmarcarTodos.Location = New System.Drawing.Point(31, 3)
        Me.cmdDesmarcarTodos.Name = "cmdDesmarcarTodos"
        Me.cmdDesmarcarTodos.Size = New System.Drawing.Size(22, 22)
        Me.cmdDesmarcarTodos.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.cmdDesmarcarTodos, "Desmarcar Todos")
        Me.cmdDesmarcarTodos.UseVisualStyleBackColor = True
        '
        'cmdMarcarTodos
        '
        Me.cmdMarcarTodos.AutoSize = True
        Me.cmdMarcarTodos.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdMarcarTodos.Image = CType(resources.GetObject("cmdMarcarTodos.Image"), System.Drawing.Image)
        Me.cmdMarcarTodos.Location = New System.Drawing.Point(3, 3)
        Me.cmdMarcarTodos.Name = "cmdMarcarTodos"
        Me.cmdMarcarTodos.Size = New System.Drawing.Size(22, 22)
        Me.cmdMarcarTodos.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.cmdMarcarTodos, "Marcar Todos")
        Me.cmdMarcarTodos.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.imgLogo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDescricao, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(740, 40)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.cmdCancelar, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdDesmarcarTodos, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdOk, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdMarcarTodos, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(734, 29)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'frmSelecionar
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancelar
        Me.ClientSize = New System.Drawing.Size(764, 461)
        Me.Controls.Add(Me.GridSelecao)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.BarraComandos)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(780, 500)
        Me.Name = "frmSelecionar"
        Me.Padding = New System.Windows.Forms.Padding(12)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selecionar"
        CType(Me.imgLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridSelecao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BarraComandos.ResumeLayout(False)
        Me.BarraComandos.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
End Namespace
