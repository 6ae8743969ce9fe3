Imports NORRARA

''' <summary>
''' Classe parcial ClientRecordForm
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ClientRecordForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'O formulário substitui o método Dispose a fim de limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If

        MyBase.Dispose(disposing)

    End Sub

    'Necessário ao Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Public HintTips As System.Windows.Forms.ToolTip
    Friend WithEvents SearchTypeList As System.Windows.Forms.ComboBox
    Friend WithEvents QuickSearchFirst As Visual.ButtonPesqRapida
    Friend WithEvents SearchCodeText As System.Windows.Forms.TextBox
    Friend WithEvents SearchNameText As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchSecond As Visual.ButtonPesqRapida
    Friend WithEvents SearchFilterBox As Visual.TextBox
    Friend WithEvents SearchGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DetailCodeText As System.Windows.Forms.TextBox
    Friend WithEvents DetailDescriptionBox As Visual.TextBox
    Friend WithEvents DetailStatusList As System.Windows.Forms.ComboBox
    Friend WithEvents DetailAmountBox As Visual.TextBox
    Friend WithEvents DetailNotesBox As Visual.TextBox
    Friend WithEvents ActiveCheck As Visual.CheckBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartDateField As Visual.DatePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDateField As Visual.DatePicker
    Friend WithEvents ItemsGrid As Visual.FlexGrid
    Friend WithEvents SearchCodeLabel As System.Windows.Forms.Label
    Friend WithEvents SearchNameLabel As System.Windows.Forms.Label
    Friend WithEvents DetailCodeLabel As System.Windows.Forms.Label
    Friend WithEvents DetailDescLabel As System.Windows.Forms.Label
    Friend WithEvents DetailStatusLabel As System.Windows.Forms.Label
    Friend WithEvents DetailAmountLabel As System.Windows.Forms.Label
    Friend WithEvents DetailNotesLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SearchTab As System.Windows.Forms.TabPage
    Friend WithEvents SearchTabText As System.Windows.Forms.TextBox
    Friend WithEvents DetailTab As System.Windows.Forms.TabPage
    Friend WithEvents LinkGroup As System.Windows.Forms.GroupBox
    Friend WithEvents LinkSearchButton As Visual.ButtonPesqRapida
    Friend WithEvents LinkCodeText As System.Windows.Forms.TextBox
    Friend WithEvents LinkNameText As System.Windows.Forms.TextBox
    Friend WithEvents LinkQuickButton As Visual.ButtonPesqRapida
    Friend WithEvents LinkFilterBox As Visual.TextBox
    Friend WithEvents LinkValueBox As Visual.TextBox
    Friend WithEvents ClearLink As Visual.LinkLabel
    Friend WithEvents OpenLink As Visual.LinkLabel
    Friend WithEvents HistoryGroup As System.Windows.Forms.GroupBox
    Friend WithEvents HistoryTab As System.Windows.Forms.TabPage
    Friend WithEvents HistoryText As System.Windows.Forms.TextBox
    Friend WithEvents HistoryLabel As System.Windows.Forms.Label
    Friend WithEvents ExtraTab As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents FilterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FilterSearchButton As Visual.ButtonPesqRapida
    Friend WithEvents FilterCodeText As NORRARA.Visual.TextBox
    Friend WithEvents FilterNameBox As Visual.TextBox
    Friend WithEvents FilterValueText As System.Windows.Forms.TextBox
    Friend WithEvents FilterQuickButton As Visual.ButtonPesqRapida
    Friend WithEvents FilterDateBox As Visual.TextBox
    Friend WithEvents FilterTimerBox As NORRARA.Visual.TextBox
    Friend WithEvents ExtraSearchButton As Visual.ButtonPesqRapida
    Friend WithEvents ExtraText As System.Windows.Forms.TextBox
    Friend WithEvents AdvancedQuickSearchButton As Visual.ButtonPesqRapida
    Friend WithEvents AutoSearchTextBox As Visual.TextBox
    Friend WithEvents CloseButton As Visual.ButtonFechar
    Friend WithEvents SaveButton As Visual.ButtonGravar
    Friend WithEvents NewButton As Visual.ButtonNovo
    Friend WithEvents DeleteButton As Visual.ButtonExcluir
    Friend WithEvents FirstButton As Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As Visual.ButtonAnterior
    Friend WithEvents NextButton As Visual.ButtonProximo
    Friend WithEvents LastButton As Visual.ButtonUltimo
    Friend WithEvents PrintButton As Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As Visual.ButtonVisImpressao
    Friend WithEvents LockButton As Visual.ButtonBloquear
    Friend WithEvents StatusFlag As Visual.InfoFlag
    Friend WithEvents FooterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FilterTextBox As Visual.TextBox
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLinkOne As Visual.LinkLabel
    Friend WithEvents FooterLinkTwo As Visual.LinkLabel
    Friend WithEvents FooterLinkThree As Visual.LinkLabel
    Friend WithEvents FooterLinkFour As Visual.LinkLabel
    Friend WithEvents FooterLinkFive As Visual.LinkLabel
    Friend WithEvents FooterCaption As System.Windows.Forms.Label
    Friend WithEvents FooterText As System.Windows.Forms.TextBox
    Friend WithEvents FooterSearchButton As Visual.ButtonPesqRapida
    Friend WithEvents FooterFilterBox As Visual.TextBox
    Friend WithEvents ActionLinkLabel As Visual.LinkLabel

    Public CanEdit As Boolean
    Public CanDelete As Boolean
    Public CanPrint As Boolean

    ' Controls and accessors the code uses that no designer declared (group 7).
    Friend WithEvents CreditorCodeText As New NORRARA.Visual.TextBox
    Friend WithEvents DetailDateBox As New NORRARA.Visual.TextBox
    Friend WithEvents ExtraInfoLabel As New System.Windows.Forms.Label
    Friend WithEvents ExtraInfoText As New NORRARA.Visual.TextBox
    Friend WithEvents FilterTimerLink As New NORRARA.Visual.LinkLabel
    Friend WithEvents HeaderInfoText As New NORRARA.Visual.TextBox
    Friend WithEvents IdTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents KindList As New System.Windows.Forms.ListBox
    Friend WithEvents LinkedCodeButton As New System.Windows.Forms.Button
    Friend WithEvents LinkedCodeText As New NORRARA.Visual.TextBox
    Friend WithEvents MovementKindText As New NORRARA.Visual.TextBox
    Friend WithEvents OperationTypeText As New NORRARA.Visual.TextBox
    Friend WithEvents OperatorLabel As New System.Windows.Forms.Label
    Friend WithEvents OperatorText As New NORRARA.Visual.TextBox
    Friend WithEvents PrimaryLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents QuaternaryLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents SearchFilterButton As New System.Windows.Forms.Button
    Friend WithEvents SearchTextBox As New NORRARA.Visual.TextBox
    Friend WithEvents SearchTextButton As New System.Windows.Forms.Button
    Friend WithEvents SecondaryCodeText As New NORRARA.Visual.TextBox
    Friend WithEvents SecondaryLinkLabel As New NORRARA.Visual.LinkLabel
    Friend WithEvents TertiaryLinkLabel As New NORRARA.Visual.LinkLabel
    Friend Function GetActionLinkLabel() As NORRARA.Visual.LinkLabel
        Return ActionLinkLabel
    End Function
    Friend Function GetAdvancedQuickSearchButton() As NORRARA.Visual.ButtonPesqRapida
        Return _AdvancedQuickSearchButton
    End Function
    Friend Function GetAutoSearchTextBox() As NORRARA.Visual.TextBox
        Return _AutoSearchTextBox
    End Function
    Friend Function GetFilterTextBox() As NORRARA.Visual.TextBox
        Return _FilterTextBox
    End Function
    Friend Function GetIdTextBox() As NORRARA.Visual.TextBox
        Return IdTextBox
    End Function
    Friend Function GetLockButton() As NORRARA.Visual.ButtonBloquear
        Return LockButton
    End Function
    Friend Function GetPrimaryLinkLabel() As NORRARA.Visual.LinkLabel
        Return PrimaryLinkLabel
    End Function
    Friend Function GetQuaternaryLinkLabel() As NORRARA.Visual.LinkLabel
        Return QuaternaryLinkLabel
    End Function
    Friend Function GetSearchTextBox() As NORRARA.Visual.TextBox
        Return SearchTextBox
    End Function
    Friend Function GetSecondaryLinkLabel() As NORRARA.Visual.LinkLabel
        Return SecondaryLinkLabel
    End Function
    Friend Function GetTertiaryLinkLabel() As NORRARA.Visual.LinkLabel
        Return TertiaryLinkLabel
    End Function
End Class
