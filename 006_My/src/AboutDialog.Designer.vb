<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutDialog))
        Me.PictureLogo = New System.Windows.Forms.PictureBox()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.LabelDescription = New System.Windows.Forms.Label()
        Me.GroupDivider = New System.Windows.Forms.GroupBox()
        Me.LabelCopyright = New System.Windows.Forms.Label()
        Me.LinkSupport = New NORRARA.Visual.WinForms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelNotice = New System.Windows.Forms.Label()
        Me.LabelSiteCaption = New System.Windows.Forms.Label()
        Me.LinkQuadatro = New NORRARA.Visual.WinForms.LinkLabel()
        Me.TextLicense = New System.Windows.Forms.TextBox()
        Me.GroupButtons = New System.Windows.Forms.GroupBox()
        Me.ButtonActivate = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.ButtonSupport = New System.Windows.Forms.Button()
        CType(Me.PictureLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureLogo.Location = New System.Drawing.Point(12, 12)
        Me.PictureLogo.Name = "PictureBox1"
        Me.PictureLogo.Size = New System.Drawing.Size(165, 286)
        Me.PictureLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureLogo.TabIndex = 0
        Me.PictureLogo.TabStop = False
        '
        'lbTitulo
        '
        Me.LabelTitle.AutoSize = True
        Me.LabelTitle.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitle.Font = New System.Drawing.Font("Candara", 26.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitle.Location = New System.Drawing.Point(183, 9)
        Me.LabelTitle.Name = "lbTitulo"
        Me.LabelTitle.Size = New System.Drawing.Size(173, 42)
        Me.LabelTitle.TabIndex = 4
        Me.LabelTitle.Text = "Label1"
        '
        'LinkLabel1
        '
        Me.LabelVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelVersion.BackColor = System.Drawing.Color.Transparent
        Me.LabelVersion.Font = New System.Drawing.Font("Candara", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersion.Location = New System.Drawing.Point(490, 35)
        Me.LabelVersion.Name = "LinkLabel1"
        Me.LabelVersion.Size = New System.Drawing.Size(166, 13)
        Me.LabelVersion.TabIndex = 10
        Me.LabelVersion.Text = "Versão {0}.{1}.{2}"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbDescricao
        '
        Me.LabelDescription.AutoSize = True
        Me.LabelDescription.BackColor = System.Drawing.Color.Transparent
        Me.LabelDescription.Font = New System.Drawing.Font("Candara", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDescription.Location = New System.Drawing.Point(217, 51)
        Me.LabelDescription.Name = "lbDescricao"
        Me.LabelDescription.Size = New System.Drawing.Size(167, 18)
        Me.LabelDescription.TabIndex = 9
        Me.LabelDescription.Text = "Label1"
        '
        'GroupBox1
        '
        Me.GroupDivider.Location = New System.Drawing.Point(-42, 83)
        Me.GroupDivider.Margin = New System.Windows.Forms.Padding(3, 12, 3, 12)
        Me.GroupDivider.Name = "GroupBox1"
        Me.GroupDivider.Size = New System.Drawing.Size(736, 3)
        Me.GroupDivider.TabIndex = 13
        Me.GroupDivider.TabStop = False
        '
        'lbCopyright
        '
        Me.LabelCopyright.AutoSize = True
        Me.LabelCopyright.BackColor = System.Drawing.Color.Transparent
        Me.LabelCopyright.Font = New System.Drawing.Font("Candara", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCopyright.Location = New System.Drawing.Point(187, 127)
        Me.LabelCopyright.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.LabelCopyright.Name = "lbCopyright"
        Me.LabelCopyright.Size = New System.Drawing.Size(298, 13)
        Me.LabelCopyright.TabIndex = 15
        Me.LabelCopyright.Text = "{nome_empresa}Copyright © {nome_empresa}. Todos os direitos reservados"
        '
        'llSuporte
        '
        Me.LinkSupport.AutoSize = True
        Me.LinkSupport.Location = New System.Drawing.Point(278, 162)
        Me.LinkSupport.Name = "llSuporte"
        Me.LinkSupport.Size = New System.Drawing.Size(83, 13)
        Me.LinkSupport.TabIndex = 16
        Me.LinkSupport.Text = "Site de suporte"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Candara", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(187, 162)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Site de Suporte:"
        '
        'Label6
        '
        Me.LabelNotice.AutoSize = True
        Me.LabelNotice.BackColor = System.Drawing.Color.Transparent
        Me.LabelNotice.Font = New System.Drawing.Font("Candara", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNotice.Location = New System.Drawing.Point(187, 187)
        Me.LabelNotice.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.LabelNotice.MaximumSize = New System.Drawing.Size(460, 0)
        Me.LabelNotice.Name = "Label6"
        Me.LabelNotice.Size = New System.Drawing.Size(453, 52)
        Me.LabelNotice.TabIndex = 18
        Me.LabelNotice.Text = resources.GetString("Label6.Text")
        '
        'Label3
        '
        Me.LabelSiteCaption.AutoSize = True
        Me.LabelSiteCaption.BackColor = System.Drawing.Color.Transparent
        Me.LabelSiteCaption.Font = New System.Drawing.Font("Candara", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSiteCaption.Location = New System.Drawing.Point(187, 146)
        Me.LabelSiteCaption.Margin = New System.Windows.Forms.Padding(3)
        Me.LabelSiteCaption.Name = "Label3"
        Me.LabelSiteCaption.Size = New System.Drawing.Size(147, 13)
        Me.LabelSiteCaption.TabIndex = 22
        Me.LabelSiteCaption.Text = "Site de Quadatro Software:"
        '
        'LlSite
        '
        Me.LinkQuadatro.AutoSize = True
        Me.LinkQuadatro.Location = New System.Drawing.Point(340, 146)
        Me.LinkQuadatro.Name = "LlSite"
        Me.LinkQuadatro.Size = New System.Drawing.Size(63, 13)
        Me.LinkQuadatro.TabIndex = 21
        Me.LinkQuadatro.Text = "LinkLabel3"
        '
        'tbLicenca
        '
        Me.TextLicense.Font = New System.Drawing.Font("Candara", 8.25!)
        Me.TextLicense.Location = New System.Drawing.Point(190, 245)
        Me.TextLicense.Multiline = True
        Me.TextLicense.Name = "tbLicenca"
        Me.TextLicense.ReadOnly = True
        Me.TextLicense.Size = New System.Drawing.Size(460, 110)
        Me.TextLicense.TabIndex = 23
        '
        'GroupBox2
        '
        Me.GroupButtons.Controls.Add(Me.ButtonSupport)
        Me.GroupButtons.Controls.Add(Me.ButtonActivate)
        Me.GroupButtons.Controls.Add(Me.ButtonClose)
        Me.GroupButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupButtons.Location = New System.Drawing.Point(0, 361)
        Me.GroupButtons.Name = "GroupBox2"
        Me.GroupButtons.Size = New System.Drawing.Size(662, 42)
        Me.GroupButtons.TabIndex = 24
        Me.GroupButtons.TabStop = False
        '
        'btCopiar
        '
        Me.ButtonActivate.AutoSize = True
        Me.ButtonActivate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonActivate.Location = New System.Drawing.Point(6, 12)
        Me.ButtonActivate.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonActivate.Name = "btCopiar"
        Me.ButtonActivate.Size = New System.Drawing.Size(88, 24)
        Me.ButtonActivate.TabIndex = 0
        Me.ButtonActivate.TabStop = False
        Me.ButtonActivate.Text = "Copiar"
        Me.ButtonActivate.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.AutoSize = True
        Me.ButtonClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(596, 12)
        Me.ButtonClose.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonClose.Name = "btOK"
        Me.ButtonClose.Size = New System.Drawing.Size(60, 24)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.Text = "OK"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'btSuporte
        '
        Me.ButtonSupport.AutoSize = True
        Me.ButtonSupport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonSupport.Location = New System.Drawing.Point(100, 12)
        Me.ButtonSupport.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ButtonSupport.Name = "btSuporte"
        Me.ButtonSupport.Size = New System.Drawing.Size(88, 24)
        Me.ButtonSupport.TabIndex = 1
        Me.ButtonSupport.TabStop = False
        Me.ButtonSupport.Text = "Suporte"
        Me.ButtonSupport.UseVisualStyleBackColor = True
        '
        'AboutDialog
        '
        Me.AcceptButton = Me.ButtonClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(662, 403)
        Me.Controls.Add(Me.PictureLogo)
        Me.Controls.Add(Me.LabelSiteCaption)
        Me.Controls.Add(Me.LinkQuadatro)
        Me.Controls.Add(Me.LabelNotice)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LinkSupport)
        Me.Controls.Add(Me.LabelCopyright)
        Me.Controls.Add(Me.LabelDescription)
        Me.Controls.Add(Me.GroupDivider)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.TextLicense)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.GroupButtons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sobre"
        CType(Me.PictureLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupButtons.ResumeLayout(False)
        Me.GroupButtons.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents PictureLogo As System.Windows.Forms.PictureBox
    Public WithEvents LabelTitle As System.Windows.Forms.Label
    Public WithEvents LabelVersion As System.Windows.Forms.Label
    Public WithEvents LabelDescription As System.Windows.Forms.Label
    Public WithEvents GroupDivider As System.Windows.Forms.GroupBox
    Public WithEvents LabelCopyright As System.Windows.Forms.Label
    Public WithEvents LinkSupport As NORRARA.Visual.WinForms.LinkLabel
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents LabelNotice As System.Windows.Forms.Label
    Public WithEvents LabelSiteCaption As System.Windows.Forms.Label
    Public WithEvents LinkQuadatro As NORRARA.Visual.WinForms.LinkLabel
    Public WithEvents TextLicense As System.Windows.Forms.TextBox
    Public WithEvents GroupButtons As System.Windows.Forms.GroupBox
    Public WithEvents ButtonActivate As System.Windows.Forms.Button
    Public WithEvents ButtonClose As System.Windows.Forms.Button
    Public WithEvents ButtonSupport As System.Windows.Forms.Button
End Class
