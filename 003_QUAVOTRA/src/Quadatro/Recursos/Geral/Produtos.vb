' Defines the numeric codes for product types and product origins and their Portuguese labels.
' Each RetornaColecao method builds "code = description" strings by calling the matching Descreve
' method for a hand-written, fixed set of members. A member not listed in a collection method
' never appears in its list, even if its Descreve method knows it.
Imports NORRARA.Texto

Namespace Quadatro.Recursos.Geral

    <Security.SecuritySafeCritical()> _
    Public NotInheritable Class Produtos

        ''' <summary>
        ''' Stored as Short. Normal has the same value as Produto, so the two cannot be told apart
        ''' at run time, and both are described as "Produto".
        ''' </summary>
        Public Enum TiposProdutos As Short
            'Modificar a função “RetornaColecaoTiposProdutos” abaixo, e “DescreveTipoProduto” também...
            Servico = 0
            Produto = 1
            ServicoTerceiros = 2
            Sucata = 3
            Material = 4
            Imobilizado = 5
            ' Name other versions use for an ordinary product.
            Normal = Produto

        End Enum

        ''' <summary>
        ''' Nacional equals OrigemNacional (0), so both reach the same description.
        ''' </summary>
        Public Enum OrigensProdutos As Short
            'Modificar a função “RetornaColecaoOrigensProdutos” abaixo, e “DescreveOrigemProduto” também...
            OrigemNacional = 0
            OrigemImportado = 1
            OrigemImportadoMercadoInterno = 2
            ' Name other versions use for a national origin.
            Nacional = OrigemNacional
        End Enum

        ''' <summary>
        ''' Concatenating a Short with a string yields its digits, so the first entry is "0 =
        ''' Serviço Para a Cliente". Entries follow ascending code order, and Normal is not listed
        ''' separately.
        ''' </summary>
        Public Shared Function RetornaColecaoTiposProdutos() As List(Of String)
            Dim vProdutosTiposColList As New List(Of String)

            vProdutosTiposColList.Add(TiposProdutos.Servico & " = " & DescreveTipoProduto(TiposProdutos.Servico))
            vProdutosTiposColList.Add(TiposProdutos.Produto & " = " & DescreveTipoProduto(TiposProdutos.Produto))
            vProdutosTiposColList.Add(TiposProdutos.ServicoTerceiros & " = " & DescreveTipoProduto(TiposProdutos.ServicoTerceiros))
            vProdutosTiposColList.Add(TiposProdutos.Sucata & " = " & DescreveTipoProduto(TiposProdutos.Sucata))
            vProdutosTiposColList.Add(TiposProdutos.Material & " = " & DescreveTipoProduto(TiposProdutos.Material))
            vProdutosTiposColList.Add(TiposProdutos.Imobilizado & " = " & DescreveTipoProduto(TiposProdutos.Imobilizado))

            Return vProdutosTiposColList
        End Function

        ''' <summary>
        ''' Builds three entries, e.g. "1 = Estrangeira - Importação Direta, exceto a indicada no 5
        ''' deste grupo...".
        ''' </summary>
        Public Shared Function RetornaColecaoOrigensProdutos() As List(Of String)
            Dim vProdutosOrigensColList As New List(Of String)
            vProdutosOrigensColList.Add(OrigensProdutos.OrigemNacional & " = " & DescreveOrigemProduto(OrigensProdutos.OrigemNacional))
            vProdutosOrigensColList.Add(OrigensProdutos.OrigemImportado & " = " & DescreveOrigemProduto(OrigensProdutos.OrigemImportado))
            vProdutosOrigensColList.Add(OrigensProdutos.OrigemImportadoMercadoInterno & " = " & DescreveOrigemProduto(OrigensProdutos.OrigemImportadoMercadoInterno))
            Return vProdutosOrigensColList
        End Function

        ''' <summary>
        ''' Each value matches exactly one Case, so the order of the Cases does not affect the
        ''' result.
        ''' </summary>
        Public Shared Function DescreveTipoProduto(ByVal vTipo As TiposProdutos) As String
            Select Case vTipo
                Case TiposProdutos.Imobilizado : Return "Imobilizado"
                Case TiposProdutos.Material : Return "Material"
                Case TiposProdutos.Sucata : Return "Sucata/Mercadoria"
                Case TiposProdutos.Produto : Return "Produto"
                Case TiposProdutos.Servico : Return "Serviço Para a Cliente"
                Case TiposProdutos.ServicoTerceiros : Return "Serviço de Terceiros para a Empresa Exemplo"
                ' Reached by any Short outside the enum.
                Case Else : Return "*Não informado*"
            End Select
        End Function

        ''' <summary>
        ''' Case Else covers OrigemNacional, its alias Nacional and any out-of-range value. An
        ''' unknown origin is therefore described as "Nacional...", unlike DescreveTipoProduto,
        ''' which returns "*Não informado*".
        ''' </summary>
        Public Shared Function DescreveOrigemProduto(ByVal vOrigem As OrigensProdutos) As String
            Select Case vOrigem
                Case OrigensProdutos.OrigemImportado : Return "Estrangeira - Importação Direta, exceto a indicada no 5 deste grupo..."
                Case OrigensProdutos.OrigemImportadoMercadoInterno : Return "Estrangeira - Adquirida no Mercado Interno, exceto a indicada no 5 deste grupo..."
                Case Else : Return "Nacional..."
            End Select
        End Function

    End Class

End Namespace
