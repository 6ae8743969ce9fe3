''' <summary>
''' Other names under which the report and query screens reach the session: the progress
''' popup (ProgressOverlay = ProgressPopup), the open database whose SQL markers they read
''' (CriteriaProvider = GetDatabase) and the name of the icon QueryForm22 loads (par_Form: nothing
''' in the program sets it, so the form gets the blank icon).
''' </summary>
Partial Friend Module AppSession

    Public ReadOnly Property ProgressOverlay As NORRARA.Visual.PopUpProgress
        Get
            Return ProgressPopup
        End Get
    End Property

    Public Function CriteriaProvider() As NORRARA.Dados.BaseDadosX
        Return GetDatabase
    End Function

    Public par_Form As String = String.Empty

End Module
