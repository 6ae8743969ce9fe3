Namespace Visual.WinForms
Partial Class Anexos
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuExibirAnexo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepA1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSelecionarAnexo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepA2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRemoverAnexo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAnexos As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents barAnexos As System.Windows.Forms.ToolStrip

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Anexos))
        Me.barAnexos = New System.Windows.Forms.ToolStrip
        Me.btnAnexos = New System.Windows.Forms.ToolStripSplitButton
        Me.mnuSelecionarAnexo = New System.Windows.Forms.ToolStripMenuItem
        Me.sepA1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExibirAnexo = New System.Windows.Forms.ToolStripMenuItem
        Me.sepA2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRemoverAnexo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.barAnexos.SuspendLayout()
        Me.SuspendLayout()
        '
        'barAnexos
        '
        Me.barAnexos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.barAnexos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAnexos})
        Me.barAnexos.Location = New System.Drawing.Point(0, 0)
        Me.barAnexos.Name = StringDecoder.Decode(538197288)
        Me.barAnexos.Size = New System.Drawing.Size(120, 25)
        Me.barAnexos.TabIndex = 0
        Me.barAnexos.Text = StringDecoder.Decode(538197303)
        '
        'btnAnexos
        '
        Me.btnAnexos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelecionarAnexo, Me.sepA1, Me.mnuExibirAnexo, Me.sepA2, Me.mnuRemoverAnexo})
        Me.btnAnexos.Image = CType(resources.GetObject(StringDecoder.Decode(538197320)), System.Drawing.Image)
        Me.btnAnexos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAnexos.Name = StringDecoder.Decode(538197342)
        Me.btnAnexos.Size = New System.Drawing.Size(77, 22)
        Me.btnAnexos.Text = StringDecoder.Decode(538197358)
        '
        'mnuSelecionarAnexo
        '
        Me.mnuSelecionarAnexo.Name = StringDecoder.Decode(538197371)
        Me.mnuSelecionarAnexo.Size = New System.Drawing.Size(184, 22)
        Me.mnuSelecionarAnexo.Text = StringDecoder.Decode(538197391)
        '
        'sepA1
        '
        Me.sepA1.Name = StringDecoder.Decode(538197418)
        Me.sepA1.Size = New System.Drawing.Size(181, 6)
        '
        'mnuExibirAnexo
        '
        Me.mnuExibirAnexo.Name = StringDecoder.Decode(538197438)
        Me.mnuExibirAnexo.Size = New System.Drawing.Size(184, 22)
        Me.mnuExibirAnexo.Text = StringDecoder.Decode(538197454)
        '
        'sepA2
        '
        Me.sepA2.Name = StringDecoder.Decode(538197477)
        Me.sepA2.Size = New System.Drawing.Size(181, 6)
        '
        'mnuRemoverAnexo
        '
        Me.mnuRemoverAnexo.Name = StringDecoder.Decode(538197493)
        Me.mnuRemoverAnexo.Size = New System.Drawing.Size(184, 22)
        Me.mnuRemoverAnexo.Text = StringDecoder.Decode(538197510)
        '
        'Anexos
        '
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.barAnexos)
        Me.MinimumSize = New System.Drawing.Size(120, 0)
        Me.Name = StringDecoder.Decode(538197358)
        Me.Size = New System.Drawing.Size(120, 25)
        Me.barAnexos.ResumeLayout(False)
        Me.barAnexos.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
