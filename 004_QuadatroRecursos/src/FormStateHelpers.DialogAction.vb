Partial Module FormStateHelpers

    ''' <summary>
    ''' State a screen shows (ReportGridForm2.SetViewState): None hides the pages and shows the
    ''' message panel, Cancel hides both, any other state shows the pages and their buttons.
    ''' Members are the ones the code names; values sequential (the code shows none).
    ''' </summary>
    Public Enum DialogAction
        [None] = 0
        [Cancel] = 1
        [Clear] = 2
        [Busy] = 3
        [Ready] = 4
        [Refresh] = 5
    End Enum

End Module
