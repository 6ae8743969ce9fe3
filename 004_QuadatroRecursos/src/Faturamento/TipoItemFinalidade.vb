Namespace Faturamento

    Public Enum TipoItemFinalidade
        ''' <summary>
        ''' Members after 0 number consecutively, so Servico is 9; inserting one renumbers later
        ''' members.
        ''' </summary>
        ItemRevenda = 0
        MateriaPrima
        Embalagem
        ProdutoEmProcesso
        ProdutoAcabado
        SubProduto
        ProdutoIntermediario
        MaterialUsoConsumo
        Imobilizado
        Servico
        OutrosInsumos
        Outros = 99
        ' Names ProductForm uses: a service item, labour (also a service).
        Prestacao_de_Servico = Servico
        Mao_de_Obra = Servico
    End Enum


End Namespace
