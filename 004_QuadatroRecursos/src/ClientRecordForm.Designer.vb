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

    ' Controls and accessors the code uses that no designer declared.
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
    ' InitializeComponent was missing: it builds the controls the code uses and wires the
    ' handlers nothing wired whose control the code shows.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.HintTips = New System.Windows.Forms.ToolTip(Me._components)
        Me.SearchTypeList = New System.Windows.Forms.ComboBox()
        Me.QuickSearchFirst = New NORRARA.Visual.ButtonPesqRapida()
        Me.SearchCodeText = New System.Windows.Forms.TextBox()
        Me.SearchNameText = New System.Windows.Forms.TextBox()
        Me.QuickSearchSecond = New NORRARA.Visual.ButtonPesqRapida()
        Me.SearchFilterBox = New NORRARA.Visual.TextBox()
        Me.SearchGroup = New System.Windows.Forms.GroupBox()
        Me.DetailCodeText = New System.Windows.Forms.TextBox()
        Me.DetailDescriptionBox = New NORRARA.Visual.TextBox()
        Me.DetailStatusList = New System.Windows.Forms.ComboBox()
        Me.DetailAmountBox = New NORRARA.Visual.TextBox()
        Me.DetailNotesBox = New NORRARA.Visual.TextBox()
        Me.ActiveCheck = New NORRARA.Visual.CheckBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.StartDateField = New NORRARA.Visual.DatePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDateField = New NORRARA.Visual.DatePicker()
        Me.ItemsGrid = New NORRARA.Visual.FlexGrid()
        Me.SearchCodeLabel = New System.Windows.Forms.Label()
        Me.SearchNameLabel = New System.Windows.Forms.Label()
        Me.DetailCodeLabel = New System.Windows.Forms.Label()
        Me.DetailDescLabel = New System.Windows.Forms.Label()
        Me.DetailStatusLabel = New System.Windows.Forms.Label()
        Me.DetailAmountLabel = New System.Windows.Forms.Label()
        Me.DetailNotesLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.SearchTab = New System.Windows.Forms.TabPage()
        Me.SearchTabText = New System.Windows.Forms.TextBox()
        Me.DetailTab = New System.Windows.Forms.TabPage()
        Me.LinkGroup = New System.Windows.Forms.GroupBox()
        Me.LinkSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.LinkCodeText = New System.Windows.Forms.TextBox()
        Me.LinkNameText = New System.Windows.Forms.TextBox()
        Me.LinkQuickButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.LinkFilterBox = New NORRARA.Visual.TextBox()
        Me.LinkValueBox = New NORRARA.Visual.TextBox()
        Me.ClearLink = New NORRARA.Visual.LinkLabel()
        Me.OpenLink = New NORRARA.Visual.LinkLabel()
        Me.HistoryGroup = New System.Windows.Forms.GroupBox()
        Me.HistoryTab = New System.Windows.Forms.TabPage()
        Me.HistoryText = New System.Windows.Forms.TextBox()
        Me.HistoryLabel = New System.Windows.Forms.Label()
        Me.ExtraTab = New System.Windows.Forms.TabPage()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.FilterGroup = New System.Windows.Forms.GroupBox()
        Me.FilterSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.FilterCodeText = New NORRARA.Visual.TextBox()
        Me.FilterNameBox = New NORRARA.Visual.TextBox()
        Me.FilterValueText = New System.Windows.Forms.TextBox()
        Me.FilterQuickButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.FilterDateBox = New NORRARA.Visual.TextBox()
        Me.FilterTimerBox = New NORRARA.Visual.TextBox()
        Me.ExtraSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ExtraText = New System.Windows.Forms.TextBox()
        Me.AdvancedQuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.AutoSearchTextBox = New NORRARA.Visual.TextBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.FooterGroup = New System.Windows.Forms.GroupBox()
        Me.FilterTextBox = New NORRARA.Visual.TextBox()
        Me.CaptionLabel = New System.Windows.Forms.Label()
        Me.FooterLinkOne = New NORRARA.Visual.LinkLabel()
        Me.FooterLinkTwo = New NORRARA.Visual.LinkLabel()
        Me.FooterLinkThree = New NORRARA.Visual.LinkLabel()
        Me.FooterLinkFour = New NORRARA.Visual.LinkLabel()
        Me.FooterLinkFive = New NORRARA.Visual.LinkLabel()
        Me.FooterCaption = New System.Windows.Forms.Label()
        Me.FooterText = New System.Windows.Forms.TextBox()
        Me.FooterSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.FooterFilterBox = New NORRARA.Visual.TextBox()
        Me.ActionLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.SuspendLayout()
        Me.SearchTypeList.Name = "SearchTypeList"
        Me.SearchTypeList.Location = New System.Drawing.Point(8, 8)
        Me.Controls.Add(Me.SearchTypeList)
        Me.QuickSearchFirst.Name = "QuickSearchFirst"
        Me.QuickSearchFirst.Location = New System.Drawing.Point(136, 8)
        Me.Controls.Add(Me.QuickSearchFirst)
        Me.SearchCodeText.Name = "SearchCodeText"
        Me.SearchCodeText.Location = New System.Drawing.Point(264, 8)
        Me.Controls.Add(Me.SearchCodeText)
        Me.SearchNameText.Name = "SearchNameText"
        Me.SearchNameText.Location = New System.Drawing.Point(392, 8)
        Me.Controls.Add(Me.SearchNameText)
        Me.QuickSearchSecond.Name = "QuickSearchSecond"
        Me.QuickSearchSecond.Location = New System.Drawing.Point(520, 8)
        Me.Controls.Add(Me.QuickSearchSecond)
        Me.SearchFilterBox.Name = "SearchFilterBox"
        Me.SearchFilterBox.Location = New System.Drawing.Point(648, 8)
        Me.Controls.Add(Me.SearchFilterBox)
        Me.SearchGroup.Name = "SearchGroup"
        Me.SearchGroup.Location = New System.Drawing.Point(8, 36)
        Me.Controls.Add(Me.SearchGroup)
        Me.DetailCodeText.Name = "DetailCodeText"
        Me.DetailCodeText.Location = New System.Drawing.Point(136, 36)
        Me.Controls.Add(Me.DetailCodeText)
        Me.DetailDescriptionBox.Name = "DetailDescriptionBox"
        Me.DetailDescriptionBox.Location = New System.Drawing.Point(264, 36)
        Me.Controls.Add(Me.DetailDescriptionBox)
        Me.DetailStatusList.Name = "DetailStatusList"
        Me.DetailStatusList.Location = New System.Drawing.Point(392, 36)
        Me.Controls.Add(Me.DetailStatusList)
        Me.DetailAmountBox.Name = "DetailAmountBox"
        Me.DetailAmountBox.Location = New System.Drawing.Point(520, 36)
        Me.Controls.Add(Me.DetailAmountBox)
        Me.DetailNotesBox.Name = "DetailNotesBox"
        Me.DetailNotesBox.Location = New System.Drawing.Point(648, 36)
        Me.Controls.Add(Me.DetailNotesBox)
        Me.ActiveCheck.Name = "ActiveCheck"
        Me.ActiveCheck.Location = New System.Drawing.Point(8, 64)
        Me.Controls.Add(Me.ActiveCheck)
        Me.StartDatePicker.Name = "StartDatePicker"
        Me.StartDatePicker.Location = New System.Drawing.Point(136, 64)
        Me.Controls.Add(Me.StartDatePicker)
        Me.StartDateField.Name = "StartDateField"
        Me.StartDateField.Location = New System.Drawing.Point(264, 64)
        Me.Controls.Add(Me.StartDateField)
        Me.EndDatePicker.Name = "EndDatePicker"
        Me.EndDatePicker.Location = New System.Drawing.Point(392, 64)
        Me.Controls.Add(Me.EndDatePicker)
        Me.EndDateField.Name = "EndDateField"
        Me.EndDateField.Location = New System.Drawing.Point(520, 64)
        Me.Controls.Add(Me.EndDateField)
        Me.ItemsGrid.Name = "ItemsGrid"
        Me.ItemsGrid.Location = New System.Drawing.Point(648, 64)
        Me.Controls.Add(Me.ItemsGrid)
        Me.SearchCodeLabel.Name = "SearchCodeLabel"
        Me.SearchCodeLabel.Location = New System.Drawing.Point(8, 92)
        Me.Controls.Add(Me.SearchCodeLabel)
        Me.SearchNameLabel.Name = "SearchNameLabel"
        Me.SearchNameLabel.Location = New System.Drawing.Point(136, 92)
        Me.Controls.Add(Me.SearchNameLabel)
        Me.DetailCodeLabel.Name = "DetailCodeLabel"
        Me.DetailCodeLabel.Location = New System.Drawing.Point(264, 92)
        Me.Controls.Add(Me.DetailCodeLabel)
        Me.DetailDescLabel.Name = "DetailDescLabel"
        Me.DetailDescLabel.Location = New System.Drawing.Point(392, 92)
        Me.Controls.Add(Me.DetailDescLabel)
        Me.DetailStatusLabel.Name = "DetailStatusLabel"
        Me.DetailStatusLabel.Location = New System.Drawing.Point(520, 92)
        Me.Controls.Add(Me.DetailStatusLabel)
        Me.DetailAmountLabel.Name = "DetailAmountLabel"
        Me.DetailAmountLabel.Location = New System.Drawing.Point(648, 92)
        Me.Controls.Add(Me.DetailAmountLabel)
        Me.DetailNotesLabel.Name = "DetailNotesLabel"
        Me.DetailNotesLabel.Location = New System.Drawing.Point(8, 120)
        Me.Controls.Add(Me.DetailNotesLabel)
        Me.StartDateLabel.Name = "StartDateLabel"
        Me.StartDateLabel.Location = New System.Drawing.Point(136, 120)
        Me.Controls.Add(Me.StartDateLabel)
        Me.DetailsGroup.Name = "DetailsGroup"
        Me.DetailsGroup.Location = New System.Drawing.Point(264, 120)
        Me.Controls.Add(Me.DetailsGroup)
        Me.SearchTab.Name = "SearchTab"
        Me.MainTabs.TabPages.Add(Me.SearchTab)
        Me.SearchTabText.Name = "SearchTabText"
        Me.SearchTabText.Location = New System.Drawing.Point(392, 120)
        Me.Controls.Add(Me.SearchTabText)
        Me.DetailTab.Name = "DetailTab"
        Me.MainTabs.TabPages.Add(Me.DetailTab)
        Me.LinkGroup.Name = "LinkGroup"
        Me.LinkGroup.Location = New System.Drawing.Point(520, 120)
        Me.Controls.Add(Me.LinkGroup)
        Me.LinkSearchButton.Name = "LinkSearchButton"
        Me.LinkSearchButton.Location = New System.Drawing.Point(648, 120)
        Me.Controls.Add(Me.LinkSearchButton)
        Me.LinkCodeText.Name = "LinkCodeText"
        Me.LinkCodeText.Location = New System.Drawing.Point(8, 148)
        Me.Controls.Add(Me.LinkCodeText)
        Me.LinkNameText.Name = "LinkNameText"
        Me.LinkNameText.Location = New System.Drawing.Point(136, 148)
        Me.Controls.Add(Me.LinkNameText)
        Me.LinkQuickButton.Name = "LinkQuickButton"
        Me.LinkQuickButton.Location = New System.Drawing.Point(264, 148)
        Me.Controls.Add(Me.LinkQuickButton)
        Me.LinkFilterBox.Name = "LinkFilterBox"
        Me.LinkFilterBox.Location = New System.Drawing.Point(392, 148)
        Me.Controls.Add(Me.LinkFilterBox)
        Me.LinkValueBox.Name = "LinkValueBox"
        Me.LinkValueBox.Location = New System.Drawing.Point(520, 148)
        Me.Controls.Add(Me.LinkValueBox)
        Me.ClearLink.Name = "ClearLink"
        Me.ClearLink.Location = New System.Drawing.Point(648, 148)
        Me.Controls.Add(Me.ClearLink)
        Me.OpenLink.Name = "OpenLink"
        Me.OpenLink.Location = New System.Drawing.Point(8, 176)
        Me.Controls.Add(Me.OpenLink)
        Me.HistoryGroup.Name = "HistoryGroup"
        Me.HistoryGroup.Location = New System.Drawing.Point(136, 176)
        Me.Controls.Add(Me.HistoryGroup)
        Me.HistoryTab.Name = "HistoryTab"
        Me.MainTabs.TabPages.Add(Me.HistoryTab)
        Me.HistoryText.Name = "HistoryText"
        Me.HistoryText.Location = New System.Drawing.Point(264, 176)
        Me.Controls.Add(Me.HistoryText)
        Me.HistoryLabel.Name = "HistoryLabel"
        Me.HistoryLabel.Location = New System.Drawing.Point(392, 176)
        Me.Controls.Add(Me.HistoryLabel)
        Me.ExtraTab.Name = "ExtraTab"
        Me.MainTabs.TabPages.Add(Me.ExtraTab)
        Me.MainTabs.Name = "MainTabs"
        Me.MainTabs.Location = New System.Drawing.Point(8, 300)
        Me.MainTabs.Size = New System.Drawing.Size(760, 260)
        Me.Controls.Add(Me.MainTabs)
        Me.FilterGroup.Name = "FilterGroup"
        Me.FilterGroup.Location = New System.Drawing.Point(520, 176)
        Me.Controls.Add(Me.FilterGroup)
        Me.FilterSearchButton.Name = "FilterSearchButton"
        Me.FilterSearchButton.Location = New System.Drawing.Point(648, 176)
        Me.Controls.Add(Me.FilterSearchButton)
        Me.FilterCodeText.Name = "FilterCodeText"
        Me.FilterCodeText.Location = New System.Drawing.Point(8, 204)
        Me.Controls.Add(Me.FilterCodeText)
        Me.FilterNameBox.Name = "FilterNameBox"
        Me.FilterNameBox.Location = New System.Drawing.Point(136, 204)
        Me.Controls.Add(Me.FilterNameBox)
        Me.FilterValueText.Name = "FilterValueText"
        Me.FilterValueText.Location = New System.Drawing.Point(264, 204)
        Me.Controls.Add(Me.FilterValueText)
        Me.FilterQuickButton.Name = "FilterQuickButton"
        Me.FilterQuickButton.Location = New System.Drawing.Point(392, 204)
        Me.Controls.Add(Me.FilterQuickButton)
        Me.FilterDateBox.Name = "FilterDateBox"
        Me.FilterDateBox.Location = New System.Drawing.Point(520, 204)
        Me.Controls.Add(Me.FilterDateBox)
        Me.FilterTimerBox.Name = "FilterTimerBox"
        Me.FilterTimerBox.Location = New System.Drawing.Point(648, 204)
        Me.Controls.Add(Me.FilterTimerBox)
        Me.ExtraSearchButton.Name = "ExtraSearchButton"
        Me.ExtraSearchButton.Location = New System.Drawing.Point(8, 232)
        Me.Controls.Add(Me.ExtraSearchButton)
        Me.ExtraText.Name = "ExtraText"
        Me.ExtraText.Location = New System.Drawing.Point(136, 232)
        Me.Controls.Add(Me.ExtraText)
        Me.AdvancedQuickSearchButton.Name = "AdvancedQuickSearchButton"
        Me.AdvancedQuickSearchButton.Location = New System.Drawing.Point(264, 232)
        Me.Controls.Add(Me.AdvancedQuickSearchButton)
        Me.AutoSearchTextBox.Name = "AutoSearchTextBox"
        Me.AutoSearchTextBox.Location = New System.Drawing.Point(392, 232)
        Me.Controls.Add(Me.AutoSearchTextBox)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Location = New System.Drawing.Point(520, 232)
        Me.Controls.Add(Me.CloseButton)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Location = New System.Drawing.Point(648, 232)
        Me.Controls.Add(Me.SaveButton)
        Me.NewButton.Name = "NewButton"
        Me.NewButton.Location = New System.Drawing.Point(8, 260)
        Me.Controls.Add(Me.NewButton)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Location = New System.Drawing.Point(136, 260)
        Me.Controls.Add(Me.DeleteButton)
        Me.FirstButton.Name = "FirstButton"
        Me.FirstButton.Location = New System.Drawing.Point(264, 260)
        Me.Controls.Add(Me.FirstButton)
        Me.PreviousButton.Name = "PreviousButton"
        Me.PreviousButton.Location = New System.Drawing.Point(392, 260)
        Me.Controls.Add(Me.PreviousButton)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Location = New System.Drawing.Point(520, 260)
        Me.Controls.Add(Me.NextButton)
        Me.LastButton.Name = "LastButton"
        Me.LastButton.Location = New System.Drawing.Point(648, 260)
        Me.Controls.Add(Me.LastButton)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.Location = New System.Drawing.Point(8, 288)
        Me.Controls.Add(Me.PrintButton)
        Me.PrintPreviewButton.Name = "PrintPreviewButton"
        Me.PrintPreviewButton.Location = New System.Drawing.Point(136, 288)
        Me.Controls.Add(Me.PrintPreviewButton)
        Me.LockButton.Name = "LockButton"
        Me.LockButton.Location = New System.Drawing.Point(264, 288)
        Me.Controls.Add(Me.LockButton)
        Me.StatusFlag.Name = "StatusFlag"
        Me.StatusFlag.Location = New System.Drawing.Point(392, 288)
        Me.Controls.Add(Me.StatusFlag)
        Me.FooterGroup.Name = "FooterGroup"
        Me.FooterGroup.Location = New System.Drawing.Point(520, 288)
        Me.Controls.Add(Me.FooterGroup)
        Me.FilterTextBox.Name = "FilterTextBox"
        Me.FilterTextBox.Location = New System.Drawing.Point(648, 288)
        Me.Controls.Add(Me.FilterTextBox)
        Me.CaptionLabel.Name = "CaptionLabel"
        Me.CaptionLabel.Location = New System.Drawing.Point(8, 316)
        Me.Controls.Add(Me.CaptionLabel)
        Me.FooterLinkOne.Name = "FooterLinkOne"
        Me.FooterLinkOne.Location = New System.Drawing.Point(136, 316)
        Me.Controls.Add(Me.FooterLinkOne)
        Me.FooterLinkTwo.Name = "FooterLinkTwo"
        Me.FooterLinkTwo.Location = New System.Drawing.Point(264, 316)
        Me.Controls.Add(Me.FooterLinkTwo)
        Me.FooterLinkThree.Name = "FooterLinkThree"
        Me.FooterLinkThree.Location = New System.Drawing.Point(392, 316)
        Me.Controls.Add(Me.FooterLinkThree)
        Me.FooterLinkFour.Name = "FooterLinkFour"
        Me.FooterLinkFour.Location = New System.Drawing.Point(520, 316)
        Me.Controls.Add(Me.FooterLinkFour)
        Me.FooterLinkFive.Name = "FooterLinkFive"
        Me.FooterLinkFive.Location = New System.Drawing.Point(648, 316)
        Me.Controls.Add(Me.FooterLinkFive)
        Me.FooterCaption.Name = "FooterCaption"
        Me.FooterCaption.Location = New System.Drawing.Point(8, 344)
        Me.Controls.Add(Me.FooterCaption)
        Me.FooterText.Name = "FooterText"
        Me.FooterText.Location = New System.Drawing.Point(136, 344)
        Me.Controls.Add(Me.FooterText)
        Me.FooterSearchButton.Name = "FooterSearchButton"
        Me.FooterSearchButton.Location = New System.Drawing.Point(264, 344)
        Me.Controls.Add(Me.FooterSearchButton)
        Me.FooterFilterBox.Name = "FooterFilterBox"
        Me.FooterFilterBox.Location = New System.Drawing.Point(392, 344)
        Me.Controls.Add(Me.FooterFilterBox)
        Me.ActionLinkLabel.Name = "ActionLinkLabel"
        Me.ActionLinkLabel.Location = New System.Drawing.Point(520, 344)
        Me.Controls.Add(Me.ActionLinkLabel)
        Me.CreditorCodeText.Name = "CreditorCodeText"
        Me.CreditorCodeText.Location = New System.Drawing.Point(648, 344)
        Me.Controls.Add(Me.CreditorCodeText)
        Me.DetailDateBox.Name = "DetailDateBox"
        Me.DetailDateBox.Location = New System.Drawing.Point(8, 372)
        Me.Controls.Add(Me.DetailDateBox)
        Me.ExtraInfoLabel.Name = "ExtraInfoLabel"
        Me.ExtraInfoLabel.Location = New System.Drawing.Point(136, 372)
        Me.Controls.Add(Me.ExtraInfoLabel)
        Me.ExtraInfoText.Name = "ExtraInfoText"
        Me.ExtraInfoText.Location = New System.Drawing.Point(264, 372)
        Me.Controls.Add(Me.ExtraInfoText)
        Me.FilterTimerLink.Name = "FilterTimerLink"
        Me.FilterTimerLink.Location = New System.Drawing.Point(392, 372)
        Me.Controls.Add(Me.FilterTimerLink)
        Me.HeaderInfoText.Name = "HeaderInfoText"
        Me.HeaderInfoText.Location = New System.Drawing.Point(520, 372)
        Me.Controls.Add(Me.HeaderInfoText)
        Me.IdTextBox.Name = "IdTextBox"
        Me.IdTextBox.Location = New System.Drawing.Point(648, 372)
        Me.Controls.Add(Me.IdTextBox)
        Me.KindList.Name = "KindList"
        Me.KindList.Location = New System.Drawing.Point(8, 400)
        Me.Controls.Add(Me.KindList)
        Me.LinkedCodeButton.Name = "LinkedCodeButton"
        Me.LinkedCodeButton.Location = New System.Drawing.Point(136, 400)
        Me.Controls.Add(Me.LinkedCodeButton)
        Me.LinkedCodeText.Name = "LinkedCodeText"
        Me.LinkedCodeText.Location = New System.Drawing.Point(264, 400)
        Me.Controls.Add(Me.LinkedCodeText)
        Me.MovementKindText.Name = "MovementKindText"
        Me.MovementKindText.Location = New System.Drawing.Point(392, 400)
        Me.Controls.Add(Me.MovementKindText)
        Me.OperationTypeText.Name = "OperationTypeText"
        Me.OperationTypeText.Location = New System.Drawing.Point(520, 400)
        Me.Controls.Add(Me.OperationTypeText)
        Me.OperatorLabel.Name = "OperatorLabel"
        Me.OperatorLabel.Location = New System.Drawing.Point(648, 400)
        Me.Controls.Add(Me.OperatorLabel)
        Me.OperatorText.Name = "OperatorText"
        Me.OperatorText.Location = New System.Drawing.Point(8, 428)
        Me.Controls.Add(Me.OperatorText)
        Me.PrimaryLinkLabel.Name = "PrimaryLinkLabel"
        Me.PrimaryLinkLabel.Location = New System.Drawing.Point(136, 428)
        Me.Controls.Add(Me.PrimaryLinkLabel)
        Me.QuaternaryLinkLabel.Name = "QuaternaryLinkLabel"
        Me.QuaternaryLinkLabel.Location = New System.Drawing.Point(264, 428)
        Me.Controls.Add(Me.QuaternaryLinkLabel)
        Me.SearchFilterButton.Name = "SearchFilterButton"
        Me.SearchFilterButton.Location = New System.Drawing.Point(392, 428)
        Me.Controls.Add(Me.SearchFilterButton)
        Me.SearchTextBox.Name = "SearchTextBox"
        Me.SearchTextBox.Location = New System.Drawing.Point(520, 428)
        Me.Controls.Add(Me.SearchTextBox)
        Me.SearchTextButton.Name = "SearchTextButton"
        Me.SearchTextButton.Location = New System.Drawing.Point(648, 428)
        Me.Controls.Add(Me.SearchTextButton)
        Me.SecondaryCodeText.Name = "SecondaryCodeText"
        Me.SecondaryCodeText.Location = New System.Drawing.Point(8, 456)
        Me.Controls.Add(Me.SecondaryCodeText)
        Me.SecondaryLinkLabel.Name = "SecondaryLinkLabel"
        Me.SecondaryLinkLabel.Location = New System.Drawing.Point(136, 456)
        Me.Controls.Add(Me.SecondaryLinkLabel)
        Me.TertiaryLinkLabel.Name = "TertiaryLinkLabel"
        Me.TertiaryLinkLabel.Location = New System.Drawing.Point(264, 456)
        Me.Controls.Add(Me.TertiaryLinkLabel)
        AddHandler Me.SaveButton.Click, AddressOf Me.OnRefreshClick
        AddHandler Me.DeleteButton.Click, AddressOf Me.OnDeleteClick
        AddHandler Me.NewButton.Click, AddressOf Me.NewRecordClick
        Me.ClientSize = New System.Drawing.Size(780, 570)
        Me.Name = "ClientRecordForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
