<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RecordForm7
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm7))
        Me.Hints = New System.Windows.Forms.ToolTip(Me.components)
        Me.Quantity = New NORRARA.Visual.TextBox()
        Me.ProductDescription = New System.Windows.Forms.TextBox()
        Me.ProductSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ProductCode = New NORRARA.Visual.TextBox()
        Me.PartnerName = New System.Windows.Forms.TextBox()
        Me.PartnerSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.PartnerCode = New NORRARA.Visual.TextBox()
        Me.UnitSymbol = New System.Windows.Forms.TextBox()
        Me.UnitPrice = New NORRARA.Visual.TextBox()
        Me.ReferenceCode = New NORRARA.Visual.TextBox()
        Me.ReferenceSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ReferenceName = New System.Windows.Forms.TextBox()
        Me.CodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.Notes = New System.Windows.Forms.TextBox()
        Me.Code = New NORRARA.Visual.TextBox()
        Me.RecordDate = New System.Windows.Forms.DateTimePicker()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.Total = New System.Windows.Forms.TextBox()
        Me.TotalLabel = New System.Windows.Forms.Label()
        Me.QuantityLabel = New System.Windows.Forms.Label()
        Me.ProductLink = New NORRARA.Visual.LinkLabel()
        Me.PartnerLink = New NORRARA.Visual.LinkLabel()
        Me.UnitPriceLabel = New System.Windows.Forms.Label()
        Me.ReferenceLink = New NORRARA.Visual.LinkLabel()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.SecondaryName = New System.Windows.Forms.TextBox()
        Me.SecondarySearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondaryCode = New NORRARA.Visual.TextBox()
        Me.SecondaryLink = New NORRARA.Visual.LinkLabel()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Quantity
        '
        Me.Quantity.CaracterEspecialPermitir = String.Empty
        Me.Quantity.Location = New System.Drawing.Point(330, 98)
        Me.Quantity.Margin = New System.Windows.Forms.Padding(1)
        Me.Quantity.MaxLength = 10
        Me.Quantity.Name = StringResources.GetCachedString(1277092295)
        Me.Quantity.Size = New System.Drawing.Size(82, 20)
        Me.Quantity.TabIndex = 21
        Me.Quantity.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ProductDescription
        '
        Me.ProductDescription.Location = New System.Drawing.Point(219, 54)
        Me.ProductDescription.Margin = New System.Windows.Forms.Padding(1)
        Me.ProductDescription.MaxLength = 0
        Me.ProductDescription.Name = StringResources.GetCachedString(1276822047)
        Me.ProductDescription.ReadOnly = True
        Me.ProductDescription.Size = New System.Drawing.Size(379, 20)
        Me.ProductDescription.TabIndex = 12
        Me.ProductDescription.TabStop = False
        '
        'ProductSearchButton
        '
        Me.ProductSearchButton.Location = New System.Drawing.Point(197, 53)
        Me.ProductSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductSearchButton.Name = StringResources.GetCachedString(1276822132)
        Me.ProductSearchButton.TabIndex = 11
        Me.ProductSearchButton.TabStop = False
        '
        'ProductCode
        '
        Me.ProductCode.CaracterEspecialPermitir = String.Empty
        Me.ProductCode.Location = New System.Drawing.Point(114, 54)
        Me.ProductCode.Margin = New System.Windows.Forms.Padding(1)
        Me.ProductCode.MaxLength = 10
        Me.ProductCode.Name = StringResources.GetCachedString(1276822098)
        Me.ProductCode.Size = New System.Drawing.Size(82, 20)
        Me.ProductCode.TabIndex = 10
        Me.ProductCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'PartnerName
        '
        Me.PartnerName.Location = New System.Drawing.Point(219, 32)
        Me.PartnerName.Margin = New System.Windows.Forms.Padding(1)
        Me.PartnerName.MaxLength = 0
        Me.PartnerName.Name = StringResources.GetCachedString(1276823226)
        Me.PartnerName.ReadOnly = True
        Me.PartnerName.Size = New System.Drawing.Size(379, 20)
        Me.PartnerName.TabIndex = 8
        Me.PartnerName.TabStop = False
        '
        'PartnerSearchButton
        '
        Me.PartnerSearchButton.Location = New System.Drawing.Point(197, 31)
        Me.PartnerSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PartnerSearchButton.Name = StringResources.GetCachedString(1277092310)
        Me.PartnerSearchButton.TabIndex = 7
        Me.PartnerSearchButton.TabStop = False
        '
        'PartnerCode
        '
        Me.PartnerCode.CaracterEspecialPermitir = String.Empty
        Me.PartnerCode.Location = New System.Drawing.Point(114, 32)
        Me.PartnerCode.Margin = New System.Windows.Forms.Padding(1)
        Me.PartnerCode.MaxLength = 10
        Me.PartnerCode.Name = StringResources.GetCachedString(1276819789)
        Me.PartnerCode.Size = New System.Drawing.Size(82, 20)
        Me.PartnerCode.TabIndex = 6
        Me.PartnerCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'UnitSymbol
        '
        Me.UnitSymbol.Location = New System.Drawing.Point(198, 98)
        Me.UnitSymbol.Margin = New System.Windows.Forms.Padding(1)
        Me.UnitSymbol.MaxLength = 0
        Me.UnitSymbol.Name = StringResources.GetCachedString(1277092136)
        Me.UnitSymbol.ReadOnly = True
        Me.UnitSymbol.Size = New System.Drawing.Size(28, 20)
        Me.UnitSymbol.TabIndex = 19
        Me.UnitSymbol.TabStop = False
        '
        'UnitPrice
        '
        Me.UnitPrice.CaracterEspecialPermitir = String.Empty
        Me.UnitPrice.Location = New System.Drawing.Point(114, 98)
        Me.UnitPrice.Margin = New System.Windows.Forms.Padding(1)
        Me.UnitPrice.MaxLength = 10
        Me.UnitPrice.Name = StringResources.GetCachedString(1277092153)
        Me.UnitPrice.Size = New System.Drawing.Size(82, 20)
        Me.UnitPrice.TabIndex = 18
        Me.UnitPrice.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ReferenceCode
        '
        Me.ReferenceCode.CaracterEspecialPermitir = String.Empty
        Me.ReferenceCode.Location = New System.Drawing.Point(114, 76)
        Me.ReferenceCode.Margin = New System.Windows.Forms.Padding(1)
        Me.ReferenceCode.MaxLength = 13
        Me.ReferenceCode.Name = StringResources.GetCachedString(1276953846)
        Me.ReferenceCode.Size = New System.Drawing.Size(103, 20)
        Me.ReferenceCode.TabIndex = 14
        Me.ReferenceCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ReferenceSearchButton
        '
        Me.ReferenceSearchButton.Location = New System.Drawing.Point(218, 75)
        Me.ReferenceSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ReferenceSearchButton.Name = StringResources.GetCachedString(1276953756)
        Me.ReferenceSearchButton.TabIndex = 15
        Me.ReferenceSearchButton.TabStop = False
        '
        'ReferenceName
        '
        Me.ReferenceName.Location = New System.Drawing.Point(240, 76)
        Me.ReferenceName.Margin = New System.Windows.Forms.Padding(1)
        Me.ReferenceName.MaxLength = 0
        Me.ReferenceName.Name = StringResources.GetCachedString(1276953739)
        Me.ReferenceName.ReadOnly = True
        Me.ReferenceName.Size = New System.Drawing.Size(358, 20)
        Me.ReferenceName.TabIndex = 16
        Me.ReferenceName.TabStop = False
        '
        'CodeSearchButton
        '
        Me.CodeSearchButton.Location = New System.Drawing.Point(197, 9)
        Me.CodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchButton.Name = StringResources.GetCachedString(1276170461)
        Me.CodeSearchButton.TabIndex = 2
        Me.CodeSearchButton.TabStop = False
        '
        'Notes
        '
        Me.Notes.Location = New System.Drawing.Point(12, 156)
        Me.Notes.MaxLength = 0
        Me.Notes.Multiline = True
        Me.Notes.Name = StringResources.GetCachedString(1276820269)
        Me.Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Notes.Size = New System.Drawing.Size(584, 128)
        Me.Notes.TabIndex = 29
        '
        'Code
        '
        Me.Code.CaracterEspecialPermitir = String.Empty
        Me.Code.Location = New System.Drawing.Point(114, 10)
        Me.Code.Margin = New System.Windows.Forms.Padding(1)
        Me.Code.MaxLength = 10
        Me.Code.Name = StringResources.GetCachedString(1276823272)
        Me.Code.Size = New System.Drawing.Size(82, 20)
        Me.Code.TabIndex = 1
        Me.Code.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'RecordDate
        '
        Me.RecordDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.RecordDate.Location = New System.Drawing.Point(330, 10)
        Me.RecordDate.Margin = New System.Windows.Forms.Padding(1)
        Me.RecordDate.Name = StringResources.GetCachedString(1276170299)
        Me.RecordDate.Size = New System.Drawing.Size(82, 20)
        Me.RecordDate.TabIndex = 4
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.NewButton)
        Me.ButtonPanel.Controls.Add(Me.DeleteButton)
        Me.ButtonPanel.Controls.Add(Me.FirstButton)
        Me.ButtonPanel.Controls.Add(Me.PreviousButton)
        Me.ButtonPanel.Controls.Add(Me.NextButton)
        Me.ButtonPanel.Controls.Add(Me.LastButton)
        Me.ButtonPanel.Controls.Add(Me.PrintButton)
        Me.ButtonPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonPanel.Controls.Add(Me.LockButton)
        Me.ButtonPanel.Controls.Add(Me.StatusFlag)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 286)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(608, 42)
        Me.ButtonPanel.TabIndex = 30
        Me.ButtonPanel.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(543, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 28
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(417, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 26
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(354, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 25
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(480, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 27
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 18
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 19
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 20
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 21
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 22
        '
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PreviewButton.TabIndex = 23
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 24
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 29
        Me.StatusFlag.TabStop = False
        '
        'Total
        '
        Me.Total.Location = New System.Drawing.Point(516, 98)
        Me.Total.Margin = New System.Windows.Forms.Padding(1)
        Me.Total.MaxLength = 10
        Me.Total.Name = StringResources.GetCachedString(1277098755)
        Me.Total.ReadOnly = True
        Me.Total.Size = New System.Drawing.Size(82, 20)
        Me.Total.TabIndex = 23
        Me.Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TotalLabel
        '
        Me.TotalLabel.AutoSize = True
        Me.TotalLabel.Location = New System.Drawing.Point(457, 101)
        Me.TotalLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TotalLabel.Name = StringResources.GetCachedString(1277099064)
        Me.TotalLabel.Size = New System.Drawing.Size(58, 13)
        Me.TotalLabel.TabIndex = 22
        Me.TotalLabel.Text = StringResources.GetCachedString(1276849884)
        Me.TotalLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QuantityLabel
        '
        Me.QuantityLabel.AutoSize = True
        Me.QuantityLabel.Location = New System.Drawing.Point(245, 101)
        Me.QuantityLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.QuantityLabel.Name = StringResources.GetCachedString(1277092220)
        Me.QuantityLabel.Size = New System.Drawing.Size(84, 13)
        Me.QuantityLabel.TabIndex = 20
        Me.QuantityLabel.Text = StringResources.GetCachedString(1276170254)
        Me.QuantityLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProductLink
        '
        Me.ProductLink.AutoSize = True
        Me.ProductLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ProductLink.Location = New System.Drawing.Point(49, 57)
        Me.ProductLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductLink.Name = StringResources.GetCachedString(1276822488)
        Me.ProductLink.Size = New System.Drawing.Size(62, 13)
        Me.ProductLink.TabIndex = 9
        Me.ProductLink.Text = StringResources.GetCachedString(1276825204)
        Me.ProductLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PartnerLink
        '
        Me.PartnerLink.AutoSize = True
        Me.PartnerLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.PartnerLink.Location = New System.Drawing.Point(72, 35)
        Me.PartnerLink.Margin = New System.Windows.Forms.Padding(0)
        Me.PartnerLink.Name = StringResources.GetCachedString(1276823151)
        Me.PartnerLink.Size = New System.Drawing.Size(39, 13)
        Me.PartnerLink.TabIndex = 5
        Me.PartnerLink.Text = StringResources.GetCachedString(1276829666)
        Me.PartnerLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UnitPriceLabel
        '
        Me.UnitPriceLabel.AutoSize = True
        Me.UnitPriceLabel.Location = New System.Drawing.Point(49, 101)
        Me.UnitPriceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitPriceLabel.Name = StringResources.GetCachedString(1277095585)
        Me.UnitPriceLabel.Size = New System.Drawing.Size(62, 13)
        Me.UnitPriceLabel.TabIndex = 17
        Me.UnitPriceLabel.Text = StringResources.GetCachedString(1276847112)
        Me.UnitPriceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReferenceLink
        '
        Me.ReferenceLink.AutoSize = True
        Me.ReferenceLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ReferenceLink.Location = New System.Drawing.Point(13, 79)
        Me.ReferenceLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ReferenceLink.Name = StringResources.GetCachedString(1276953644)
        Me.ReferenceLink.Size = New System.Drawing.Size(98, 13)
        Me.ReferenceLink.TabIndex = 13
        Me.ReferenceLink.Text = StringResources.GetCachedString(1277095605)
        Me.ReferenceLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(250, 13)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DateLabel.Name = StringResources.GetCachedString(1277095571)
        Me.DateLabel.Size = New System.Drawing.Size(79, 13)
        Me.DateLabel.TabIndex = 3
        Me.DateLabel.Text = StringResources.GetCachedString(1276170339)
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NotesLabel
        '
        Me.NotesLabel.AutoSize = True
        Me.NotesLabel.Location = New System.Drawing.Point(9, 140)
        Me.NotesLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesLabel.Name = StringResources.GetCachedString(1276819473)
        Me.NotesLabel.Size = New System.Drawing.Size(76, 13)
        Me.NotesLabel.TabIndex = 28
        Me.NotesLabel.Text = StringResources.GetCachedString(1276819562)
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(18, 13)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276823463)
        Me.CodeLabel.Size = New System.Drawing.Size(93, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = StringResources.GetCachedString(1276170359)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondaryName
        '
        Me.SecondaryName.Location = New System.Drawing.Point(219, 120)
        Me.SecondaryName.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryName.MaxLength = 0
        Me.SecondaryName.Name = StringResources.GetCachedString(1277009156)
        Me.SecondaryName.ReadOnly = True
        Me.SecondaryName.Size = New System.Drawing.Size(379, 20)
        Me.SecondaryName.TabIndex = 27
        Me.SecondaryName.TabStop = False
        '
        'SecondarySearchButton
        '
        Me.SecondarySearchButton.Location = New System.Drawing.Point(197, 119)
        Me.SecondarySearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondarySearchButton.Name = StringResources.GetCachedString(1277009179)
        Me.SecondarySearchButton.TabIndex = 26
        Me.SecondarySearchButton.TabStop = False
        '
        'SecondaryCode
        '
        Me.SecondaryCode.CaracterEspecialPermitir = String.Empty
        Me.SecondaryCode.Location = New System.Drawing.Point(114, 120)
        Me.SecondaryCode.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryCode.MaxLength = 10
        Me.SecondaryCode.Name = StringResources.GetCachedString(1277009262)
        Me.SecondaryCode.Size = New System.Drawing.Size(82, 20)
        Me.SecondaryCode.TabIndex = 25
        Me.SecondaryCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'SecondaryLink
        '
        Me.SecondaryLink.AutoSize = True
        Me.SecondaryLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.SecondaryLink.Location = New System.Drawing.Point(77, 123)
        Me.SecondaryLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryLink.Name = StringResources.GetCachedString(1277009273)
        Me.SecondaryLink.Size = New System.Drawing.Size(35, 13)
        Me.SecondaryLink.TabIndex = 24
        Me.SecondaryLink.Text = StringResources.GetCachedString(1276694838)
        Me.SecondaryLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RecordForm7
        '
        Me.ClientSize = New System.Drawing.Size(608, 328)
        Me.Controls.Add(Me.SecondaryName)
        Me.Controls.Add(Me.SecondarySearchButton)
        Me.Controls.Add(Me.SecondaryCode)
        Me.Controls.Add(Me.SecondaryLink)
        Me.Controls.Add(Me.Quantity)
        Me.Controls.Add(Me.ProductDescription)
        Me.Controls.Add(Me.ProductSearchButton)
        Me.Controls.Add(Me.ProductCode)
        Me.Controls.Add(Me.PartnerName)
        Me.Controls.Add(Me.PartnerSearchButton)
        Me.Controls.Add(Me.PartnerCode)
        Me.Controls.Add(Me.UnitSymbol)
        Me.Controls.Add(Me.UnitPrice)
        Me.Controls.Add(Me.ReferenceCode)
        Me.Controls.Add(Me.ReferenceSearchButton)
        Me.Controls.Add(Me.ReferenceName)
        Me.Controls.Add(Me.CodeSearchButton)
        Me.Controls.Add(Me.Notes)
        Me.Controls.Add(Me.Code)
        Me.Controls.Add(Me.RecordDate)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.Total)
        Me.Controls.Add(Me.TotalLabel)
        Me.Controls.Add(Me.QuantityLabel)
        Me.Controls.Add(Me.ProductLink)
        Me.Controls.Add(Me.PartnerLink)
        Me.Controls.Add(Me.UnitPriceLabel)
        Me.Controls.Add(Me.ReferenceLink)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.NotesLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276170313)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276170661)
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public Hints As System.Windows.Forms.ToolTip
    Friend WithEvents Quantity As NORRARA.Visual.TextBox
    Friend WithEvents ProductDescription As System.Windows.Forms.TextBox
    Friend WithEvents ProductSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ProductCode As NORRARA.Visual.TextBox
    Friend WithEvents PartnerName As System.Windows.Forms.TextBox
    Friend WithEvents PartnerSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents PartnerCode As NORRARA.Visual.TextBox
    Friend WithEvents UnitSymbol As System.Windows.Forms.TextBox
    Friend WithEvents UnitPrice As NORRARA.Visual.TextBox
    Friend WithEvents ReferenceCode As NORRARA.Visual.TextBox
    Friend WithEvents ReferenceSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ReferenceName As System.Windows.Forms.TextBox
    Friend WithEvents CodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents Notes As System.Windows.Forms.TextBox
    Friend WithEvents Code As NORRARA.Visual.TextBox
    Friend WithEvents RecordDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents Total As System.Windows.Forms.TextBox
    Friend WithEvents TotalLabel As System.Windows.Forms.Label
    Friend WithEvents QuantityLabel As System.Windows.Forms.Label
    Friend WithEvents ProductLink As NORRARA.Visual.LinkLabel
    Friend WithEvents PartnerLink As NORRARA.Visual.LinkLabel
    Friend WithEvents UnitPriceLabel As System.Windows.Forms.Label
    Friend WithEvents ReferenceLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents SecondaryName As System.Windows.Forms.TextBox
    Friend WithEvents SecondarySearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondaryCode As NORRARA.Visual.TextBox
    Friend WithEvents SecondaryLink As NORRARA.Visual.LinkLabel
End Class
