<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SmtpSettingsForm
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

    Public WithEvents txtLoginSMTP As TextBox
    Public WithEvents txtServidorEMail As TextBox
    Public WithEvents btnTestar As Button
    Public WithEvents cbbPortaSMTP As ComboBox
    Public WithEvents txtSenhaEMail As TextBox
    Public WithEvents Label4 As Label
    Public WithEvents Label3 As Label
    Public WithEvents Label5 As Label
    Public WithEvents Label6 As Label
    Public WithEvents GroupBox1 As GroupBox
    Public WithEvents Label7 As Label
    Public WithEvents GroupBox2 As GroupBox
    Public WithEvents btnCancelar As Button
    Public WithEvents btnOK As Button
    Public WithEvents Button2 As Button
    Public WithEvents txtEMail As TextBox
    Public WithEvents Label8 As Label
    Public WithEvents chkAutenticar As CheckBox
    Public WithEvents cbbUsarCriptografia As ComboBox
    Public WithEvents Label1 As Label
    Public WithEvents txtCopyTo As TextBox
    Public WithEvents Label2 As Label
    Public WithEvents chkGerarMessageId As CheckBox
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SmtpSettingsForm))
        Me.btnTestar = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCopyTo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbbUsarCriptografia = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkAutenticar = New System.Windows.Forms.CheckBox()
        Me.txtEMail = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtLoginSMTP = New System.Windows.Forms.TextBox()
        Me.txtServidorEMail = New System.Windows.Forms.TextBox()
        Me.cbbPortaSMTP = New System.Windows.Forms.ComboBox()
        Me.txtSenhaEMail = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.chkGerarMessageId = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnTestar
        '
        Me.btnTestar.AutoSize = True
        Me.btnTestar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnTestar.BackColor = System.Drawing.SystemColors.Control
        Me.btnTestar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTestar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTestar.Location = New System.Drawing.Point(6, 12)
        Me.btnTestar.MinimumSize = New System.Drawing.Size(75, 24)
        Me.btnTestar.Name = "btnTestar"
        Me.btnTestar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnTestar.Size = New System.Drawing.Size(95, 24)
        Me.btnTestar.TabIndex = 0
        Me.btnTestar.Text = "Validar configurações de E-Mail"
        Me.btnTestar.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.chkGerarMessageId)
        Me.GroupBox1.Controls.Add(Me.txtCopyTo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cbbUsarCriptografia)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chkAutenticar)
        Me.GroupBox1.Controls.Add(Me.txtEMail)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.txtLoginSMTP)
        Me.GroupBox1.Controls.Add(Me.txtServidorEMail)
        Me.GroupBox1.Controls.Add(Me.cbbPortaSMTP)
        Me.GroupBox1.Controls.Add(Me.txtSenhaEMail)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(15, 90)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(495, 231)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'txtCopyTo
        '
        Me.txtCopyTo.BackColor = System.Drawing.SystemColors.Window
        Me.txtCopyTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCopyTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCopyTo.Location = New System.Drawing.Point(119, 163)
        Me.txtCopyTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCopyTo.MaxLength = 254
        Me.txtCopyTo.Name = "txtCopyTo"
        Me.txtCopyTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCopyTo.Size = New System.Drawing.Size(346, 20)
        Me.txtCopyTo.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Location = New System.Drawing.Point(27, 166)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(91, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Login servidor:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbbUsarCriptografia
        '
        Me.cbbUsarCriptografia.BackColor = System.Drawing.SystemColors.Window
        Me.cbbUsarCriptografia.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbbUsarCriptografia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbUsarCriptografia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbbUsarCriptografia.Location = New System.Drawing.Point(242, 74)
        Me.cbbUsarCriptografia.Margin = New System.Windows.Forms.Padding(1)
        Me.cbbUsarCriptografia.Name = "cbbUsarCriptografia"
        Me.cbbUsarCriptografia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbbUsarCriptografia.Size = New System.Drawing.Size(62, 21)
        Me.cbbUsarCriptografia.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(187, 77)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Porta*:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkAutenticar
        '
        Me.chkAutenticar.AutoSize = True
        Me.chkAutenticar.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutenticar.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutenticar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutenticar.Location = New System.Drawing.Point(119, 31)
        Me.chkAutenticar.Name = "chkAutenticar"
        Me.chkAutenticar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutenticar.Size = New System.Drawing.Size(120, 17)
        Me.chkAutenticar.TabIndex = 0
        Me.chkAutenticar.Text = "SMTP personalizado"
        Me.chkAutenticar.UseVisualStyleBackColor = False
        '
        'txtEMail
        '
        Me.txtEMail.BackColor = System.Drawing.SystemColors.Window
        Me.txtEMail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEMail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEMail.Location = New System.Drawing.Point(119, 97)
        Me.txtEMail.Margin = New System.Windows.Forms.Padding(1)
        Me.txtEMail.MaxLength = 50
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEMail.Size = New System.Drawing.Size(346, 20)
        Me.txtEMail.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Location = New System.Drawing.Point(39, 100)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(79, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Seu e-mail:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Button2
        '
        Me.Button2.AutoSize = True
        Me.Button2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button2.Location = New System.Drawing.Point(388, 49)
        Me.Button2.MinimumSize = New System.Drawing.Size(75, 24)
        Me.Button2.Name = "Button2"
        Me.Button2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button2.Size = New System.Drawing.Size(75, 24)
        Me.Button2.TabIndex = 3
        Me.Button2.TabStop = False
        Me.Button2.Text = "Servidores"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'txtLoginSMTP
        '
        Me.txtLoginSMTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtLoginSMTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLoginSMTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLoginSMTP.Location = New System.Drawing.Point(119, 119)
        Me.txtLoginSMTP.Margin = New System.Windows.Forms.Padding(1)
        Me.txtLoginSMTP.MaxLength = 500
        Me.txtLoginSMTP.Name = "txtLoginSMTP"
        Me.txtLoginSMTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoginSMTP.Size = New System.Drawing.Size(346, 20)
        Me.txtLoginSMTP.TabIndex = 11
        '
        'txtServidorEMail
        '
        Me.txtServidorEMail.BackColor = System.Drawing.SystemColors.Window
        Me.txtServidorEMail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtServidorEMail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtServidorEMail.Location = New System.Drawing.Point(119, 52)
        Me.txtServidorEMail.Margin = New System.Windows.Forms.Padding(1)
        Me.txtServidorEMail.MaxLength = 50
        Me.txtServidorEMail.Name = "txtServidorEMail"
        Me.txtServidorEMail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtServidorEMail.Size = New System.Drawing.Size(265, 20)
        Me.txtServidorEMail.TabIndex = 2
        '
        'cbbPortaSMTP
        '
        Me.cbbPortaSMTP.BackColor = System.Drawing.SystemColors.Window
        Me.cbbPortaSMTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbbPortaSMTP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbPortaSMTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbbPortaSMTP.Location = New System.Drawing.Point(119, 74)
        Me.cbbPortaSMTP.Margin = New System.Windows.Forms.Padding(1)
        Me.cbbPortaSMTP.Name = "cbbPortaSMTP"
        Me.cbbPortaSMTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbbPortaSMTP.Size = New System.Drawing.Size(62, 21)
        Me.cbbPortaSMTP.TabIndex = 5
        '
        'txtSenhaEMail
        '
        Me.txtSenhaEMail.BackColor = System.Drawing.SystemColors.Window
        Me.txtSenhaEMail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSenhaEMail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSenhaEMail.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSenhaEMail.Location = New System.Drawing.Point(119, 141)
        Me.txtSenhaEMail.Margin = New System.Windows.Forms.Padding(1)
        Me.txtSenhaEMail.MaxLength = 50
        Me.txtSenhaEMail.Name = "txtSenhaEMail"
        Me.txtSenhaEMail.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSenhaEMail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSenhaEMail.Size = New System.Drawing.Size(185, 20)
        Me.txtSenhaEMail.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Location = New System.Drawing.Point(26, 122)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(92, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Servidor SMTP*:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Location = New System.Drawing.Point(53, 77)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Criptografia:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Location = New System.Drawing.Point(39, 55)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Tipo servidor:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Location = New System.Drawing.Point(80, 144)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Senha:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Location = New System.Drawing.Point(12, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(412, 78)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = resources.GetString("Label7.Text")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnOK)
        Me.GroupBox2.Controls.Add(Me.btnCancelar)
        Me.GroupBox2.Controls.Add(Me.btnTestar)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(0, 327)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(522, 42)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.AutoSize = True
        Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(393, 12)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnOK.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "&Salvar"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(456, 12)
        Me.btnCancelar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(60, 24)
        Me.btnCancelar.TabIndex = 2
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'chkGerarMessageId
        '
        Me.chkGerarMessageId.AutoSize = True
        Me.chkGerarMessageId.BackColor = System.Drawing.SystemColors.Control
        Me.chkGerarMessageId.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGerarMessageId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGerarMessageId.Location = New System.Drawing.Point(119, 187)
        Me.chkGerarMessageId.Name = "chkGerarMessageId"
        Me.chkGerarMessageId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGerarMessageId.Size = New System.Drawing.Size(306, 17)
        Me.chkGerarMessageId.TabIndex = 16
        Me.chkGerarMessageId.Text = "Gerar MessageId"
        Me.chkGerarMessageId.UseVisualStyleBackColor = False
        '
        'frmEmailConfig
        '
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(522, 369)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label7)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmailConfig"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configurações do E-Mail"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
