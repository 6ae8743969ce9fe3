<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CredentialsForm
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public WithEvents BtnAppTest As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents btnCancelar As System.Windows.Forms.Button
    Public WithEvents OKButton As System.Windows.Forms.Button
    Public WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Public WithEvents Lb_Preview As System.Windows.Forms.Label
    Public WithEvents Cx_Text As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Lb_InfoToken As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CredentialsForm))
        Me.BtnAppTest = New System.Windows.Forms.Button()
        Me.Lb_Preview = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Cx_Text = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Lb_InfoToken = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnAppTest
        '
        Me.BtnAppTest.AutoSize = True
        Me.BtnAppTest.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnAppTest.BackColor = System.Drawing.SystemColors.Control
        Me.BtnAppTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnAppTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnAppTest.Location = New System.Drawing.Point(6, 12)
        Me.BtnAppTest.MinimumSize = New System.Drawing.Size(62, 24)
        Me.BtnAppTest.Name = "BtnAppTest"
        Me.BtnAppTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnAppTest.Size = New System.Drawing.Size(62, 24)
        Me.BtnAppTest.TabIndex = 0
        Me.BtnAppTest.Text = "App Test"
        Me.BtnAppTest.UseVisualStyleBackColor = False
        '
        'Lb_Preview
        '
        Me.Lb_Preview.AutoSize = True
        Me.Lb_Preview.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lb_Preview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lb_Preview.Location = New System.Drawing.Point(120, 176)
        Me.Lb_Preview.Margin = New System.Windows.Forms.Padding(3, 12, 3, 0)
        Me.Lb_Preview.Name = "Lb_Preview"
        Me.Lb_Preview.Padding = New System.Windows.Forms.Padding(12, 0, 0, 0)
        Me.Lb_Preview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lb_Preview.Size = New System.Drawing.Size(28, 13)
        Me.Lb_Preview.TabIndex = 6
        Me.Lb_Preview.Text = "Não está autenticado."
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox1.Location = New System.Drawing.Point(15, 28)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(12, 12, 3, 3)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox1.Size = New System.Drawing.Size(145, 17)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "Enabled Management Token"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'Cx_Text
        '
        Me.Cx_Text.AcceptsReturn = True
        Me.Cx_Text.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cx_Text.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Cx_Text.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cx_Text.Location = New System.Drawing.Point(123, 143)
        Me.Cx_Text.Margin = New System.Windows.Forms.Padding(1)
        Me.Cx_Text.Name = "Cx_Text"
        Me.Cx_Text.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Cx_Text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cx_Text.Size = New System.Drawing.Size(418, 20)
        Me.Cx_Text.TabIndex = 5
        Me.Cx_Text.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(31, 146)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Token Lego Bling:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(580, 61)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.OKButton)
        Me.GroupBox2.Controls.Add(Me.btnCancelar)
        Me.GroupBox2.Controls.Add(Me.BtnAppTest)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(0, 479)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(604, 42)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.AutoSize = True
        Me.OKButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKButton.Location = New System.Drawing.Point(475, 12)
        Me.OKButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.OKButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(60, 24)
        Me.OKButton.TabIndex = 1
        Me.OKButton.Text = "&Salvar"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(538, 12)
        Me.btnCancelar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(60, 24)
        Me.btnCancelar.TabIndex = 2
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Lb_Preview)
        Me.GroupBox1.Controls.Add(Me.Cx_Text)
        Me.GroupBox1.Controls.Add(Me.Lb_InfoToken)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 85)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(577, 388)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'Lb_InfoToken
        '
        Me.Lb_InfoToken.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lb_InfoToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lb_InfoToken.Location = New System.Drawing.Point(31, 48)
        Me.Lb_InfoToken.Name = "Lb_InfoToken"
        Me.Lb_InfoToken.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lb_InfoToken.Size = New System.Drawing.Size(535, 31)
        Me.Lb_InfoToken.TabIndex = 1
        Me.Lb_InfoToken.Text = "Não autenticado"
        '
        'CredentialsForm
        '
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(604, 521)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CredentialsForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Propriedades de Produto do Bling"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
