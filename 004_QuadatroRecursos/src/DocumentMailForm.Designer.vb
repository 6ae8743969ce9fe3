<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentMailForm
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentMailForm))
        Me.InfoToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.clb_Destinatario = New System.Windows.Forms.CheckedListBox()
        Me.RecipientsGroup = New System.Windows.Forms.GroupBox()
        Me.LookupButton5 = New System.Windows.Forms.Button()
        Me.Recipient5Box = New System.Windows.Forms.TextBox()
        Me.LookupButton4 = New System.Windows.Forms.Button()
        Me.Recipient4Box = New System.Windows.Forms.TextBox()
        Me.LookupButton3 = New System.Windows.Forms.Button()
        Me.Recipient3Box = New System.Windows.Forms.TextBox()
        Me.LookupButton2 = New System.Windows.Forms.Button()
        Me.Recipient2Box = New System.Windows.Forms.TextBox()
        Me.LookupButton1 = New System.Windows.Forms.Button()
        Me.Recipient1Box = New System.Windows.Forms.TextBox()
        Me.pb_Logomarca = New System.Windows.Forms.PictureBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ButtonsPanel = New System.Windows.Forms.GroupBox()
        Me.btn_Cancelar = New NORRARA.Visual.ButtonCancelar()
        Me.ConfirmButton = New NORRARA.Visual.ButtonOk()
        Me.OptionsGroup.SuspendLayout()
        Me.RecipientsGroup.SuspendLayout()
        CType(Me.pb_Logomarca, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.OptionsGroup.Controls.Add(Me.clb_Destinatario)
        Me.OptionsGroup.Location = New System.Drawing.Point(8, 82)
        Me.OptionsGroup.Name = "OptionsGroup"
        Me.OptionsGroup.Size = New System.Drawing.Size(517, 198)
        Me.OptionsGroup.TabIndex = 1
        Me.OptionsGroup.TabStop = False
        Me.OptionsGroup.Text = "Destinatário: "
        '
        'clb_Destinatario
        '
        Me.clb_Destinatario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clb_Destinatario.Location = New System.Drawing.Point(3, 16)
        Me.clb_Destinatario.Name = "clb_Destinatario"
        Me.clb_Destinatario.Size = New System.Drawing.Size(511, 179)
        Me.clb_Destinatario.TabIndex = 0
        '
        'RecipientsGroup
        '
        Me.RecipientsGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RecipientsGroup.AutoSize = True
        Me.RecipientsGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RecipientsGroup.Controls.Add(Me.LookupButton5)
        Me.RecipientsGroup.Controls.Add(Me.Recipient5Box)
        Me.RecipientsGroup.Controls.Add(Me.LookupButton4)
        Me.RecipientsGroup.Controls.Add(Me.Recipient4Box)
        Me.RecipientsGroup.Controls.Add(Me.LookupButton3)
        Me.RecipientsGroup.Controls.Add(Me.Recipient3Box)
        Me.RecipientsGroup.Controls.Add(Me.LookupButton2)
        Me.RecipientsGroup.Controls.Add(Me.Recipient2Box)
        Me.RecipientsGroup.Controls.Add(Me.LookupButton1)
        Me.RecipientsGroup.Controls.Add(Me.Recipient1Box)
        Me.RecipientsGroup.Location = New System.Drawing.Point(11, 286)
        Me.RecipientsGroup.Name = "RecipientsGroup"
        Me.RecipientsGroup.Size = New System.Drawing.Size(508, 146)
        Me.RecipientsGroup.TabIndex = 2
        Me.RecipientsGroup.TabStop = False
        Me.RecipientsGroup.Text = "Para:"
        '
        'LookupButton5
        '
        Me.LookupButton5.Location = New System.Drawing.Point(481, 108)
        Me.LookupButton5.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LookupButton5.Name = "LookupButton5"
        Me.LookupButton5.Size = New System.Drawing.Size(21, 21)
        Me.LookupButton5.TabIndex = 9
        Me.LookupButton5.TabStop = False
        '
        'Recipient5Box
        '
        Me.Recipient5Box.Location = New System.Drawing.Point(6, 110)
        Me.Recipient5Box.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Recipient5Box.Name = "Recipient5Box"
        Me.Recipient5Box.Size = New System.Drawing.Size(472, 20)
        Me.Recipient5Box.TabIndex = 8
        '
        'LookupButton4
        '
        Me.LookupButton4.Location = New System.Drawing.Point(481, 85)
        Me.LookupButton4.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LookupButton4.Name = "LookupButton4"
        Me.LookupButton4.Size = New System.Drawing.Size(21, 21)
        Me.LookupButton4.TabIndex = 7
        Me.LookupButton4.TabStop = False
        '
        'Recipient4Box
        '
        Me.Recipient4Box.Location = New System.Drawing.Point(6, 87)
        Me.Recipient4Box.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Recipient4Box.Name = "Recipient4Box"
        Me.Recipient4Box.Size = New System.Drawing.Size(472, 20)
        Me.Recipient4Box.TabIndex = 6
        '
        'LookupButton3
        '
        Me.LookupButton3.Location = New System.Drawing.Point(481, 62)
        Me.LookupButton3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LookupButton3.Name = "LookupButton3"
        Me.LookupButton3.Size = New System.Drawing.Size(21, 21)
        Me.LookupButton3.TabIndex = 5
        Me.LookupButton3.TabStop = False
        '
        'Recipient3Box
        '
        Me.Recipient3Box.Location = New System.Drawing.Point(6, 64)
        Me.Recipient3Box.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Recipient3Box.Name = "Recipient3Box"
        Me.Recipient3Box.Size = New System.Drawing.Size(472, 20)
        Me.Recipient3Box.TabIndex = 4
        '
        'LookupButton2
        '
        Me.LookupButton2.Location = New System.Drawing.Point(481, 39)
        Me.LookupButton2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LookupButton2.Name = "LookupButton2"
        Me.LookupButton2.Size = New System.Drawing.Size(21, 21)
        Me.LookupButton2.TabIndex = 3
        Me.LookupButton2.TabStop = False
        '
        'Recipient2Box
        '
        Me.Recipient2Box.Location = New System.Drawing.Point(6, 41)
        Me.Recipient2Box.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Recipient2Box.Name = "Recipient2Box"
        Me.Recipient2Box.Size = New System.Drawing.Size(472, 20)
        Me.Recipient2Box.TabIndex = 2
        '
        'LookupButton1
        '
        Me.LookupButton1.Location = New System.Drawing.Point(481, 16)
        Me.LookupButton1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.LookupButton1.Name = "LookupButton1"
        Me.LookupButton1.Size = New System.Drawing.Size(21, 21)
        Me.LookupButton1.TabIndex = 1
        Me.LookupButton1.TabStop = False
        '
        'Recipient1Box
        '
        Me.Recipient1Box.Location = New System.Drawing.Point(6, 18)
        Me.Recipient1Box.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Recipient1Box.Name = "Recipient1Box"
        Me.Recipient1Box.Size = New System.Drawing.Size(472, 20)
        Me.Recipient1Box.TabIndex = 0
        '
        'pb_Logomarca
        '
        Me.pb_Logomarca.Location = New System.Drawing.Point(12, 12)
        Me.pb_Logomarca.Name = "pb_Logomarca"
        Me.pb_Logomarca.Size = New System.Drawing.Size(64, 64)
        Me.pb_Logomarca.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_Logomarca.TabIndex = 18
        Me.pb_Logomarca.TabStop = False
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.Location = New System.Drawing.Point(87, 12)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(434, 63)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = resources.GetString("TitleLabel.Text")
        '
        'ButtonsPanel
        '
        Me.ButtonsPanel.Controls.Add(Me.btn_Cancelar)
        Me.ButtonsPanel.Controls.Add(Me.ConfirmButton)
        Me.ButtonsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsPanel.Location = New System.Drawing.Point(0, 439)
        Me.ButtonsPanel.Name = "ButtonsPanel"
        Me.ButtonsPanel.Size = New System.Drawing.Size(531, 42)
        Me.ButtonsPanel.TabIndex = 3
        Me.ButtonsPanel.TabStop = False
        '
        'btn_Cancelar
        '
        Me.btn_Cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancelar.Location = New System.Drawing.Point(465, 12)
        Me.btn_Cancelar.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.btn_Cancelar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btn_Cancelar.Name = "btn_Cancelar"
        Me.btn_Cancelar.TabIndex = 1
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Location = New System.Drawing.Point(402, 12)
        Me.ConfirmButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.ConfirmButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ConfirmButton.Name = "ConfirmButton"
        Me.ConfirmButton.TabIndex = 0
        '
        'DocumentMailForm
        '
        Me.CancelButton = Me.btn_Cancelar
        Me.ClientSize = New System.Drawing.Size(531, 481)
        Me.Controls.Add(Me.ButtonsPanel)
        Me.Controls.Add(Me.pb_Logomarca)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.RecipientsGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DocumentMailForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enviando email..."
        Me.OptionsGroup.ResumeLayout(False)
        Me.RecipientsGroup.ResumeLayout(False)
        Me.RecipientsGroup.PerformLayout()
        CType(Me.pb_Logomarca, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonsPanel.ResumeLayout(False)
        Me.ButtonsPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public InfoToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents clb_Destinatario As System.Windows.Forms.CheckedListBox
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents LookupButton5 As System.Windows.Forms.Button
    Friend WithEvents Recipient5Box As System.Windows.Forms.TextBox
    Friend WithEvents LookupButton4 As System.Windows.Forms.Button
    Friend WithEvents Recipient4Box As System.Windows.Forms.TextBox
    Friend WithEvents LookupButton3 As System.Windows.Forms.Button
    Friend WithEvents Recipient3Box As System.Windows.Forms.TextBox
    Friend WithEvents LookupButton2 As System.Windows.Forms.Button
    Friend WithEvents Recipient2Box As System.Windows.Forms.TextBox
    Friend WithEvents LookupButton1 As System.Windows.Forms.Button
    Friend WithEvents Recipient1Box As System.Windows.Forms.TextBox
    Friend WithEvents RecipientsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents pb_Logomarca As System.Windows.Forms.PictureBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ButtonsPanel As System.Windows.Forms.GroupBox
    Friend WithEvents btn_Cancelar As NORRARA.Visual.ButtonCancelar
    Friend WithEvents ConfirmButton As NORRARA.Visual.ButtonOk
End Class
