Namespace Visual.WinForms

    Partial Class PainelInfo
        Inherits System.Windows.Forms.UserControl

        Friend WithEvents PanelInfo As System.Windows.Forms.Panel
        Friend WithEvents LabelInfo As System.Windows.Forms.Label
        Friend WithEvents LabelTitulo As System.Windows.Forms.Label

        Private Sub InitializeComponent()
            Me.LabelTitulo = New System.Windows.Forms.Label()
            Me.LabelInfo = New System.Windows.Forms.Label()
            Me.PanelInfo = New System.Windows.Forms.Panel()
            Me.PanelInfo.SuspendLayout()
            Me.SuspendLayout()
            '
            'LabelTitulo
            '
            Me.LabelTitulo.AutoSize = True
            Me.LabelTitulo.Dock = System.Windows.Forms.DockStyle.Top
            Me.LabelTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.LabelTitulo.Location = New System.Drawing.Point(12, 12)
            Me.LabelTitulo.Name = "LabelTitulo"
            Me.LabelTitulo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 9)
            Me.LabelTitulo.Size = New System.Drawing.Size(39, 25)
            Me.LabelTitulo.TabIndex = 0
            Me.LabelTitulo.Text = "Titulo"
            '
            'LabelInfo
            '
            Me.LabelInfo.Dock = System.Windows.Forms.DockStyle.Fill
            Me.LabelInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.LabelInfo.Location = New System.Drawing.Point(12, 37)
            Me.LabelInfo.Name = "LabelInfo"
            Me.LabelInfo.Size = New System.Drawing.Size(138, 270)
            Me.LabelInfo.TabIndex = 1
            Me.LabelInfo.Text = "Bem vindo(a):" & Global.Microsoft.VisualBasic.ControlChars.CrLf & "Informações aqui..."
            '
            'PanelInfo
            '
            Me.PanelInfo.BackColor = System.Drawing.Color.PowderBlue
            Me.PanelInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.PanelInfo.Controls.Add(Me.LabelInfo)
            Me.PanelInfo.Controls.Add(Me.LabelTitulo)
            Me.PanelInfo.Dock = System.Windows.Forms.DockStyle.Fill
            Me.PanelInfo.ForeColor = System.Drawing.Color.Teal
            Me.PanelInfo.Location = New System.Drawing.Point(3, 3)
            Me.PanelInfo.Name = "PanelInfo"
            Me.PanelInfo.Padding = New System.Windows.Forms.Padding(12)
            Me.PanelInfo.Size = New System.Drawing.Size(164, 321)
            Me.PanelInfo.TabIndex = 2
            '
            'PainelInfo
            '
            Me.BackColor = System.Drawing.SystemColors.Window
            Me.Controls.Add(Me.PanelInfo)
            Me.ForeColor = System.Drawing.SystemColors.WindowText
            Me.Name = "PainelInfo"
            Me.Padding = New System.Windows.Forms.Padding(3)
            Me.Size = New System.Drawing.Size(170, 327)
            Me.PanelInfo.ResumeLayout(False)
            Me.PanelInfo.PerformLayout()
            Me.ResumeLayout(False)

        End Sub

    End Class

End Namespace
