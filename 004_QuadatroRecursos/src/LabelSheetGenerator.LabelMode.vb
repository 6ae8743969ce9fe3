Partial Public NotInheritable Class LabelSheetGenerator

    ''' <summary>
    ''' How GenerateLabels fills the quantity (PerPackage: one label per package; NoQuantity: no
    ''' quantity). SearchForm4 names the modes it passes Standard/Small/Large; nothing in the code
    ''' joins those to the generator's names, so Small/Large print as Standard.
    ''' </summary>
    Public Enum LabelMode
        Standard = 0
        Small = 1
        Large = 2
        PerPackage = 3
        NoQuantity = 4
    End Enum

End Class
