' Lists the user restrictions as numbered values.
Namespace Config

    Public Enum RestricoesUsuarios
        ''' <summary>
        ''' Later members count up from zero, so inserting or reordering shifts their values.
        ''' </summary>
        BaixarTitulos = 0
        AcessoFolha
        AlterarRepresentante
        AlterarComissao
        AcessoFinanceiro
        AcertoEstoque
        AlterarTributacao
        FaturamentoAvancado
        AlterarPedido
    End Enum

End Namespace
