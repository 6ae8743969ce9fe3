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
        ' Names other versions of the programs use: 1 nothing found, 2 data found, 3 searching.
        NaoConsultada = NaoTem
        Falha = Desatualizada
        Concluido = Pronta
        Consultada = Pronta
        cnDadosAtualizados = Pronta
        Procurando = Processando
        cnRealizandoConsulta = Processando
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
        ' Graphic printing, and the name other versions use for no printing (dialog cancelled).
        Grafico = 4
        Cancelado = Nenhum
    End Enum

    Public Enum TiposSaida
        Tela = 0
        Impressora
    End Enum

#End Region

End Class

#End Region
