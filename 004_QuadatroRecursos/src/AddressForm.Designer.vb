<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddressForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddressForm))
        Me._toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.btnSearchCountry = New NORRARA.Visual.ButtonPesqRapida()
        Me.btnSearchCode = New NORRARA.Visual.ButtonPesqRapida()
        Me.txtPublisherAccount = New System.Windows.Forms.TextBox()
        Me.txtTranslation = New System.Windows.Forms.TextBox()
        Me.txtCode = New NORRARA.Visual.TextBox()
        Me.grpButtons = New System.Windows.Forms.GroupBox()
        Me.btnClose = New NORRARA.Visual.ButtonFechar()
        Me.btnSave = New NORRARA.Visual.ButtonGravar()
        Me.btnNew = New NORRARA.Visual.ButtonNovo()
        Me.btnDelete = New NORRARA.Visual.ButtonExcluir()
        Me.btnFirst = New NORRARA.Visual.ButtonPrimeiro()
        Me.btnPrevious = New NORRARA.Visual.ButtonAnterior()
        Me.btnNext = New NORRARA.Visual.ButtonProximo()
        Me.btnLast = New NORRARA.Visual.ButtonUltimo()
        Me.btnPrint = New NORRARA.Visual.ButtonImprimir()
        Me.btnPreview = New NORRARA.Visual.ButtonVisImpressao()
        Me.btnLock = New NORRARA.Visual.ButtonBloquear()
        Me.infoFlag = New NORRARA.Visual.InfoFlag()
        Me.txtEan13 = New NORRARA.Visual.TextBox()
        Me.txtIsbn = New NORRARA.Visual.TextBox()
        Me.txtCurrencyCode = New NORRARA.Visual.TextBox()
        Me.txtReference = New NORRARA.Visual.TextBox()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.lblCurrencyNote = New System.Windows.Forms.Label()
        Me.lblCurrencyCode = New System.Windows.Forms.Label()
        Me.lblIsbn = New System.Windows.Forms.Label()
        Me.lblEan13 = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.lblPublisherAccount = New System.Windows.Forms.Label()
        Me.lblTranslation = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.txtPrice = New NORRARA.Visual.TextBox()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.grpButtons.SuspendLayout()
        CType(Me.infoFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(99, 10)
        Me.txtCountry.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCountry.MaxLength = 254
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.ReadOnly = True
        Me.txtCountry.Size = New System.Drawing.Size(265, 20)
        Me.txtCountry.TabIndex = 1
        '
        'btnSearchCountry
        '
        Me.btnSearchCountry.Location = New System.Drawing.Point(365, 9)
        Me.btnSearchCountry.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSearchCountry.Name = "btnSearchCountry"
        Me.btnSearchCountry.TabIndex = 2
        Me.btnSearchCountry.TabStop = False
        '
        'btnSearchCode
        '
        Me.btnSearchCode.Location = New System.Drawing.Point(140, 31)
        Me.btnSearchCode.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSearchCode.Name = "btnSearchCode"
        Me.btnSearchCode.TabIndex = 5
        Me.btnSearchCode.TabStop = False
        '
        'txtPublisherAccount
        '
        Me.txtPublisherAccount.Location = New System.Drawing.Point(99, 142)
        Me.txtPublisherAccount.Margin = New System.Windows.Forms.Padding(1)
        Me.txtPublisherAccount.MaxLength = 0
        Me.txtPublisherAccount.Multiline = True
        Me.txtPublisherAccount.Name = "txtPublisherAccount"
        Me.txtPublisherAccount.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPublisherAccount.Size = New System.Drawing.Size(493, 98)
        Me.txtPublisherAccount.TabIndex = 21
        '
        'txtTranslation
        '
        Me.txtTranslation.Location = New System.Drawing.Point(99, 54)
        Me.txtTranslation.Margin = New System.Windows.Forms.Padding(1)
        Me.txtTranslation.MaxLength = 40
        Me.txtTranslation.Name = "txtTranslation"
        Me.txtTranslation.Size = New System.Drawing.Size(493, 20)
        Me.txtTranslation.TabIndex = 7
        '
        'txtCode
        '
        Me.txtCode.CaracterEspecialPermitir = String.Empty
        Me.txtCode.Location = New System.Drawing.Point(99, 32)
        Me.txtCode.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCode.MaxLength = 2
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(40, 20)
        Me.txtCode.TabIndex = 4
        Me.txtCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'grpButtons
        '
        Me.grpButtons.Controls.Add(Me.btnClose)
        Me.grpButtons.Controls.Add(Me.btnSave)
        Me.grpButtons.Controls.Add(Me.btnNew)
        Me.grpButtons.Controls.Add(Me.btnDelete)
        Me.grpButtons.Controls.Add(Me.btnFirst)
        Me.grpButtons.Controls.Add(Me.btnPrevious)
        Me.grpButtons.Controls.Add(Me.btnNext)
        Me.grpButtons.Controls.Add(Me.btnLast)
        Me.grpButtons.Controls.Add(Me.btnPrint)
        Me.grpButtons.Controls.Add(Me.btnPreview)
        Me.grpButtons.Controls.Add(Me.btnLock)
        Me.grpButtons.Controls.Add(Me.infoFlag)
        Me.grpButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpButtons.Location = New System.Drawing.Point(0, 244)
        Me.grpButtons.Name = "grpButtons"
        Me.grpButtons.Padding = New System.Windows.Forms.Padding(0)
        Me.grpButtons.Size = New System.Drawing.Size(598, 42)
        Me.grpButtons.TabIndex = 22
        Me.grpButtons.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(532, 12)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnClose.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 10
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(406, 12)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnSave.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 8
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(343, 12)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnNew.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.TabIndex = 7
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(469, 12)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnDelete.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 9
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(6, 12)
        Me.btnFirst.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.TabIndex = 0
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(33, 12)
        Me.btnPrevious.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.TabIndex = 1
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(60, 12)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.TabIndex = 2
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(87, 12)
        Me.btnLast.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.TabIndex = 3
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.Location = New System.Drawing.Point(117, 12)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.TabIndex = 4
        '
        'btnPreview
        '
        Me.btnPreview.Enabled = False
        Me.btnPreview.Location = New System.Drawing.Point(144, 12)
        Me.btnPreview.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.TabIndex = 5
        '
        'btnLock
        '
        Me.btnLock.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnLock.Location = New System.Drawing.Point(171, 12)
        Me.btnLock.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnLock.Name = "btnLock"
        Me.btnLock.TabIndex = 6
        Me.btnLock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'infoFlag
        '
        Me.infoFlag.Disabled = False
        Me.infoFlag.Location = New System.Drawing.Point(198, 12)
        Me.infoFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.infoFlag.Name = "infoFlag"
        Me.infoFlag.TabIndex = 22
        Me.infoFlag.TabStop = False
        '
        'txtEan13
        '
        Me.txtEan13.CaracterEspecialPermitir = String.Empty
        Me.txtEan13.Location = New System.Drawing.Point(303, 98)
        Me.txtEan13.Margin = New System.Windows.Forms.Padding(1)
        Me.txtEan13.MaxLength = 13
        Me.txtEan13.Name = "txtEan13"
        Me.txtEan13.Size = New System.Drawing.Size(82, 20)
        Me.txtEan13.TabIndex = 14
        Me.txtEan13.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'txtIsbn
        '
        Me.txtIsbn.CaracterEspecialPermitir = String.Empty
        Me.txtIsbn.Location = New System.Drawing.Point(99, 98)
        Me.txtIsbn.Margin = New System.Windows.Forms.Padding(1)
        Me.txtIsbn.MaxLength = 10
        Me.txtIsbn.Name = "txtIsbn"
        Me.txtIsbn.Size = New System.Drawing.Size(82, 20)
        Me.txtIsbn.TabIndex = 12
        Me.txtIsbn.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'txtCurrencyCode
        '
        Me.txtCurrencyCode.CaracterEspecialPermitir = String.Empty
        Me.txtCurrencyCode.Location = New System.Drawing.Point(99, 76)
        Me.txtCurrencyCode.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCurrencyCode.MaxLength = 10
        Me.txtCurrencyCode.Name = "txtCurrencyCode"
        Me.txtCurrencyCode.Size = New System.Drawing.Size(82, 20)
        Me.txtCurrencyCode.TabIndex = 9
        Me.txtCurrencyCode.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'txtReference
        '
        Me.txtReference.CaracterEspecialPermitir = String.Empty
        Me.txtReference.Location = New System.Drawing.Point(99, 120)
        Me.txtReference.Margin = New System.Windows.Forms.Padding(1)
        Me.txtReference.MaxLength = 20
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(148, 20)
        Me.txtReference.TabIndex = 18
        Me.txtReference.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'lblReference
        '
        Me.lblReference.AutoSize = True
        Me.lblReference.Location = New System.Drawing.Point(23, 123)
        Me.lblReference.Margin = New System.Windows.Forms.Padding(0)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(74, 13)
        Me.lblReference.TabIndex = 17
        Me.lblReference.Text = "Referência:"
        Me.lblReference.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCurrencyNote
        '
        Me.lblCurrencyNote.AutoSize = True
        Me.lblCurrencyNote.ForeColor = System.Drawing.Color.Red
        Me.lblCurrencyNote.Location = New System.Drawing.Point(182, 79)
        Me.lblCurrencyNote.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCurrencyNote.Name = "lblCurrencyNote"
        Me.lblCurrencyNote.Size = New System.Drawing.Size(137, 13)
        Me.lblCurrencyNote.TabIndex = 10
        Me.lblCurrencyNote.Text = "(Somente Números)"
        '
        'lblCurrencyCode
        '
        Me.lblCurrencyCode.AutoSize = True
        Me.lblCurrencyCode.Location = New System.Drawing.Point(23, 79)
        Me.lblCurrencyCode.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCurrencyCode.Name = "lblCurrencyCode"
        Me.lblCurrencyCode.Size = New System.Drawing.Size(74, 13)
        Me.lblCurrencyCode.TabIndex = 8
        Me.lblCurrencyCode.Text = "Cód. Moeda:"
        Me.lblCurrencyCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIsbn
        '
        Me.lblIsbn.AutoSize = True
        Me.lblIsbn.Location = New System.Drawing.Point(47, 101)
        Me.lblIsbn.Margin = New System.Windows.Forms.Padding(0)
        Me.lblIsbn.Name = "lblIsbn"
        Me.lblIsbn.Size = New System.Drawing.Size(50, 13)
        Me.lblIsbn.TabIndex = 11
        Me.lblIsbn.Text = "Isbn:"
        Me.lblIsbn.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEan13
        '
        Me.lblEan13.AutoSize = True
        Me.lblEan13.Location = New System.Drawing.Point(182, 101)
        Me.lblEan13.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEan13.Name = "lblEan13"
        Me.lblEan13.Size = New System.Drawing.Size(119, 13)
        Me.lblEan13.TabIndex = 13
        Me.lblEan13.Text = "Ean13 (Com DV):"
        Me.lblEan13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(68, 13)
        Me.lblCountry.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(29, 13)
        Me.lblCountry.TabIndex = 0
        Me.lblCountry.Text = "País:"
        Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPublisherAccount
        '
        Me.lblPublisherAccount.AutoSize = True
        Me.lblPublisherAccount.Location = New System.Drawing.Point(21, 145)
        Me.lblPublisherAccount.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPublisherAccount.Name = "lblPublisherAccount"
        Me.lblPublisherAccount.Size = New System.Drawing.Size(76, 13)
        Me.lblPublisherAccount.TabIndex = 20
        Me.lblPublisherAccount.Text = "Conta Editora:"
        Me.lblPublisherAccount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTranslation
        '
        Me.lblTranslation.AutoSize = True
        Me.lblTranslation.Location = New System.Drawing.Point(62, 57)
        Me.lblTranslation.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTranslation.Name = "lblTranslation"
        Me.lblTranslation.Size = New System.Drawing.Size(35, 13)
        Me.lblTranslation.TabIndex = 6
        Me.lblTranslation.Text = "Traducao"
        Me.lblTranslation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(16, 35)
        Me.lblCode.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(81, 13)
        Me.lblCode.TabIndex = 3
        Me.lblCode.Text = "Sigla Tradução:"
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPrice
        '
        Me.txtPrice.CaracterEspecialPermitir = String.Empty
        Me.txtPrice.Location = New System.Drawing.Point(510, 98)
        Me.txtPrice.Margin = New System.Windows.Forms.Padding(1)
        Me.txtPrice.MaxLength = 10
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(82, 20)
        Me.txtPrice.TabIndex = 16
        Me.txtPrice.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(401, 101)
        Me.lblPrice.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(108, 13)
        Me.lblPrice.TabIndex = 15
        Me.lblPrice.Text = "Preço (Moeda):"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AddressForm
        '
        Me.ClientSize = New System.Drawing.Size(598, 286)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.btnSearchCountry)
        Me.Controls.Add(Me.btnSearchCode)
        Me.Controls.Add(Me.txtPublisherAccount)
        Me.Controls.Add(Me.txtTranslation)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.grpButtons)
        Me.Controls.Add(Me.txtEan13)
        Me.Controls.Add(Me.txtIsbn)
        Me.Controls.Add(Me.txtCurrencyCode)
        Me.Controls.Add(Me.txtReference)
        Me.Controls.Add(Me.lblReference)
        Me.Controls.Add(Me.lblCurrencyNote)
        Me.Controls.Add(Me.lblCurrencyCode)
        Me.Controls.Add(Me.lblIsbn)
        Me.Controls.Add(Me.lblEan13)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.lblPublisherAccount)
        Me.Controls.Add(Me.lblTranslation)
        Me.Controls.Add(Me.lblCode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "AddressForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Traduções de Endereços"
        Me.grpButtons.ResumeLayout(False)
        Me.grpButtons.PerformLayout()
        CType(Me.infoFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents btnSearchCountry As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents btnSearchCode As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents txtPublisherAccount As System.Windows.Forms.TextBox
    Friend WithEvents txtTranslation As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As NORRARA.Visual.TextBox
    Friend WithEvents btnClose As NORRARA.Visual.ButtonFechar
    Friend WithEvents btnSave As NORRARA.Visual.ButtonGravar
    Friend WithEvents btnNew As NORRARA.Visual.ButtonNovo
    Friend WithEvents btnDelete As NORRARA.Visual.ButtonExcluir
    Friend WithEvents btnFirst As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents btnPrevious As NORRARA.Visual.ButtonAnterior
    Friend WithEvents btnNext As NORRARA.Visual.ButtonProximo
    Friend WithEvents btnLast As NORRARA.Visual.ButtonUltimo
    Friend WithEvents btnPrint As NORRARA.Visual.ButtonImprimir
    Friend WithEvents btnPreview As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents btnLock As NORRARA.Visual.ButtonBloquear
    Friend WithEvents infoFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents grpButtons As System.Windows.Forms.GroupBox
    Friend WithEvents txtEan13 As NORRARA.Visual.TextBox
    Friend WithEvents txtIsbn As NORRARA.Visual.TextBox
    Friend WithEvents txtCurrencyCode As NORRARA.Visual.TextBox
    Friend WithEvents txtReference As NORRARA.Visual.TextBox
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents lblCurrencyNote As System.Windows.Forms.Label
    Friend WithEvents lblCurrencyCode As System.Windows.Forms.Label
    Friend WithEvents lblIsbn As System.Windows.Forms.Label
    Friend WithEvents lblEan13 As System.Windows.Forms.Label
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents lblPublisherAccount As System.Windows.Forms.Label
    Friend WithEvents lblTranslation As System.Windows.Forms.Label
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents txtPrice As NORRARA.Visual.TextBox
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    ' Boxes other editors fill under these names.
    Friend WithEvents FieldBox As New NORRARA.Visual.TextBox
    Friend WithEvents NameBox As New NORRARA.Visual.TextBox
    ' Names other screens use on this form.
    Friend WithEvents TextBoxCodigo1 As New NORRARA.Visual.TextBox
    Friend WithEvents TextBoxCodigo2 As New NORRARA.Visual.TextBox
    Friend WithEvents CountryCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents CountryNameTextBox As New NORRARA.Visual.TextBox
End Class
