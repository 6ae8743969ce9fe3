Imports System.Security.Permissions

#Region " Namespace: Visual "

<System.Security.SecuritySafeCritical()> _
Public NotInheritable Class Visual

#Region " Enumeradores "

    Public Enum SituacaoConsultas
        NaoTem = 0
        Desatualizada
        Pronta
        Processando
    End Enum

    ''' <summary>
    ''' Nenhum is -1 so that Texto starts at 0; HTML, PDF and XLS follow as 1, 2 and 3.
    ''' </summary>
    Public Enum ModosImpressao
        Nenhum = -1
        Texto = 0
        [HTML]
        [PDF]
        XLS
    End Enum

    Public Enum TiposSaida
        Tela = 0
        Impressora
    End Enum

#End Region

End Class

#End Region
