' Names RecordMaintenanceForm4's code (RecordMaintenanceForm4.Handlers/.Loading, Dados.frm.vb) and other screens use on it.
' GetX = X (the control InitializeComponents makes). The others are made by no file: declared with the type
' their use shows, made here (not placed on the form). txtDesc/txtID (ConsultationForm) = KeyCodeTextBox/
' KeyNumberTextBox: both fill the key pair of the lookup #1276646599 in that order.
Partial Public NotInheritable Class RecordMaintenanceForm4

    Friend Function GetCheckBoxActive() As NORRARA.Visual.CheckBox
        Return CheckBoxActive
    End Function
    Friend Function GetCheckBoxLocked() As NORRARA.Visual.CheckBox
        Return CheckBoxLocked
    End Function
    Friend Function GetInfoFlag() As NORRARA.Visual.InfoFlag
        Return InfoFlag
    End Function
    Friend Function GetLabelAmount() As System.Windows.Forms.Label
        Return LabelAmount
    End Function
    Friend Function GetLabelDate() As System.Windows.Forms.Label
        Return LabelDate
    End Function
    Friend Function GetLabelDescription() As System.Windows.Forms.Label
        Return LabelDescription
    End Function
    Friend Function GetLabelFilter() As System.Windows.Forms.Label
        Return LabelFilter
    End Function
    Friend Function GetLabelValue() As System.Windows.Forms.Label
        Return LabelValue
    End Function
    Friend Function GetTabControlMain() As System.Windows.Forms.TabControl
        Return TabControlMain
    End Function
    Friend Function GetTextBoxAmount() As NORRARA.Visual.TextBox
        Return TextBoxAmount
    End Function
    Friend Function GetTextBoxCode() As System.Windows.Forms.TextBox
        Return TextBoxCode
    End Function
    Friend Function GetTextBoxDescription() As System.Windows.Forms.TextBox
        Return TextBoxDescription
    End Function
    Friend Function GetTextBoxFilter() As NORRARA.Visual.TextBox
        Return TextBoxFilter
    End Function
    Friend Function GetTextBoxName() As System.Windows.Forms.TextBox
        Return TextBoxName
    End Function
    Friend Function GetTextBoxNotes() As System.Windows.Forms.TextBox
        Return TextBoxNotes
    End Function
    Friend Function GetTextBoxReference() As NORRARA.Visual.TextBox
        Return TextBoxReference
    End Function
    Friend Function GetTextBoxRemarks() As System.Windows.Forms.TextBox
        Return TextBoxRemarks
    End Function
    Friend Function GetTextBoxSearch() As NORRARA.Visual.TextBox
        Return TextBoxSearch
    End Function
    Friend Function GetTextBoxTitle() As NORRARA.Visual.TextBox
        Return TextBoxTitle
    End Function
    Friend Function GetTextBoxValue() As System.Windows.Forms.TextBox
        Return TextBoxValue
    End Function

    Friend WithEvents AccountCodeTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents AddressBox As New NORRARA.Visual.TextBox
    Friend WithEvents CheckBox1 As New NORRARA.Visual.CheckBox
    Friend WithEvents CheckBox10 As New NORRARA.Visual.CheckBox
    Friend WithEvents CheckBox16 As New NORRARA.Visual.CheckBox
    Friend WithEvents CheckBox17 As New NORRARA.Visual.CheckBox
    Friend WithEvents CheckBox23 As New NORRARA.Visual.CheckBox
    Friend WithEvents CheckBox32 As New NORRARA.Visual.CheckBox
    Friend WithEvents CheckBox49 As New NORRARA.Visual.CheckBox
    Friend WithEvents CheckBox57 As New NORRARA.Visual.CheckBox
    Friend WithEvents ComboBox11 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox110 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox16 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox34 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox37 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox38 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox43 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox50 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComplementTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents CostCenterTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents DecimalValueBox As New NORRARA.Visual.TextBox
    Friend WithEvents DigitsComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents FeeCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents FeeTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents FifthCharBox As New NORRARA.Visual.TextBox
    Friend WithEvents FirstAmountTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents FirstCharBox As New NORRARA.Visual.TextBox
    Friend WithEvents FirstExtraCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents FirstLimitLabel As New System.Windows.Forms.Label
    Friend WithEvents FirstLimitTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents FirstModeOption As New System.Windows.Forms.RadioButton
    Friend WithEvents FirstResultComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents FirstStatusComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents FiscalCodeBox As New NORRARA.Visual.TextBox
    Friend WithEvents FiscalOptionsPanel As New System.Windows.Forms.Panel
    Friend WithEvents FourthCharBox As New NORRARA.Visual.TextBox
    Friend WithEvents FourthStatusComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents Frame46 As New System.Windows.Forms.GroupBox
    Friend WithEvents GeneralCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents GroupCodeTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents HeaderTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents HistoryCodeTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents InterestCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents InterestTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents KeyCodeTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents KeyNumberTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents KindTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents Label87 As New System.Windows.Forms.Label
    Friend WithEvents Label94 As New System.Windows.Forms.Label
    Friend WithEvents LimitsDefaultButton As New System.Windows.Forms.Button
    Friend WithEvents MaximumValueTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents MinimumValueTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents ModeComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents NoteCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents NoteCodeTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents NumberFromBox As New NORRARA.Visual.TextBox
    Friend WithEvents NumberToBox As New NORRARA.Visual.TextBox
    Friend WithEvents RadioButton1 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As New System.Windows.Forms.RadioButton
    Friend WithEvents RequiredCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents ScopeComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents SearchButton As New NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondAmountTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents SecondCharBox As New NORRARA.Visual.TextBox
    Friend WithEvents SecondExtraCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents SecondLimitLabel As New System.Windows.Forms.Label
    Friend WithEvents SecondLimitTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents SecondModeOption As New System.Windows.Forms.RadioButton
    Friend WithEvents SecondResultComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents SecondStatusComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents SixthCharBox As New NORRARA.Visual.TextBox
    Friend WithEvents SpecialTypeCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents StatusCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents TextBox10 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox100 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox34 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox47 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox48 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox83 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox99 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBoxExpression As New System.Windows.Forms.TextBox
    Friend WithEvents ThirdCharBox As New NORRARA.Visual.TextBox
    Friend WithEvents ThirdExtraCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents ThirdStatusComboBox As New System.Windows.Forms.ComboBox
    Friend WithEvents TypeCheckBox As New NORRARA.Visual.CheckBox
    Friend WithEvents TypeCodeTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxCategory As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox58 As New System.Windows.Forms.ComboBox
    ' named by other screens (SearchForm4, RecordEditForm, ItemSelectionForm): .Text only
    Friend WithEvents ProductCodeBox As New System.Windows.Forms.TextBox
    Friend WithEvents QuantityBox As New System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents SubCodeTextBox As New System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPessoa As New System.Windows.Forms.TextBox
    Friend WithEvents TextBoxParticipacao As New System.Windows.Forms.TextBox

    ' RecordEditorForm5 fills the same key pair of the lookup #1276646599 as txtnumhcl/lblNome.
    Friend ReadOnly Property txtnumhcl() As System.Windows.Forms.TextBox
        Get
            Return KeyCodeTextBox
        End Get
    End Property
    Friend ReadOnly Property lblNome() As System.Windows.Forms.TextBox
        Get
            Return KeyNumberTextBox
        End Get
    End Property
    Friend ReadOnly Property txtDesc() As System.Windows.Forms.TextBox
        Get
            Return KeyCodeTextBox
        End Get
    End Property
    Friend ReadOnly Property txtID() As System.Windows.Forms.TextBox
        Get
            Return KeyNumberTextBox
        End Get
    End Property

    ' The load sets CheckBox20 and calls TypeCheckBox's handler with CheckBox20 as sender: the same box.
    Friend ReadOnly Property CheckBox20() As NORRARA.Visual.CheckBox
        Get
            Return TypeCheckBox
        End Get
    End Property
    ' The load sets CheckBox51 and calls FeeCheckBox's handler with CheckBox51 as sender: the same box.
    Friend ReadOnly Property CheckBox51() As NORRARA.Visual.CheckBox
        Get
            Return FeeCheckBox
        End Get
    End Property
    ' The load sets CheckBox52 and calls InterestCheckBox's handler with CheckBox52 as sender: the same box.
    Friend ReadOnly Property CheckBox52() As NORRARA.Visual.CheckBox
        Get
            Return InterestCheckBox
        End Get
    End Property
End Class
