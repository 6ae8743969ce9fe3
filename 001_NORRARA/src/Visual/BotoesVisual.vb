Namespace Visual

    ''' <summary>
    ''' O ButtonConsultar de Visual.WinForms.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class ButtonConsultar
        Inherits Visual.WinForms.ButtonConsultar
    End Class

    ''' <summary>
    ''' O ButtonBloquear de Visual.WinForms.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class ButtonBloquear
        Inherits Visual.WinForms.ButtonBloquear
    End Class

    ''' <summary>
    ''' O ButtonCancelar de Visual.WinForms.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class ButtonCancelar
        Inherits Visual.WinForms.ButtonCancelar
    End Class

    ''' <summary>
    ''' Botão de confirmação: o ButtonOk.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class ButtonConfirma
        Inherits ButtonOk
    End Class

    ''' <summary>
    ''' Painel de informação: o PainelInfo de Visual.WinForms.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class InfoPanel
        Inherits Visual.WinForms.PainelInfo
    End Class

End Namespace
