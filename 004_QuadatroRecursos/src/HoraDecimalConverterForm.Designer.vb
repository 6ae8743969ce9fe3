<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HoraDecimalConverterForm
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

    Public ToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents ValueBox As NORRARA.Visual.TextBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents LookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents UnitLabel As System.Windows.Forms.Label
    Friend WithEvents LookupLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ConversionLabel As System.Windows.Forms.Label
    Friend WithEvents SourceGroup As System.Windows.Forms.GroupBox
    Friend WithEvents OriginList As System.Windows.Forms.ListBox
    Friend WithEvents TargetList As System.Windows.Forms.ListBox
    Friend WithEvents ResultBox As System.Windows.Forms.TextBox
    Friend WithEvents ConvertedBox As System.Windows.Forms.TextBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents ValueCaption As System.Windows.Forms.Label
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents ResultCaption As System.Windows.Forms.Label
    Friend WithEvents ConvertedCaption As System.Windows.Forms.Label
    Friend WithEvents ListTargetCaption As System.Windows.Forms.Label
    Friend WithEvents ListOriginCaption As System.Windows.Forms.Label

    '''<summary>
    '''Método necessário para suporte ao Designer - não modifique 
    '''o conteúdo deste método com o editor de códigos.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HoraDecimalConverterForm))
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ValueBox = New NORRARA.Visual.TextBox()
        Me.SourceGroup = New System.Windows.Forms.GroupBox()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.LookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeBox = New NORRARA.Visual.TextBox()
        Me.UnitLabel = New System.Windows.Forms.Label()
        Me.LookupLink = New NORRARA.Visual.LinkLabel()
        Me.ConversionLabel = New System.Windows.Forms.Label()
        Me.OriginList = New System.Windows.Forms.ListBox()
        Me.TargetList = New System.Windows.Forms.ListBox()
        Me.ResultBox = New System.Windows.Forms.TextBox()
        Me.ConvertedBox = New System.Windows.Forms.TextBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.ValueCaption = New System.Windows.Forms.Label()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.ResultCaption = New System.Windows.Forms.Label()
        Me.ConvertedCaption = New System.Windows.Forms.Label()
        Me.ListTargetCaption = New System.Windows.Forms.Label()
        Me.ListOriginCaption = New System.Windows.Forms.Label()
        Me.SourceGroup.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ValueBox
        '
        Me.ValueBox.CaracterEspecialPermitir = ""
        Me.ValueBox.Location = New System.Drawing.Point(144, 243)
        Me.ValueBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ValueBox.Name = "tbValorParcela"
        Me.ValueBox.Size = New System.Drawing.Size(82, 20)
        Me.ValueBox.TabIndex = 7
        Me.ValueBox.TipoDados = NORRARA.Visual.TiposDados.Numeros_SemDigitos
        '
        'SourceGroup
        '
        Me.SourceGroup.Controls.Add(Me.DescriptionBox)
        Me.SourceGroup.Controls.Add(Me.LookupButton)
        Me.SourceGroup.Controls.Add(Me.CodeBox)
        Me.SourceGroup.Controls.Add(Me.UnitLabel)
        Me.SourceGroup.Controls.Add(Me.LookupLink)
        Me.SourceGroup.Controls.Add(Me.ConversionLabel)
        Me.SourceGroup.Location = New System.Drawing.Point(3, 53)
        Me.SourceGroup.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.SourceGroup.Name = "gbRenegociacao"
        Me.SourceGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.SourceGroup.Size = New System.Drawing.Size(520, 73)
        Me.SourceGroup.TabIndex = 1
        Me.SourceGroup.TabStop = False
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(204, 14)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionBox.MaxLength = 0
        Me.DescriptionBox.Name = "txtProduto"
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(307, 20)
        Me.DescriptionBox.TabIndex = 3
        Me.DescriptionBox.TabStop = False
        '
        'LookupButton
        '
        Me.LookupButton.Location = New System.Drawing.Point(182, 13)
        Me.LookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupButton.Name = "btnProduto"
        Me.LookupButton.TabIndex = 2
        Me.LookupButton.TabStop = False
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = ""
        Me.CodeBox.Location = New System.Drawing.Point(75, 14)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox.MaxLength = 13
        Me.CodeBox.Name = "tbValorSomado"
        Me.CodeBox.Size = New System.Drawing.Size(106, 20)
        Me.CodeBox.TabIndex = 1
        Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Numeros_SemDigitos
        '
        'UnitLabel
        '
        Me.UnitLabel.AutoSize = True
        Me.UnitLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.UnitLabel.Location = New System.Drawing.Point(72, 54)
        Me.UnitLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitLabel.Name = "lblCodigo"
        Me.UnitLabel.Size = New System.Drawing.Size(97, 13)
        Me.UnitLabel.TabIndex = 5
        Me.UnitLabel.Text = "LblNomeProduto"
        '
        'LookupLink
        '
        Me.LookupLink.AutoSize = True
        Me.LookupLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LookupLink.Location = New System.Drawing.Point(30, 17)
        Me.LookupLink.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupLink.Name = "LinkLabel1"
        Me.LookupLink.Size = New System.Drawing.Size(44, 13)
        Me.LookupLink.TabIndex = 0
        Me.LookupLink.Text = "&Produto"
        Me.LookupLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConversionLabel
        '
        Me.ConversionLabel.AutoSize = True
        Me.ConversionLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ConversionLabel.Location = New System.Drawing.Point(72, 37)
        Me.ConversionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ConversionLabel.Name = "Label5"
        Me.ConversionLabel.Size = New System.Drawing.Size(97, 13)
        Me.ConversionLabel.TabIndex = 4
        Me.ConversionLabel.Text = "LblNomeProduto"
        '
        'OriginList
        '
        Me.OriginList.Location = New System.Drawing.Point(12, 147)
        Me.OriginList.Name = "lbAbatida"
        Me.OriginList.Size = New System.Drawing.Size(250, 82)
        Me.OriginList.TabIndex = 3
        '
        'TargetList
        '
        Me.TargetList.Location = New System.Drawing.Point(268, 147)
        Me.TargetList.Name = "lbAcrescentada"
        Me.TargetList.Size = New System.Drawing.Size(243, 82)
        Me.TargetList.TabIndex = 5
        '
        'ResultBox
        '
        Me.ResultBox.Location = New System.Drawing.Point(381, 243)
        Me.ResultBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ResultBox.MaxLength = 0
        Me.ResultBox.Name = "tbValorProduto"
        Me.ResultBox.ReadOnly = True
        Me.ResultBox.Size = New System.Drawing.Size(130, 20)
        Me.ResultBox.TabIndex = 9
        Me.ResultBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ConvertedBox
        '
        Me.ConvertedBox.Location = New System.Drawing.Point(381, 265)
        Me.ConvertedBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ConvertedBox.MaxLength = 10
        Me.ConvertedBox.Name = "tbValorTotal"
        Me.ConvertedBox.ReadOnly = True
        Me.ConvertedBox.Size = New System.Drawing.Size(130, 20)
        Me.ConvertedBox.TabIndex = 11
        Me.ConvertedBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.OkButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 289)
        Me.ButtonPanel.Name = "GroupBox2"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(523, 42)
        Me.ButtonPanel.TabIndex = 12
        Me.ButtonPanel.TabStop = False
        '
        'OkButton
        '
        Me.OkButton.AutoSize = True
        Me.OkButton.Location = New System.Drawing.Point(378, 12)
        Me.OkButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.OkButton.Name = "pbConfirmar"
        Me.OkButton.Size = New System.Drawing.Size(76, 24)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = "btnConfirmar"
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(457, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = "pbFechar"
        Me.CloseButton.TabIndex = 1
        '
        'ValueCaption
        '
        Me.ValueCaption.AutoSize = True
        Me.ValueCaption.Location = New System.Drawing.Point(81, 246)
        Me.ValueCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueCaption.Name = "Label6"
        Me.ValueCaption.Size = New System.Drawing.Size(62, 13)
        Me.ValueCaption.TabIndex = 6
        Me.ValueCaption.Text = "Tot Parcela"
        Me.ValueCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'InfoLabel
        '
        Me.InfoLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.InfoLabel.Location = New System.Drawing.Point(9, 9)
        Me.InfoLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.InfoLabel.Name = "Label1"
        Me.InfoLabel.Size = New System.Drawing.Size(505, 41)
        Me.InfoLabel.TabIndex = 0
        Me.InfoLabel.Text = resources.GetString("Label1.Text")
        '
        'ResultCaption
        '
        Me.ResultCaption.AutoSize = True
        Me.ResultCaption.Location = New System.Drawing.Point(266, 246)
        Me.ResultCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.ResultCaption.Name = "Label2"
        Me.ResultCaption.Size = New System.Drawing.Size(114, 13)
        Me.ResultCaption.TabIndex = 8
        Me.ResultCaption.Text = "Parcela Renegociada"
        Me.ResultCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConvertedCaption
        '
        Me.ConvertedCaption.AutoSize = True
        Me.ConvertedCaption.Location = New System.Drawing.Point(286, 268)
        Me.ConvertedCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.ConvertedCaption.Name = "Label3"
        Me.ConvertedCaption.Size = New System.Drawing.Size(94, 13)
        Me.ConvertedCaption.TabIndex = 10
        Me.ConvertedCaption.Text = "Valor Renegociado"
        Me.ConvertedCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ListTargetCaption
        '
        Me.ListTargetCaption.AutoSize = True
        Me.ListTargetCaption.Location = New System.Drawing.Point(265, 132)
        Me.ListTargetCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.ListTargetCaption.Name = "Label4"
        Me.ListTargetCaption.Size = New System.Drawing.Size(29, 13)
        Me.ListTargetCaption.TabIndex = 4
        Me.ListTargetCaption.Text = "Acr."
        '
        'ListOriginCaption
        '
        Me.ListOriginCaption.AutoSize = True
        Me.ListOriginCaption.Location = New System.Drawing.Point(9, 132)
        Me.ListOriginCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.ListOriginCaption.Name = "Label7"
        Me.ListOriginCaption.Size = New System.Drawing.Size(68, 13)
        Me.ListOriginCaption.TabIndex = 2
        Me.ListOriginCaption.Text = "Abatimento"
        '
        'HoraDecimalConverterForm
        '
        Me.AcceptButton = Me.OkButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(523, 331)
        Me.Controls.Add(Me.ValueBox)
        Me.Controls.Add(Me.SourceGroup)
        Me.Controls.Add(Me.OriginList)
        Me.Controls.Add(Me.TargetList)
        Me.Controls.Add(Me.ResultBox)
        Me.Controls.Add(Me.ConvertedBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.ValueCaption)
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.ResultCaption)
        Me.Controls.Add(Me.ConvertedCaption)
        Me.Controls.Add(Me.ListTargetCaption)
        Me.Controls.Add(Me.ListOriginCaption)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HoraDecimalConverterForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "tb_Renegociacao_sg"
        Me.SourceGroup.ResumeLayout(False)
        Me.SourceGroup.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
