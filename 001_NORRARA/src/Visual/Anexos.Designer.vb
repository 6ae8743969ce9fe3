Namespace Visual
Partial Public NotInheritable Class Anexos
    Inherits System.Windows.Forms.UserControl

    Private WithEvents MenuExibir As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents AddSeparadorToolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents MenuAdd As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ExcSeparadorToolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents MenuExc As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents BotaoMenu As System.Windows.Forms.ToolStripSplitButton
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private components As System.ComponentModel.IContainer
    Private WithEvents barraBotoes As System.Windows.Forms.ToolStrip

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.barraBotoes = New System.Windows.Forms.ToolStrip
        Me.BotaoMenu = New System.Windows.Forms.ToolStripSplitButton
        Me.MenuAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.AddSeparadorToolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.MenuExibir = New System.Windows.Forms.ToolStripMenuItem
        Me.ExcSeparadorToolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.MenuExc = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.barraBotoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'barraBotoes
        '
        Me.barraBotoes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.barraBotoes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BotaoMenu})
        Me.barraBotoes.Location = New System.Drawing.Point(0, 0)
        Me.barraBotoes.Name = "barraBotoes"
        Me.barraBotoes.Size = New System.Drawing.Size(120, 25)
        Me.barraBotoes.TabIndex = 0
        Me.barraBotoes.Text = String.Empty
        '
        'BotaoMenu
        '
        Me.BotaoMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAdd, Me.AddSeparadorToolStripSeparator, Me.MenuExibir, Me.ExcSeparadorToolStripSeparator, Me.MenuExc})
        Me.BotaoMenu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BotaoMenu.Name = "BotaoMenu"
        Me.BotaoMenu.Size = New System.Drawing.Size(62, 22)
        Me.BotaoMenu.Text = "Anexos"
        '
        'MenuAdd
        '
        Me.MenuAdd.Name = "MenuAdd"
        Me.MenuAdd.Size = New System.Drawing.Size(184, 22)
        Me.MenuAdd.Text = "Inserir Anexo"
        '
        'AddSeparadorToolStripSeparator
        '
        Me.AddSeparadorToolStripSeparator.Name = "AddSeparadorToolStripSeparator"
        Me.AddSeparadorToolStripSeparator.Size = New System.Drawing.Size(181, 6)
        '
        'MenuExibir
        '
        Me.MenuExibir.Name = "MenuExibir"
        Me.MenuExibir.Size = New System.Drawing.Size(184, 22)
        Me.MenuExibir.Text = "Visualizar Anexo"
        '
        'ExcSeparadorToolStripSeparator
        '
        Me.ExcSeparadorToolStripSeparator.Name = "ExcSeparadorToolStripSeparator"
        Me.ExcSeparadorToolStripSeparator.Size = New System.Drawing.Size(181, 6)
        '
        'MenuExc
        '
        Me.MenuExc.Name = "MenuExc"
        Me.MenuExc.Size = New System.Drawing.Size(184, 22)
        Me.MenuExc.Text = "Excluir Anexo"
        '
        'Anexos
        '
        Me.Controls.Add(Me.barraBotoes)
        Me.Text = String.Empty
        Me.MinimumSize = New System.Drawing.Size(120, 0)
        Me.Name = "Anexos"
        Me.Size = New System.Drawing.Size(120, 25)
        Me.barraBotoes.ResumeLayout(False)
        Me.barraBotoes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
