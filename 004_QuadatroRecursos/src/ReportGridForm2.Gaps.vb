' ReportGridForm2: the names its pieces use for the form's controls. The pieces come from
' versions of the screen that reached the controls through accessor functions (GetX) or under other
' field names; each name below hands on to the control the designer builds (or, where none does,
' to the control declared at the end of ReportGridForm2.Designer.vb).
Partial Public NotInheritable Class ReportGridForm2

    ''' <summary>The state names ReportGridForm2.Closing/.Filters pass to SetViewState: None is the state of that
    ''' name; All has a value of its own (SetViewState then shows the pages and all their buttons).</summary>
    Public Enum RefreshKind
        [None] = FormStateHelpers.DialogAction.None
        All = 6
    End Enum

    ' Same name as the designer's control.
    Public Function GetGridDetails() As NORRARA.Visual.FlexGrid
        Return GridDetails
    End Function
    Public Function GetGridSummary() As NORRARA.Visual.FlexGrid
        Return GridSummary
    End Function
    Public Function GetTextBoxCode() As NORRARA.Visual.TextBox
        Return TextBoxCode
    End Function
    Public Function GetTextBoxNotes() As System.Windows.Forms.TextBox
        Return TextBoxNotes
    End Function
    Public Function GetCheckBoxActive() As NORRARA.Visual.CheckBox
        Return CheckBoxActive
    End Function

    ' Controls declared with the designer's controls (no designer builds another of that name).
    Public Function GetGridEntries() As NORRARA.Visual.FlexGrid
        Return GridEntries
    End Function
    Public Function GetGridReport() As NORRARA.Visual.FlexGrid
        Return GridReport
    End Function
    Public Function GetLabelTotal() As System.Windows.Forms.Label
        Return LabelTotal
    End Function
    Public Function GetPanelTotals() As System.Windows.Forms.Panel
        Return PanelTotals
    End Function
    Public Function GetCheckSimulatePayment() As NORRARA.Visual.CheckBox
        Return CheckSimulatePayment
    End Function
    Public Function GetCheckSplitEntries() As NORRARA.Visual.CheckBox
        Return CheckSplitEntries
    End Function
    Public Function GetCheckCompactColumns() As NORRARA.Visual.CheckBox
        Return CheckCompactColumns
    End Function

    ' The settings this screen and QueryForm8 hand each other (ReportGridForm2.Selection copies each grid1_*
    ' control into one of QueryForm8's; QueryForm8 copies the same ones back through these names;
    ' ReportGridForm2.LoadData passes them in the places QueryForm8 passes its own).
    Public Function GetShowDetailsCheck() As NORRARA.Visual.CheckBox
        Return grid1_chk_Faturamento
    End Function
    Public Function GetCheckPending() As NORRARA.Visual.CheckBox
        Return grid1_chk_Faturamento
    End Function
    Public Function GetReferenceDatePicker() As System.Windows.Forms.DateTimePicker
        Return grid1_dtp_Data
    End Function
    Public Function GetDatePending() As System.Windows.Forms.DateTimePicker
        Return grid1_dtp_Data
    End Function
    Public Function GetActiveOnlyCheck() As NORRARA.Visual.CheckBox
        Return grid1_chk_TrazerMaterialConsumo
    End Function
    Public Function GetCheckIncludeAll() As NORRARA.Visual.CheckBox
        Return grid1_chk_TrazerMaterialConsumo
    End Function
    Public Function GetIncludeCheckBox() As NORRARA.Visual.CheckBox
        Return grid1_chk_GerarDiferenciado
    End Function
    Public Function GetCheckNegativeCodes() As NORRARA.Visual.CheckBox
        Return grid1_chk_GerarDiferenciado
    End Function
    Public Function GetSelectAllCheckBox() As NORRARA.Visual.CheckBox
        Return grid1_chk_SugerirSomenteComSaldoFornecedor
    End Function
    Public Function GetCheckMonetary() As NORRARA.Visual.CheckBox
        Return grid1_chk_SugerirSomenteComSaldoFornecedor
    End Function
    Public Function GetActiveCheckBox() As NORRARA.Visual.CheckBox
        Return grid1_chk_Reposicao
    End Function
    Public Function GetExportCheck() As NORRARA.Visual.CheckBox
        Return grid1_chk_TrazerBonificacao
    End Function

    ' Other names of the designer's controls.
    Private ReadOnly Property saveButton As NORRARA.Visual.ButtonGravar
        Get
            Return ButtonSave
        End Get
    End Property
    Private ReadOnly Property TabPageMovements As System.Windows.Forms.TabPage
        Get
            Return tbpDetalhesItem
        End Get
    End Property
    Private ReadOnly Property TabPageReturns As System.Windows.Forms.TabPage
        Get
            Return tbphistoricos
        End Get
    End Property
    Private ReadOnly Property ButtonPrint As NORRARA.Visual.ButtonImprimir
        Get
            Return btnImprimir
        End Get
    End Property
    Private ReadOnly Property GridExtra As NORRARA.Visual.FlexGrid
        Get
            Return fgHistoricosNavegacao
        End Get
    End Property
    Private ReadOnly Property ControlButtons As NORRARA.Visual.ButtonVisImpressao
        Get
            Return btnVisImpresao
        End Get
    End Property
    Private ReadOnly Property ControlButtons2 As NORRARA.Visual.ButtonImprimir
        Get
            Return btnImprimir
        End Get
    End Property
    Private ReadOnly Property ComboPeriod As System.Windows.Forms.ComboBox
        Get
            Return ComboBoxPeriod
        End Get
    End Property
    Private ReadOnly Property DateFilterCheckBox As NORRARA.Visual.CheckBox
        Get
            Return CheckBoxDateFilter
        End Get
    End Property
End Class
