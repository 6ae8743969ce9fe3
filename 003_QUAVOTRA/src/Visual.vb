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
        ' Names used by 006_My (RepVendas).
        ConsultaLimpa = NaoTem
        Atualizada = Pronta
        ConsultaDisponivel = Pronta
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
        ' Names used by 006_My (RepVendas).
        ModoTexto = Texto
        ModoPDF = [PDF]
        miRelatorio = Texto
        Diretamente = 100
        Perguntar = 101
        CancelarImpressao = 102
    End Enum

    Public Enum TiposSaida
        Tela = 0
        Impressora
        ' Names used by 006_My (RepVendas).
        tsTela = Tela
        tsDialogo = Impressora
        Printer = Impressora
        Folder = 100
    End Enum

#End Region

End Class

#End Region
