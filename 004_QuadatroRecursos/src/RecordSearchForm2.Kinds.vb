' Enums RecordSearchForm2 names and no file declares.
Partial Public NotInheritable Class RecordSearchForm2

    ''' <summary>List mode read from ModeCombo (GetListMode: 1 = batch include, 2 = batch edit, otherwise individual).</summary>
    Private Enum ListMode
        Individual = 0
        BatchInclude = 1
        BatchEdit = 2
    End Enum

    ''' <summary>What ShowView shows: nothing selected, the edit panel, or the result list.</summary>
    Private Enum ViewState
        NoSelection = 0
        Editing = 1
        Results = 2
    End Enum

End Class
