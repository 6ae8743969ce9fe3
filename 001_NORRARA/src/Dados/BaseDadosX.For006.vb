' Added for 006_My (RepVendas): the names under which that program reads log kinds and record moves.
Namespace Dados
    Partial Public NotInheritable Class BaseDadosX

        ''' <summary>Log kinds under the name 006 uses (same values as TiposLog).</summary>
        Public Enum TiposLogEventos
            Gravar = TiposLog.Gravar
            Excluir = TiposLog.Excluir
            Outros = TiposLog.Outros
            Backup = TiposLog.Backup
            Seguranca = TiposLog.Seguranca
            Config = TiposLog.Config
            Warning = TiposLog.Outros
        End Enum

        ''' <summary>Record moves under the names 006 uses (same values as TiposMov).</summary>
        Public Enum MovimentosTabelas
            Primeiro = TiposMov.Primeiro
            Anterior = TiposMov.Anterior
            Proximo = TiposMov.Proximo
            Ultimo = TiposMov.Ultimo
            tcSelecionarPrimeiro = TiposMov.Primeiro
            tcSelecionarAnterior = TiposMov.Anterior
            tcSelecionarProximo = TiposMov.Proximo
            tcSelecionarUltimo = TiposMov.Ultimo
        End Enum
    End Class
End Namespace
