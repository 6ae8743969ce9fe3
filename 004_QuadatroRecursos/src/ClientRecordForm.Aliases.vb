' Names RecordSearchForm2 uses for ClientRecordForm's boxes.
Partial Public NotInheritable Class ClientRecordForm

    ' Filled when the customer's flag (1275731182) is not 1: the box SaveRecord pairs with SearchFilterBox in that case.
    Friend ReadOnly Property SelectionCodeBox() As NORRARA.Visual.TextBox
        Get
            Return FilterCodeText
        End Get
    End Property

    ' Filled from the lookup #1276646232, the lookup that fills LinkNameText.
    Friend ReadOnly Property ReferenceBox() As System.Windows.Forms.TextBox
        Get
            Return LinkNameText
        End Get
    End Property

    ' The operation (field 1276824784), loaded into DetailStatusList.
    Friend ReadOnly Property OperationCombo() As System.Windows.Forms.ComboBox
        Get
            Return DetailStatusList
        End Get
    End Property

    ' Shown when the creditor code's record (1275732586) exists, as DetailNotesBox is.
    Friend ReadOnly Property ExtraValueBox() As NORRARA.Visual.TextBox
        Get
            Return DetailNotesBox
        End Get
    End Property

End Class
