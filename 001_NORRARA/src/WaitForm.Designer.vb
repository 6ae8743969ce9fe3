<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WaitForm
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WaitForm))
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.MainProgressBar = New System.Windows.Forms.ProgressBar()
        Me.DetailProgressBar = New System.Windows.Forms.ProgressBar()
        Me.LayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.LayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusLabel
        '
        Me.StatusLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusLabel.Location = New System.Drawing.Point(10, 72)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.StatusLabel.Name = "lblMensagem"
        Me.StatusLabel.Size = New System.Drawing.Size(496, 68)
        Me.StatusLabel.TabIndex = 1
        Me.StatusLabel.Text = "lblMensagem"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.StatusLabel.UseWaitCursor = True
        Me.StatusLabel.Visible = False
        '
        'MainProgressBar
        '
        Me.MainProgressBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainProgressBar.Location = New System.Drawing.Point(10, 43)
        Me.MainProgressBar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MainProgressBar.Name = "pbHaFazer"
        Me.MainProgressBar.Size = New System.Drawing.Size(496, 25)
        Me.MainProgressBar.TabIndex = 4
        Me.MainProgressBar.UseWaitCursor = True
        Me.MainProgressBar.Visible = False
        '
        'DetailProgressBar
        '
        Me.DetailProgressBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailProgressBar.Location = New System.Drawing.Point(10, 10)
        Me.DetailProgressBar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DetailProgressBar.Name = "pbFeito"
        Me.DetailProgressBar.Size = New System.Drawing.Size(496, 25)
        Me.DetailProgressBar.TabIndex = 3
        Me.DetailProgressBar.UseWaitCursor = True
        '
        'LayoutPanel
        '
        Me.LayoutPanel.ColumnCount = 1
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutPanel.Controls.Add(Me.StatusLabel, 0, 2)
        Me.LayoutPanel.Controls.Add(Me.MainProgressBar, 0, 1)
        Me.LayoutPanel.Controls.Add(Me.DetailProgressBar, 0, 0)
        Me.LayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutPanel.Location = New System.Drawing.Point(18, 18)
        Me.LayoutPanel.Name = "tlContainer"
        Me.LayoutPanel.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.LayoutPanel.RowCount = 3
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutPanel.Size = New System.Drawing.Size(516, 146)
        Me.LayoutPanel.TabIndex = 5
        Me.LayoutPanel.UseWaitCursor = True
        '
        'WaitForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(552, 182)
        Me.ControlBox = False
        Me.Controls.Add(Me.LayoutPanel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "bh"
        Me.Padding = New System.Windows.Forms.Padding(18, 18, 18, 18)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DSFramework"
        Me.TopMost = True
        Me.UseWaitCursor = True
        Me.LayoutPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StatusLabel As Label
    Friend WithEvents MainProgressBar As ProgressBar
    Friend WithEvents DetailProgressBar As ProgressBar
    Friend WithEvents LayoutPanel As TableLayoutPanel
End Class
