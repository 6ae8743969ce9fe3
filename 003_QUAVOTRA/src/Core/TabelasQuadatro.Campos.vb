' Nomes das colunas e da tabela de operações de caixa (QUAVOTRA.SC.Quadatro.Base.C), as origens das
' operações e os nomes de campos das tabelas da edição Oblano (FC_*): cada nome diz o valor.
Namespace SC.Quadatro.Base

    Public Module C
        Public Const TOperacao As String = "operacao"
        Public Const NCod As String = "cod"
        Public Const NTipo As String = "tipo"
        Public Const NOrigem As String = "origem"
        Public Const NDescricao As String = "descricao"

        ' Tipo e origem gravados nas operações de caixa.
        Public Const OrigemCaixaTotal As Integer = 1
        Public Const OrigemDependenteOuManual As Integer = 1
    End Module

    ''' <summary>Delimitadores dos textos literais nas instruções SQL.</summary>
    Public NotInheritable Class CData
        Public Const N As String = "'"
        Public Const NF As String = "'"
    End Class

End Namespace

Namespace Core

    Partial Public NotInheritable Class TabelasQuadatro
        Private Const FC_aprovado As String = "aprovado"
        Private Const FC_cadastro As String = "cadastro"
        Private Const FC_cobrado As String = "cobrado"
        Private Const FC_condicao_pg As String = "condicao_pg"
        Private Const FC_desconto As String = "desconto"
        Private Const FC_enviado As String = "enviado"
        Private Const FC_excluir As String = "excluir"
        Private Const FC_exibir As String = "exibir"
        Private Const FC_idcarrinho As String = "idcarrinho"
        Private Const FC_idcliente As String = "idcliente"
        Private Const FC_idcupom As String = "idcupom"
        Private Const FC_idloja As String = "idloja"
        Private Const FC_idnota As String = "idnota"
        Private Const FC_lancamento As String = "lancamento"
        Private Const FC_observacao As String = "observacao"
        Private Const FC_origem_nt As String = "origem_nt"
        Private Const FC_qtd_produtos As String = "qtd_produtos"
        Private Const FC_retorno As String = "retorno"
        Private Const FC_situacao_mn As String = "situacao_mn"
        Private Const FC_situacao_pg As String = "situacao_pg"
        Private Const FC_total_bruto As String = "total_bruto"
        Private Const FC_total_liqui As String = "total_liqui"
        Private Const FC_valor As String = "valor"
    End Class

End Namespace
