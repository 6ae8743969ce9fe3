<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerForm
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerForm))
		Me.InfoToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.EmailAlternativo = New System.Windows.Forms.TextBox()
		Me.AddressText = New System.Windows.Forms.TextBox()
		Me.ReferenceText = New System.Windows.Forms.TextBox()
		Me.SecondaryPhone = New System.Windows.Forms.TextBox()
		Me.Website = New System.Windows.Forms.TextBox()
		Me.CodeBox = New NORRARA.Visual.TextBox()
		Me.SearchButton = New NORRARA.Visual.ButtonPesqRapida()
		Me.Observations = New System.Windows.Forms.TextBox()
		Me.EmailPrimary = New System.Windows.Forms.TextBox()
		Me.CellPhone = New System.Windows.Forms.TextBox()
		Me.PrimaryPhone = New System.Windows.Forms.TextBox()
		Me.ButtonPanel = New System.Windows.Forms.GroupBox()
		Me.LockButton = New NORRARA.Visual.ButtonBloquear()
		Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
		Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
		Me.LastButton = New NORRARA.Visual.ButtonUltimo()
		Me.NextButton = New NORRARA.Visual.ButtonProximo()
		Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
		Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
		Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
		Me.NewButton = New NORRARA.Visual.ButtonNovo()
		Me.SaveButton = New NORRARA.Visual.ButtonGravar()
		Me.CloseButton = New NORRARA.Visual.ButtonFechar()
		Me.StatusFlag = New NORRARA.Visual.InfoFlag()
		Me.InactiveCheck = New NORRARA.Visual.CheckBox()
		Me.IdNumberText = New System.Windows.Forms.TextBox()
		Me.StateText = New System.Windows.Forms.TextBox()
		Me.PhysicalPersonCheck = New NORRARA.Visual.CheckBox()
		Me.PublicBodyCheck = New NORRARA.Visual.CheckBox()
		Me.ProducerCheck = New NORRARA.Visual.CheckBox()
		Me.LegalPersonCheck = New NORRARA.Visual.CheckBox()
		Me.DocumentNumberLabel = New System.Windows.Forms.Label()
		Me.StateLabel = New System.Windows.Forms.Label()
		Me.AlternateEmailLink = New NORRARA.Visual.LinkLabel()
		Me.AddressLink = New NORRARA.Visual.LinkLabel()
		Me.ReferenceLabel = New System.Windows.Forms.Label()
		Me.SecondaryPhoneLabel = New System.Windows.Forms.Label()
		Me.WebsiteLink = New NORRARA.Visual.LinkLabel()
		Me.CodeLabel = New System.Windows.Forms.Label()
		Me.ObservationsLabel = New System.Windows.Forms.Label()
		Me.EmailLink = New NORRARA.Visual.LinkLabel()
		Me.CellPhoneLabel = New System.Windows.Forms.Label()
		Me.PrimaryPhoneLabel = New System.Windows.Forms.Label()
		Me.PhysicalPersonRadio = New System.Windows.Forms.RadioButton()
		Me.LegalPersonRadio = New System.Windows.Forms.RadioButton()
		Me.StateRegistrationBox = New NORRARA.Visual.TextBox()
		Me.TaxIdBox = New NORRARA.Visual.TextBox()
		Me.StateRegistrationLabel = New System.Windows.Forms.Label()
		Me.TaxIdLabel = New System.Windows.Forms.Label()
		Me.TitleLabel = New System.Windows.Forms.Label()
		Me.TypeGroup = New System.Windows.Forms.GroupBox()
		Me.FullNameText = New System.Windows.Forms.TextBox()
		Me.FullNameLabel = New System.Windows.Forms.Label()
		Me.ButtonPanel.SuspendLayout()
		CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TypeGroup.SuspendLayout()
		Me.SuspendLayout()
		'
		'EmailAlternativo
		'
		Me.EmailAlternativo.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
		Me.EmailAlternativo.Location = New System.Drawing.Point(111, 188)
		Me.EmailAlternativo.Margin = New System.Windows.Forms.Padding(1)
		Me.EmailAlternativo.MaxLength = 254
		Me.EmailAlternativo.Name = StringResources.GetCachedString(1276171368)
		Me.EmailAlternativo.Size = New System.Drawing.Size(481, 20)
		Me.EmailAlternativo.TabIndex = 23
		'
		'AddressText
		'
		Me.AddressText.Location = New System.Drawing.Point(111, 102)
		Me.AddressText.Margin = New System.Windows.Forms.Padding(1)
		Me.AddressText.MaxLength = 0
		Me.AddressText.Multiline = True
		Me.AddressText.Name = StringResources.GetCachedString(1276956140)
		Me.AddressText.ReadOnly = True
		Me.AddressText.Size = New System.Drawing.Size(481, 40)
		Me.AddressText.TabIndex = 13
		'
		'ReferenceText
		'
		Me.ReferenceText.Location = New System.Drawing.Point(111, 232)
		Me.ReferenceText.Margin = New System.Windows.Forms.Padding(1)
		Me.ReferenceText.MaxLength = 30
		Me.ReferenceText.Name = StringResources.GetCachedString(1276942286)
		Me.ReferenceText.Size = New System.Drawing.Size(299, 20)
		Me.ReferenceText.TabIndex = 27
		'
		'SecondaryPhone
		'
		Me.SecondaryPhone.Location = New System.Drawing.Point(480, 144)
		Me.SecondaryPhone.Margin = New System.Windows.Forms.Padding(1)
		Me.SecondaryPhone.MaxLength = 15
		Me.SecondaryPhone.Name = StringResources.GetCachedString(1276956004)
		Me.SecondaryPhone.Size = New System.Drawing.Size(112, 20)
		Me.SecondaryPhone.TabIndex = 19
		'
		'Website
		'
		Me.Website.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
		Me.Website.Location = New System.Drawing.Point(111, 210)
		Me.Website.Margin = New System.Windows.Forms.Padding(1)
		Me.Website.MaxLength = 80
		Me.Website.Name = StringResources.GetCachedString(1276956017)
		Me.Website.Size = New System.Drawing.Size(481, 20)
		Me.Website.TabIndex = 25
		'
		'CodeBox
		'
		Me.CodeBox.CaracterEspecialPermitir = ""
		Me.CodeBox.Location = New System.Drawing.Point(111, 12)
		Me.CodeBox.MaxLength = 10
		Me.CodeBox.Name = StringResources.GetCachedString(1276819457)
		Me.CodeBox.Size = New System.Drawing.Size(82, 20)
		Me.CodeBox.TabIndex = 1
		Me.CodeBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
		'
		'SearchButton
		'
		Me.SearchButton.Location = New System.Drawing.Point(194, 11)
		Me.SearchButton.Margin = New System.Windows.Forms.Padding(0)
		Me.SearchButton.Name = StringResources.GetCachedString(1277101127)
		Me.SearchButton.TabIndex = 2
		Me.SearchButton.TabStop = False
		'
		'Observations
		'
		Me.Observations.Location = New System.Drawing.Point(102, 366)
		Me.Observations.Margin = New System.Windows.Forms.Padding(1)
		Me.Observations.MaxLength = 0
		Me.Observations.Multiline = True
		Me.Observations.Name = StringResources.GetCachedString(1276820269)
		Me.Observations.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.Observations.Size = New System.Drawing.Size(481, 89)
		Me.Observations.TabIndex = 30
		'
		'EmailPrimary
		'
		Me.EmailPrimary.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
		Me.EmailPrimary.Location = New System.Drawing.Point(111, 166)
		Me.EmailPrimary.Margin = New System.Windows.Forms.Padding(1)
		Me.EmailPrimary.MaxLength = 254
		Me.EmailPrimary.Name = StringResources.GetCachedString(1276955971)
		Me.EmailPrimary.Size = New System.Drawing.Size(481, 20)
		Me.EmailPrimary.TabIndex = 21
		'
		'CellPhone
		'
		Me.CellPhone.Location = New System.Drawing.Point(298, 144)
		Me.CellPhone.Margin = New System.Windows.Forms.Padding(1)
		Me.CellPhone.MaxLength = 15
		Me.CellPhone.Name = StringResources.GetCachedString(1276955981)
		Me.CellPhone.Size = New System.Drawing.Size(112, 20)
		Me.CellPhone.TabIndex = 17
		'
		'PrimaryPhone
		'
		Me.PrimaryPhone.Location = New System.Drawing.Point(111, 144)
		Me.PrimaryPhone.Margin = New System.Windows.Forms.Padding(1)
		Me.PrimaryPhone.MaxLength = 15
		Me.PrimaryPhone.Name = StringResources.GetCachedString(1276955996)
		Me.PrimaryPhone.Size = New System.Drawing.Size(112, 20)
		Me.PrimaryPhone.TabIndex = 15
		'
		'ButtonPanel
		'
		Me.ButtonPanel.Controls.Add(Me.LockButton)
		Me.ButtonPanel.Controls.Add(Me.PrintPreviewButton)
		Me.ButtonPanel.Controls.Add(Me.PrintButton)
		Me.ButtonPanel.Controls.Add(Me.LastButton)
		Me.ButtonPanel.Controls.Add(Me.NextButton)
		Me.ButtonPanel.Controls.Add(Me.PreviousButton)
		Me.ButtonPanel.Controls.Add(Me.FirstButton)
		Me.ButtonPanel.Controls.Add(Me.DeleteButton)
		Me.ButtonPanel.Controls.Add(Me.NewButton)
		Me.ButtonPanel.Controls.Add(Me.SaveButton)
		Me.ButtonPanel.Controls.Add(Me.CloseButton)
		Me.ButtonPanel.Controls.Add(Me.StatusFlag)
		Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ButtonPanel.Location = New System.Drawing.Point(0, 459)
		Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
		Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
		Me.ButtonPanel.Size = New System.Drawing.Size(604, 42)
		Me.ButtonPanel.TabIndex = 31
		Me.ButtonPanel.TabStop = False
		'
		'LockButton
		'
		Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
		Me.LockButton.Location = New System.Drawing.Point(171, 12)
		Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.LockButton.Name = StringResources.GetCachedString(1276644096)
		Me.LockButton.NaoDestacarBloqueado = False
		Me.LockButton.TabIndex = 32
		Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'PrintPreviewButton
		'
		Me.PrintPreviewButton.Enabled = False
		Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
		Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
		Me.PrintPreviewButton.TabIndex = 31
		'
		'PrintButton
		'
		Me.PrintButton.Enabled = False
		Me.PrintButton.Location = New System.Drawing.Point(117, 12)
		Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
		Me.PrintButton.TabIndex = 30
		'
		'LastButton
		'
		Me.LastButton.Location = New System.Drawing.Point(87, 12)
		Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.LastButton.Name = StringResources.GetCachedString(1276819596)
		Me.LastButton.TabIndex = 29
		'
		'NextButton
		'
		Me.NextButton.Location = New System.Drawing.Point(60, 12)
		Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.NextButton.Name = StringResources.GetCachedString(1276819643)
		Me.NextButton.TabIndex = 28
		'
		'PreviousButton
		'
		Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
		Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
		Me.PreviousButton.TabIndex = 27
		'
		'FirstButton
		'
		Me.FirstButton.Location = New System.Drawing.Point(6, 12)
		Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
		Me.FirstButton.TabIndex = 26
		'
		'DeleteButton
		'
		Me.DeleteButton.Location = New System.Drawing.Point(475, 12)
		Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
		Me.DeleteButton.TabIndex = 35
		'
		'NewButton
		'
		Me.NewButton.Location = New System.Drawing.Point(349, 12)
		Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.NewButton.Name = StringResources.GetCachedString(1276820338)
		Me.NewButton.TabIndex = 33
		'
		'SaveButton
		'
		Me.SaveButton.Location = New System.Drawing.Point(412, 12)
		Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
		Me.SaveButton.TabIndex = 34
		'
		'CloseButton
		'
		Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CloseButton.Location = New System.Drawing.Point(538, 12)
		Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
		Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
		Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
		Me.CloseButton.TabIndex = 36
		'
		'StatusFlag
		'
		Me.StatusFlag.Disabled = False
		Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
		Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
		Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
		Me.StatusFlag.TabIndex = 37
		Me.StatusFlag.TabStop = False
		'
		'InactiveCheck
		'
		Me.InactiveCheck.AutoSize = True
		Me.InactiveCheck.Location = New System.Drawing.Point(439, 60)
		Me.InactiveCheck.Name = StringResources.GetCachedString(1276950344)
		Me.InactiveCheck.Size = New System.Drawing.Size(152, 17)
		Me.InactiveCheck.TabIndex = 9
		Me.InactiveCheck.Text = StringResources.GetCachedString(1276171385)
		'
		'IdNumberText
		'
		Me.IdNumberText.Location = New System.Drawing.Point(447, 19)
		Me.IdNumberText.Margin = New System.Windows.Forms.Padding(1)
		Me.IdNumberText.MaxLength = 10
		Me.IdNumberText.Name = StringResources.GetCachedString(1276171352)
		Me.IdNumberText.Size = New System.Drawing.Size(82, 20)
		Me.IdNumberText.TabIndex = 6
		'
		'StateText
		'
		Me.StateText.Location = New System.Drawing.Point(447, 42)
		Me.StateText.Margin = New System.Windows.Forms.Padding(1)
		Me.StateText.MaxLength = 2
		Me.StateText.Name = StringResources.GetCachedString(1276171691)
		Me.StateText.Size = New System.Drawing.Size(25, 20)
		Me.StateText.TabIndex = 8
		'
		'PhysicalPersonCheck
		'
		Me.PhysicalPersonCheck.AutoSize = True
		Me.PhysicalPersonCheck.Location = New System.Drawing.Point(144, 21)
		Me.PhysicalPersonCheck.Name = StringResources.GetCachedString(1276171704)
		Me.PhysicalPersonCheck.Size = New System.Drawing.Size(77, 17)
		Me.PhysicalPersonCheck.TabIndex = 1
		Me.PhysicalPersonCheck.Text = StringResources.GetCachedString(1276171660)
		'
		'PublicBodyCheck
		'
		Me.PublicBodyCheck.AutoSize = True
		Me.PublicBodyCheck.Location = New System.Drawing.Point(227, 44)
		Me.PublicBodyCheck.Name = StringResources.GetCachedString(1276171677)
		Me.PublicBodyCheck.Size = New System.Drawing.Size(76, 17)
		Me.PublicBodyCheck.TabIndex = 4
		Me.PublicBodyCheck.Text = StringResources.GetCachedString(1276171763)
		'
		'ProducerCheck
		'
		Me.ProducerCheck.AutoSize = True
		Me.ProducerCheck.Location = New System.Drawing.Point(144, 44)
		Me.ProducerCheck.Name = StringResources.GetCachedString(1276171712)
		Me.ProducerCheck.Size = New System.Drawing.Size(75, 17)
		Me.ProducerCheck.TabIndex = 3
		Me.ProducerCheck.Text = StringResources.GetCachedString(1276171733)
		'
		'LegalPersonCheck
		'
		Me.LegalPersonCheck.AutoSize = True
		Me.LegalPersonCheck.Location = New System.Drawing.Point(227, 21)
		Me.LegalPersonCheck.Name = StringResources.GetCachedString(1276171563)
		Me.LegalPersonCheck.Size = New System.Drawing.Size(54, 17)
		Me.LegalPersonCheck.TabIndex = 2
		Me.LegalPersonCheck.Text = StringResources.GetCachedString(1276171578)
		'
		'DocumentNumberLabel
		'
		Me.DocumentNumberLabel.AutoSize = True
		Me.DocumentNumberLabel.Location = New System.Drawing.Point(349, 22)
		Me.DocumentNumberLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.DocumentNumberLabel.Name = StringResources.GetCachedString(1276171526)
		Me.DocumentNumberLabel.Size = New System.Drawing.Size(95, 13)
		Me.DocumentNumberLabel.TabIndex = 5
		Me.DocumentNumberLabel.Text = StringResources.GetCachedString(1277100825)
		Me.DocumentNumberLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'StateLabel
		'
		Me.StateLabel.AutoSize = True
		Me.StateLabel.Location = New System.Drawing.Point(374, 45)
		Me.StateLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.StateLabel.Name = StringResources.GetCachedString(1276171537)
		Me.StateLabel.Size = New System.Drawing.Size(72, 13)
		Me.StateLabel.TabIndex = 7
		Me.StateLabel.Text = StringResources.GetCachedString(1277100855)
		Me.StateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'AlternateEmailLink
		'
		Me.AlternateEmailLink.AutoSize = True
		Me.AlternateEmailLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
		Me.AlternateEmailLink.Location = New System.Drawing.Point(17, 191)
		Me.AlternateEmailLink.Margin = New System.Windows.Forms.Padding(0)
		Me.AlternateEmailLink.Name = StringResources.GetCachedString(1276171622)
		Me.AlternateEmailLink.Size = New System.Drawing.Size(91, 13)
		Me.AlternateEmailLink.TabIndex = 22
		Me.AlternateEmailLink.Text = StringResources.GetCachedString(1276171639)
		Me.AlternateEmailLink.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'AddressLink
		'
		Me.AddressLink.AutoSize = True
		Me.AddressLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
		Me.AddressLink.Location = New System.Drawing.Point(51, 105)
		Me.AddressLink.Margin = New System.Windows.Forms.Padding(0)
		Me.AddressLink.Name = StringResources.GetCachedString(1276955611)
		Me.AddressLink.Size = New System.Drawing.Size(59, 13)
		Me.AddressLink.TabIndex = 12
		Me.AddressLink.Text = StringResources.GetCachedString(1276955433)
		Me.AddressLink.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ReferenceLabel
		'
		Me.ReferenceLabel.AutoSize = True
		Me.ReferenceLabel.Location = New System.Drawing.Point(58, 235)
		Me.ReferenceLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.ReferenceLabel.Name = StringResources.GetCachedString(1276941365)
		Me.ReferenceLabel.Size = New System.Drawing.Size(50, 13)
		Me.ReferenceLabel.TabIndex = 26
		Me.ReferenceLabel.Text = StringResources.GetCachedString(1276941322)
		Me.ReferenceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'SecondaryPhoneLabel
		'
		Me.SecondaryPhoneLabel.AutoSize = True
		Me.SecondaryPhoneLabel.Location = New System.Drawing.Point(449, 147)
		Me.SecondaryPhoneLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.SecondaryPhoneLabel.Name = StringResources.GetCachedString(1276955214)
		Me.SecondaryPhoneLabel.Size = New System.Drawing.Size(30, 13)
		Me.SecondaryPhoneLabel.TabIndex = 18
		Me.SecondaryPhoneLabel.Text = StringResources.GetCachedString(1276955227)
		Me.SecondaryPhoneLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'WebsiteLink
		'
		Me.WebsiteLink.AutoSize = True
		Me.WebsiteLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
		Me.WebsiteLink.Location = New System.Drawing.Point(77, 213)
		Me.WebsiteLink.Margin = New System.Windows.Forms.Padding(0)
		Me.WebsiteLink.Name = StringResources.GetCachedString(1276955559)
		Me.WebsiteLink.Size = New System.Drawing.Size(31, 13)
		Me.WebsiteLink.TabIndex = 24
		Me.WebsiteLink.Text = StringResources.GetCachedString(1276955569)
		Me.WebsiteLink.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'CodeLabel
		'
		Me.CodeLabel.AutoSize = True
		Me.CodeLabel.Location = New System.Drawing.Point(68, 15)
		Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.CodeLabel.Name = StringResources.GetCachedString(1276819549)
		Me.CodeLabel.Size = New System.Drawing.Size(40, 13)
		Me.CodeLabel.TabIndex = 0
		Me.CodeLabel.Text = StringResources.GetCachedString(1276778758)
		Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ObservationsLabel
		'
		Me.ObservationsLabel.AutoSize = True
		Me.ObservationsLabel.Location = New System.Drawing.Point(23, 369)
		Me.ObservationsLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.ObservationsLabel.Name = StringResources.GetCachedString(1276819473)
		Me.ObservationsLabel.Size = New System.Drawing.Size(76, 13)
		Me.ObservationsLabel.TabIndex = 29
		Me.ObservationsLabel.Text = StringResources.GetCachedString(1276819562)
		'
		'EmailLink
		'
		Me.EmailLink.AutoSize = True
		Me.EmailLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
		Me.EmailLink.Location = New System.Drawing.Point(67, 169)
		Me.EmailLink.Margin = New System.Windows.Forms.Padding(0)
		Me.EmailLink.Name = StringResources.GetCachedString(1276955522)
		Me.EmailLink.Size = New System.Drawing.Size(41, 13)
		Me.EmailLink.TabIndex = 20
		Me.EmailLink.Text = StringResources.GetCachedString(1276955532)
		Me.EmailLink.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'CellPhoneLabel
		'
		Me.CellPhoneLabel.AutoSize = True
		Me.CellPhoneLabel.Location = New System.Drawing.Point(251, 147)
		Me.CellPhoneLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.CellPhoneLabel.Name = StringResources.GetCachedString(1276955551)
		Me.CellPhoneLabel.Size = New System.Drawing.Size(46, 13)
		Me.CellPhoneLabel.TabIndex = 16
		Me.CellPhoneLabel.Text = StringResources.GetCachedString(1276955630)
		Me.CellPhoneLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'PrimaryPhoneLabel
		'
		Me.PrimaryPhoneLabel.AutoSize = True
		Me.PrimaryPhoneLabel.Location = New System.Drawing.Point(64, 147)
		Me.PrimaryPhoneLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.PrimaryPhoneLabel.Name = StringResources.GetCachedString(1276955641)
		Me.PrimaryPhoneLabel.Size = New System.Drawing.Size(46, 13)
		Me.PrimaryPhoneLabel.TabIndex = 14
		Me.PrimaryPhoneLabel.Text = StringResources.GetCachedString(1276955592)
		Me.PrimaryPhoneLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'PhysicalPersonRadio
		'
		Me.PhysicalPersonRadio.AutoSize = True
		Me.PhysicalPersonRadio.Checked = True
		Me.PhysicalPersonRadio.Location = New System.Drawing.Point(111, 38)
		Me.PhysicalPersonRadio.Name = StringResources.GetCachedString(1276954723)
		Me.PhysicalPersonRadio.Size = New System.Drawing.Size(60, 17)
		Me.PhysicalPersonRadio.TabIndex = 3
		Me.PhysicalPersonRadio.TabStop = True
		Me.PhysicalPersonRadio.Text = StringResources.GetCachedString(1276954739)
		Me.PhysicalPersonRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LegalPersonRadio
		'
		Me.LegalPersonRadio.AutoSize = True
		Me.LegalPersonRadio.Location = New System.Drawing.Point(111, 59)
		Me.LegalPersonRadio.Name = StringResources.GetCachedString(1276954748)
		Me.LegalPersonRadio.Size = New System.Drawing.Size(66, 17)
		Me.LegalPersonRadio.TabIndex = 4
		Me.LegalPersonRadio.Text = StringResources.GetCachedString(1276675641)
		Me.LegalPersonRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'StateRegistrationBox
		'
		Me.StateRegistrationBox.CaracterEspecialPermitir = ""
		Me.StateRegistrationBox.Location = New System.Drawing.Point(278, 58)
		Me.StateRegistrationBox.Margin = New System.Windows.Forms.Padding(1)
		Me.StateRegistrationBox.MaxLength = 20
		Me.StateRegistrationBox.Name = StringResources.GetCachedString(1276954700)
		Me.StateRegistrationBox.Size = New System.Drawing.Size(132, 20)
		Me.StateRegistrationBox.TabIndex = 8
		Me.StateRegistrationBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
		'
		'TaxIdBox
		'
		Me.TaxIdBox.CaracterEspecialPermitir = ""
		Me.TaxIdBox.Location = New System.Drawing.Point(278, 36)
		Me.TaxIdBox.Margin = New System.Windows.Forms.Padding(1)
		Me.TaxIdBox.MaxLength = 20
		Me.TaxIdBox.Name = StringResources.GetCachedString(1276955404)
		Me.TaxIdBox.Size = New System.Drawing.Size(132, 20)
		Me.TaxIdBox.TabIndex = 6
		Me.TaxIdBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
		'
		'StateRegistrationLabel
		'
		Me.StateRegistrationLabel.Location = New System.Drawing.Point(184, 61)
		Me.StateRegistrationLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.StateRegistrationLabel.Name = StringResources.GetCachedString(1276955027)
		Me.StateRegistrationLabel.Size = New System.Drawing.Size(92, 16)
		Me.StateRegistrationLabel.TabIndex = 7
		Me.StateRegistrationLabel.Text = StringResources.GetCachedString(1276955037)
		Me.StateRegistrationLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'TaxIdLabel
		'
		Me.TaxIdLabel.Location = New System.Drawing.Point(226, 39)
		Me.TaxIdLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.TaxIdLabel.Name = StringResources.GetCachedString(1276955125)
		Me.TaxIdLabel.Size = New System.Drawing.Size(50, 16)
		Me.TaxIdLabel.TabIndex = 5
		Me.TaxIdLabel.Text = StringResources.GetCachedString(1276955079)
		Me.TaxIdLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'TitleLabel
		'
		Me.TitleLabel.AutoSize = True
		Me.TitleLabel.Location = New System.Drawing.Point(54, 22)
		Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.TitleLabel.Name = StringResources.GetCachedString(1276171596)
		Me.TitleLabel.Size = New System.Drawing.Size(87, 13)
		Me.TitleLabel.TabIndex = 0
		Me.TitleLabel.Text = StringResources.GetCachedString(1276171615)
		Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'TypeGroup
		'
		Me.TypeGroup.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.TypeGroup.Controls.Add(Me.PhysicalPersonCheck)
		Me.TypeGroup.Controls.Add(Me.IdNumberText)
		Me.TypeGroup.Controls.Add(Me.StateText)
		Me.TypeGroup.Controls.Add(Me.TitleLabel)
		Me.TypeGroup.Controls.Add(Me.LegalPersonCheck)
		Me.TypeGroup.Controls.Add(Me.ProducerCheck)
		Me.TypeGroup.Controls.Add(Me.PublicBodyCheck)
		Me.TypeGroup.Controls.Add(Me.StateLabel)
		Me.TypeGroup.Controls.Add(Me.DocumentNumberLabel)
		Me.TypeGroup.Location = New System.Drawing.Point(12, 256)
		Me.TypeGroup.Name = StringResources.GetCachedString(1276170934)
		Me.TypeGroup.Size = New System.Drawing.Size(580, 106)
		Me.TypeGroup.TabIndex = 28
		Me.TypeGroup.TabStop = False
		'
		'FullNameText
		'
		Me.FullNameText.Location = New System.Drawing.Point(111, 80)
		Me.FullNameText.Margin = New System.Windows.Forms.Padding(1)
		Me.FullNameText.MaxLength = 60
		Me.FullNameText.Name = StringResources.GetCachedString(1276942827)
		Me.FullNameText.Size = New System.Drawing.Size(481, 20)
		Me.FullNameText.TabIndex = 11
		'
		'FullNameLabel
		'
		Me.FullNameLabel.Location = New System.Drawing.Point(28, 83)
		Me.FullNameLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.FullNameLabel.Name = StringResources.GetCachedString(1276942635)
		Me.FullNameLabel.Size = New System.Drawing.Size(81, 16)
		Me.FullNameLabel.TabIndex = 10
		Me.FullNameLabel.Text = StringResources.GetCachedString(1276645214)
		Me.FullNameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'CustomerForm
		'
		Me.AutoSize = True
		Me.ClientSize = New System.Drawing.Size(604, 501)
		Me.Controls.Add(Me.FullNameText)
		Me.Controls.Add(Me.FullNameLabel)
		Me.Controls.Add(Me.TypeGroup)
		Me.Controls.Add(Me.InactiveCheck)
		Me.Controls.Add(Me.PhysicalPersonRadio)
		Me.Controls.Add(Me.LegalPersonRadio)
		Me.Controls.Add(Me.StateRegistrationBox)
		Me.Controls.Add(Me.TaxIdBox)
		Me.Controls.Add(Me.StateRegistrationLabel)
		Me.Controls.Add(Me.TaxIdLabel)
		Me.Controls.Add(Me.EmailAlternativo)
		Me.Controls.Add(Me.AddressText)
		Me.Controls.Add(Me.ReferenceText)
		Me.Controls.Add(Me.SecondaryPhone)
		Me.Controls.Add(Me.Website)
		Me.Controls.Add(Me.CodeBox)
		Me.Controls.Add(Me.SearchButton)
		Me.Controls.Add(Me.Observations)
		Me.Controls.Add(Me.EmailPrimary)
		Me.Controls.Add(Me.CellPhone)
		Me.Controls.Add(Me.PrimaryPhone)
		Me.Controls.Add(Me.ButtonPanel)
		Me.Controls.Add(Me.AlternateEmailLink)
		Me.Controls.Add(Me.AddressLink)
		Me.Controls.Add(Me.ReferenceLabel)
		Me.Controls.Add(Me.SecondaryPhoneLabel)
		Me.Controls.Add(Me.WebsiteLink)
		Me.Controls.Add(Me.CodeLabel)
		Me.Controls.Add(Me.ObservationsLabel)
		Me.Controls.Add(Me.EmailLink)
		Me.Controls.Add(Me.CellPhoneLabel)
		Me.Controls.Add(Me.PrimaryPhoneLabel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.Name = StringResources.GetCachedString(1276170886)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = StringResources.GetCachedString(1276170904)
		Me.ButtonPanel.ResumeLayout(False)
		Me.ButtonPanel.PerformLayout()
		CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TypeGroup.ResumeLayout(False)
		Me.TypeGroup.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Public InfoToolTip As System.Windows.Forms.ToolTip
	Friend WithEvents EmailAlternativo As System.Windows.Forms.TextBox
	Friend WithEvents AddressText As System.Windows.Forms.TextBox
	Friend WithEvents ReferenceText As System.Windows.Forms.TextBox
	Friend WithEvents SecondaryPhone As System.Windows.Forms.TextBox
	Friend WithEvents Website As System.Windows.Forms.TextBox
	Friend WithEvents CodeBox As NORRARA.Visual.TextBox
	Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesqRapida
	Friend WithEvents Observations As System.Windows.Forms.TextBox
	Friend WithEvents EmailPrimary As System.Windows.Forms.TextBox
	Friend WithEvents CellPhone As System.Windows.Forms.TextBox
	Friend WithEvents PrimaryPhone As System.Windows.Forms.TextBox
	Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
	Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
	Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
	Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
	Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
	Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
	Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
	Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
	Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
	Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
	Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
	Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
	Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
	Friend WithEvents InactiveCheck As NORRARA.Visual.CheckBox
	Friend WithEvents IdNumberText As System.Windows.Forms.TextBox
	Friend WithEvents StateText As System.Windows.Forms.TextBox
	Friend WithEvents PhysicalPersonCheck As NORRARA.Visual.CheckBox
	Friend WithEvents PublicBodyCheck As NORRARA.Visual.CheckBox
	Friend WithEvents ProducerCheck As NORRARA.Visual.CheckBox
	Friend WithEvents LegalPersonCheck As NORRARA.Visual.CheckBox
	Friend WithEvents DocumentNumberLabel As System.Windows.Forms.Label
	Friend WithEvents StateLabel As System.Windows.Forms.Label
	Friend WithEvents AlternateEmailLink As NORRARA.Visual.LinkLabel
	Friend WithEvents AddressLink As NORRARA.Visual.LinkLabel
	Friend WithEvents ReferenceLabel As System.Windows.Forms.Label
	Friend WithEvents SecondaryPhoneLabel As System.Windows.Forms.Label
	Friend WithEvents WebsiteLink As NORRARA.Visual.LinkLabel
	Friend WithEvents CodeLabel As System.Windows.Forms.Label
	Friend WithEvents ObservationsLabel As System.Windows.Forms.Label
	Friend WithEvents EmailLink As NORRARA.Visual.LinkLabel
	Friend WithEvents CellPhoneLabel As System.Windows.Forms.Label
	Friend WithEvents PrimaryPhoneLabel As System.Windows.Forms.Label
	Friend WithEvents PhysicalPersonRadio As System.Windows.Forms.RadioButton
	Friend WithEvents LegalPersonRadio As System.Windows.Forms.RadioButton
	Friend WithEvents StateRegistrationBox As NORRARA.Visual.TextBox
	Friend WithEvents TaxIdBox As NORRARA.Visual.TextBox
	Friend WithEvents StateRegistrationLabel As System.Windows.Forms.Label
	Friend WithEvents TaxIdLabel As System.Windows.Forms.Label
	Friend WithEvents TitleLabel As System.Windows.Forms.Label
	Friend WithEvents TypeGroup As System.Windows.Forms.GroupBox
	Friend WithEvents FullNameText As System.Windows.Forms.TextBox
	Friend WithEvents FullNameLabel As System.Windows.Forms.Label
End Class
