<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConnectionSettingsForm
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

    Friend WithEvents TextBaseDados As System.Windows.Forms.TextBox
    Friend WithEvents TextServidor As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmbTipoBaseDados As System.Windows.Forms.ComboBox
    Friend WithEvents TextCodigoSQL As System.Windows.Forms.TextBox
    Friend WithEvents TextUsuario As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdReleer As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConnectionSettingsForm))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdReleer = New System.Windows.Forms.Button()
        Me.TextBaseDados = New System.Windows.Forms.TextBox()
        Me.TextServidor = New System.Windows.Forms.TextBox()
        Me.cmbTipoBaseDados = New System.Windows.Forms.ComboBox()
        Me.TextCodigoSQL = New System.Windows.Forms.TextBox()
        Me.TextUsuario = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.AutoSize = True
        Me.Button1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(6, 12)
        Me.Button1.MinimumSize = New System.Drawing.Size(75, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(95, 24)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Testar Conexão"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.cmdReleer)
        Me.GroupBox2.Controls.Add(Me.TextBaseDados)
        Me.GroupBox2.Controls.Add(Me.TextServidor)
        Me.GroupBox2.Controls.Add(Me.cmbTipoBaseDados)
        Me.GroupBox2.Controls.Add(Me.TextCodigoSQL)
        Me.GroupBox2.Controls.Add(Me.TextUsuario)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(15, 38)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(495, 196)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'cmdReleer
        '
        Me.cmdReleer.AutoSize = True
        Me.cmdReleer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdReleer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReleer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReleer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReleer.Location = New System.Drawing.Point(302, 49)
        Me.cmdReleer.MinimumSize = New System.Drawing.Size(75, 24)
        Me.cmdReleer.Name = "cmdReleer"
        Me.cmdReleer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReleer.Size = New System.Drawing.Size(75, 24)
        Me.cmdReleer.TabIndex = 3
        Me.cmdReleer.TabStop = False
        Me.cmdReleer.Text = "..."
        Me.cmdReleer.UseVisualStyleBackColor = False
        '
        'TextBaseDados
        '
        Me.TextBaseDados.AcceptsReturn = True
        Me.TextBaseDados.BackColor = System.Drawing.SystemColors.Window
        Me.TextBaseDados.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBaseDados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBaseDados.Location = New System.Drawing.Point(119, 105)
        Me.TextBaseDados.MaxLength = 500
        Me.TextBaseDados.Name = "TextBaseDados"
        Me.TextBaseDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBaseDados.Size = New System.Drawing.Size(346, 20)
        Me.TextBaseDados.TabIndex = 5
        '
        'TextServidor
        '
        Me.TextServidor.AcceptsReturn = True
        Me.TextServidor.BackColor = System.Drawing.SystemColors.Window
        Me.TextServidor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextServidor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextServidor.Location = New System.Drawing.Point(119, 79)
        Me.TextServidor.MaxLength = 50
        Me.TextServidor.Name = "TextServidor"
        Me.TextServidor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextServidor.Size = New System.Drawing.Size(346, 20)
        Me.TextServidor.TabIndex = 3
        '
        'cmbTipoBaseDados
        '
        Me.cmbTipoBaseDados.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTipoBaseDados.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipoBaseDados.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoBaseDados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTipoBaseDados.Location = New System.Drawing.Point(119, 52)
        Me.cmbTipoBaseDados.Name = "cmbTipoBaseDados"
        Me.cmbTipoBaseDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTipoBaseDados.Size = New System.Drawing.Size(177, 21)
        Me.cmbTipoBaseDados.TabIndex = 1
        '
        'TextCodigoSQL
        '
        Me.TextCodigoSQL.AcceptsReturn = True
        Me.TextCodigoSQL.BackColor = System.Drawing.SystemColors.Window
        Me.TextCodigoSQL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextCodigoSQL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextCodigoSQL.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextCodigoSQL.Location = New System.Drawing.Point(119, 157)
        Me.TextCodigoSQL.MaxLength = 50
        Me.TextCodigoSQL.Name = "TextCodigoSQL"
        Me.TextCodigoSQL.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextCodigoSQL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextCodigoSQL.Size = New System.Drawing.Size(177, 20)
        Me.TextCodigoSQL.TabIndex = 9
        '
        'TextUsuario
        '
        Me.TextUsuario.AcceptsReturn = True
        Me.TextUsuario.BackColor = System.Drawing.SystemColors.Window
        Me.TextUsuario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextUsuario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextUsuario.Location = New System.Drawing.Point(119, 131)
        Me.TextUsuario.MaxLength = 50
        Me.TextUsuario.Name = "TextUsuario"
        Me.TextUsuario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextUsuario.Size = New System.Drawing.Size(177, 20)
        Me.TextUsuario.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(39, 108)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Base de Dados:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(29, 55)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(87, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Tipo do Servidor:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(70, 82)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Servidor"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(78, 160)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Senha:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(73, 134)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(43, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "@"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(12, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(370, 26)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Ao testar a conexão com o banco de dados, se a mesma estiver ok, a aplicação auto" & _
    "matica criará a estrutura de dados necessária e se adaptará a versão correspondente"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdOK)
        Me.GroupBox3.Controls.Add(Me.cmdCancel)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox3.Location = New System.Drawing.Point(0, 240)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(522, 42)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.AutoSize = True
        Me.cmdOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(393, 12)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.cmdOK.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(60, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.AutoSize = True
        Me.cmdCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(456, 12)
        Me.cmdCancel.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(60, 24)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancelar"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'ConnectionSettingsForm
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(522, 282)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label11)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigConexao"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configurar Conexão SQL"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
