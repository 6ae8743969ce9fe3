Namespace Visual

    ''' <summary>
    ''' O LinkLabel de Visual.WinForms (não recebe foco por Tab).
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class LinkLabel
        Inherits Visual.WinForms.LinkLabel
    End Class

End Namespace
