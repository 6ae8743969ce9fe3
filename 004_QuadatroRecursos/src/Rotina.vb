' The state of a routine of the menu table (ctlb_menu.k_ate) that ReportForm6 lists: only the
' member the screen names; no value is shown by the code.
Partial Friend NotInheritable Class Rotina
    Public Enum Status
        Ativa
    End Enum
End Class
