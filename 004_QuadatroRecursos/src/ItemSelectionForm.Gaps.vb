' Boxes RecordMaintenanceForm3 fills on ItemSelectionForm when it imports the selected items
' (ImportSelectedItems) and that no ItemSelectionForm file declares under any name found: the type
' their use shows, made here (not placed on the form).
Partial Public NotInheritable Class ItemSelectionForm

    Friend WithEvents FileNameBox As New System.Windows.Forms.TextBox
    Friend WithEvents SelectorCombo As New System.Windows.Forms.ComboBox
    Friend WithEvents SearchNameBox As New System.Windows.Forms.TextBox
    Friend WithEvents SearchValueBox As New System.Windows.Forms.TextBox

End Class
