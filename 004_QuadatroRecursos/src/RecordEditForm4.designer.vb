<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class RecordEditForm4
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido pelo Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Public HintTip As System.Windows.Forms.ToolTip
    Friend WithEvents _activeCheck As NORRARA.Visual.CheckBox
    Friend WithEvents _codeBox As System.Windows.Forms.TextBox
    Friend WithEvents _typeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents _itemGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents _searchTab As System.Windows.Forms.TabPage
    Friend WithEvents _searchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _searchCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents _noteBox As System.Windows.Forms.TextBox
    Friend WithEvents _categoryLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _categoryBox As NORRARA.Visual.TextBox
    Friend WithEvents _addressBox As System.Windows.Forms.TextBox
    Friend WithEvents _cityBox As System.Windows.Forms.TextBox
    Friend WithEvents _stateBox As System.Windows.Forms.TextBox
    Friend WithEvents _zipBox As System.Windows.Forms.TextBox
    Friend WithEvents _phoneBox As System.Windows.Forms.TextBox
    Friend WithEvents _faxBox As System.Windows.Forms.TextBox
    Friend WithEvents _emailBox As NORRARA.Visual.TextBox
    Friend WithEvents _websiteBox As NORRARA.Visual.TextBox
    Friend WithEvents _contactBox As NORRARA.Visual.TextBox
    Friend WithEvents _firstLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _secondLink As NORRARA.Visual.LinkLabel
    Friend WithEvents _typeLabel As System.Windows.Forms.Label
    Friend WithEvents _addressLabel As System.Windows.Forms.Label
    Friend WithEvents _cityLabel As System.Windows.Forms.Label
    Friend WithEvents _stateLabel As System.Windows.Forms.Label
    Friend WithEvents _zipLabel As System.Windows.Forms.Label
    Friend WithEvents _phoneLabel As System.Windows.Forms.Label
    Friend WithEvents _faxLabel As System.Windows.Forms.Label
    Friend WithEvents _contactTab As System.Windows.Forms.TabPage
    Friend WithEvents _contactNoteBox As System.Windows.Forms.TextBox
    Friend WithEvents _formatButton As System.Windows.Forms.Button
    Friend WithEvents _historyTab As System.Windows.Forms.TabPage
    Friend WithEvents _historyFilterBox As NORRARA.Visual.TextBox
    Friend WithEvents _historyNoteBox As NORRARA.Visual.TextBox
    Friend WithEvents _historyLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _historyCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents _historyTitleBox As System.Windows.Forms.TextBox
    Friend WithEvents _historyAmountBox As System.Windows.Forms.TextBox
    Friend WithEvents _historySearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _searchFilterBox As NORRARA.Visual.TextBox
    Friend WithEvents _productLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents _productCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents _dueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _alertLabel As System.Windows.Forms.Label
    Friend WithEvents _nameLabel2 As System.Windows.Forms.Label
    Friend WithEvents _ownerLabel As System.Windows.Forms.Label
    Friend WithEvents _referenceLink As NORRARA.Visual.LinkLabel
    Public IsDirty As Boolean
    Public IsLoaded As Boolean
    Private _discountRulesEnabled As Boolean

    ' Controls and accessors the code uses that no designer declared.
    Friend WithEvents AddressTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents btnAtualizar As New System.Windows.Forms.Button
    Friend WithEvents cmdEscolherProduto As New System.Windows.Forms.Button
    Friend WithEvents AgentCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents AuxLink1 As New NORRARA.Visual.LinkLabel
    Friend WithEvents AuxLink2 As New NORRARA.Visual.LinkLabel
    Friend WithEvents AuxLookupButton1 As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents AuxLookupButton2 As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents AuxTextBox1 As New NORRARA.Visual.TextBox
    Friend WithEvents AuxTextBox2 As New NORRARA.Visual.TextBox
    Friend WithEvents CityTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents CodeLookupButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CommissionTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ComplementTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents DateCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents DatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents DeliveryDatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DiscountTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents DisplayTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents DocumentTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents EndDatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents EntityCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents EntityDetailTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents EntityIdTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents EntityNameTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ExpensesTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ExtraCharge1TextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ExtraCharge2TextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ExtraCharge3TextBox As New NORRARA.Visual.TextBox
    Friend WithEvents FilterComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents FreightTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents GrandTotalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents HeaderPictureBox As New System.Windows.Forms.PictureBox
    Friend WithEvents InfoTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents InsuranceTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents IssueDatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents ItemsGrid As New NORRARA.Visual.FlexGrid
    Friend WithEvents ItemsTabPage As New System.Windows.Forms.TabPage
    Friend WithEvents ItemsTotalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents LookupTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents MainTabControl As New System.Windows.Forms.TabControl
    Friend WithEvents MainTabs As New System.Windows.Forms.TabControl
    Friend WithEvents NewCodeButton As New System.Windows.Forms.Button
    Friend WithEvents NotesTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents NumberTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ObservationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OptionTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents OptionalDatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents OwnerCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents OwnerTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents PercentTotalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents PhoneTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents PortionTotalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents PrimaryLookupButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents PrimaryTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents PrimaryTotalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents RateTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents RecordIdTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ReferenceButton As New System.Windows.Forms.Button
    Friend WithEvents ReferenceTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    Friend WithEvents SecondaryLookupButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondaryTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SecondaryTotalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SellerCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents StartDatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents StateTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents StatusTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SubjectOptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SubjectStatusLabel As System.Windows.Forms.Label
    Friend WithEvents SubtotalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SummaryTotalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents TaxTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents TotalLabel As System.Windows.Forms.Label
    Friend WithEvents TotalTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents TotalValueTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents TypeComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents UseDateCheck As New NORRARA.Visual.CheckBox
    Friend WithEvents UserCodeTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents ValidityCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents ValidityDatePicker As New NORRARA.Visual.DatePicker
    Friend WithEvents ValueTextBox1 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox2 As New NORRARA.Visual.TextBox
    Friend WithEvents ValueTextBox3 As New NORRARA.Visual.TextBox
    Friend WithEvents bpAgente As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents bpColaborador As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents bpTipo_Evento As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents bpTitulo As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents bp_Evento As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents btEncerrar As System.Windows.Forms.Button
    Friend WithEvents cbDepartamento As System.Windows.Forms.ComboBox
    Friend WithEvents chDispara_Evento As NORRARA.Visual.CheckBox
    Friend WithEvents cmbCpl As New System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Tabela_de_preco As New System.Windows.Forms.ComboBox
    Friend WithEvents ctr_Evento As System.Windows.Forms.TextBox
    Friend WithEvents dtPrevisao_Data As NORRARA.Visual.LinkLabel
    Friend WithEvents dtProcedimento As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtRealizacao_Data As NORRARA.Visual.LinkLabel
    Friend WithEvents dtpData_Cadastro As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpData_Solicitacao As System.Windows.Forms.DateTimePicker
    Friend WithEvents gde As NORRARA.Visual.FlexGrid
    Friend WithEvents lblCliente1 As New System.Windows.Forms.Label
    Friend WithEvents lblProduto As New System.Windows.Forms.Label
    Friend WithEvents lblProduto1 As New System.Windows.Forms.Label
    Friend WithEvents ltx_Evento As NORRARA.Visual.TextBox
    Friend WithEvents msg As New NORRARA.Visual.FlexGrid
    Friend WithEvents pnEtapas_Realizadas As System.Windows.Forms.GroupBox
    Friend WithEvents tbAgente As NORRARA.Visual.TextBox
    Friend WithEvents tbColaborador As NORRARA.Visual.TextBox
    Friend WithEvents tbControl_Assunto As System.Windows.Forms.TextBox
    Friend WithEvents tbControl_Colaborador As System.Windows.Forms.TextBox
    Friend WithEvents tbDataHoraAtualizacao As System.Windows.Forms.TextBox
    Friend WithEvents tbDataPrevISO As System.Windows.Forms.TextBox
    Friend WithEvents tbDepartamento_Resp As System.Windows.Forms.Label
    Friend WithEvents tbDtHoraPrevisao As System.Windows.Forms.TextBox
    Friend WithEvents tbDtHoraRealizacao As System.Windows.Forms.TextBox
    Friend WithEvents tbEtapas_Realizadas As NORRARA.Visual.TextBox
    Friend WithEvents tbFolha_Pessoal As NORRARA.Visual.TextBox
    Friend WithEvents tbHoraPrevISO As System.Windows.Forms.TextBox
    Friend WithEvents tbNome_Agente As System.Windows.Forms.TextBox
    Friend WithEvents tbNome_Colaborador As System.Windows.Forms.TextBox
    Friend WithEvents tbObservacao As System.Windows.Forms.TextBox
    Friend WithEvents tbSeq_Etapa As NORRARA.Visual.TextBox
    Friend WithEvents tbStatus As System.Windows.Forms.TextBox
    Friend WithEvents tbTipo_Processo As NORRARA.Visual.TextBox
    Friend WithEvents tbTitulo As NORRARA.Visual.TextBox
    Friend WithEvents tc As System.Windows.Forms.TabControl
    Friend WithEvents tpAssunto As System.Windows.Forms.TabPage
    Friend WithEvents tpEtapas_Realizadas As System.Windows.Forms.TabPage
    Friend WithEvents tpg As System.Windows.Forms.TabPage
    Friend WithEvents txtCodCliente As New System.Windows.Forms.TextBox
    Friend WithEvents txtCodLocal As New System.Windows.Forms.TextBox
    Friend WithEvents txtNomeCliente As New System.Windows.Forms.TextBox
    Friend WithEvents txtObservacoes As New System.Windows.Forms.TextBox
    Friend WithEvents txtPesquisa As New System.Windows.Forms.TextBox
    Friend WithEvents txt_cod_cliente As New System.Windows.Forms.TextBox
    Friend WithEvents txt_componente As New System.Windows.Forms.TextBox
    Friend WithEvents txt_numero As New System.Windows.Forms.TextBox
    Friend WithEvents work_Ctrl_Evento As System.Windows.Forms.TextBox
    Friend WithEvents work_Ltx_Evento As NORRARA.Visual.TextBox
    Friend Function GetCancelButton() As System.Windows.Forms.Button
        Return CancelButton
    End Function
    Friend Function GetCategoryComboBox() As System.Windows.Forms.ComboBox
        Return CategoryComboBox
    End Function
    Friend Function GetDescriptionTextBox() As NORRARA.Visual.TextBox
        Return DescriptionTextBox
    End Function
    Friend Function GetFilterTextBox() As System.Windows.Forms.TextBox
        Return FilterTextBox
    End Function
    Friend Function GetHelpLinkLabel() As NORRARA.Visual.LinkLabel
        Return HelpLinkLabel
    End Function
    Friend Function GetObservationTextBox() As System.Windows.Forms.TextBox
        Return ObservationTextBox
    End Function
    Friend Function GetQuickSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return QuickSearchButton
    End Function
    ' The code box other screens fill before LoadRecord (SelectionForm.RowRules): the one LoadRecord reads.
    Friend Function CodeBox() As NORRARA.Visual.TextBox
        Return IdTextBox
    End Function
End Class
