' Registers the database schema of one Quadatro edition by appending table and view descriptions
' to the class-level lists listaTabelas and listaViews. Each edition has its own private method,
' and each method compares VersaoQuadatro with its edition and returns before adding anything on a
' mismatch, so calling both leaves the lists holding one edition's schema. A table is an
' InfoTabela filled in a With block with a name, a description, and fields and index entries
' turned into their stored form by InfoTabela.CamposPorArray and IndicesPorArray. A view is an
' InfoView whose Sql text is assembled line by line with vbNewLine. Entries are appended in source
' order, so the sequence of Add calls fixes each entry's position in its list.
Imports NORRARA.Dados.ITabelas


Namespace Core

Partial Public NotInheritable Class TabelasQuadatro


#Region "Oblano"

    ''' <summary>
    ''' Adds the Oblano edition's tables and views to listaTabelas and listaViews. When
    ''' VersaoQuadatro is any other edition it returns without adding anything, so calling both this
    ''' and ObterTabelasDratevik() registers the schema of one edition only.
    ''' </summary>
    Private Sub ObterTabelasOblano()

        ' The comparison must stay ahead of every Add call: the lists are shared class state, so
        ' anything appended above this Return would also be registered when another edition is
        ' active.
        If VersaoQuadatro <> NORRARA.Licencas.Lorrania.VersoesQuadatro.Oblano Then
            Return
        End If

        ' pedido
        Dim pedido As New InfoTabela
        With pedido
            .Nome = "pedido"
            .Descricao = "Produtos do pedido."

            ' The field list is built from FC_ constants, so renaming a constant changes every
            ' table that uses it at once.
            .Campos = InfoTabela.CamposPorArray({FC_idloja, FC_cadastro, FC_idcliente, FC_total_bruto,
                                                 FC_desconto, FC_total_liqui, FC_situacao_pg, FC_situacao_mn,
                                                 FC_qtd_produtos, FC_condicao_pg, FC_exibir})

            ' The index reuses FC_idcliente, the same constant given among the fields, so the
            ' indexed name and the field name cannot diverge.
            .Indices = InfoTabela.IndicesPorArray({FC_idcliente})
        End With
        listaTabelas.Add(pedido)

        ' carrinho
        Dim carrinho As New InfoTabela
        With carrinho
            .Nome = "carrinho"
            .Descricao = "Carrinhos do cliente web."

            ' carrinho shares FC_idcliente and FC_cadastro with pedido, so a change to either
            ' constant alters both tables.
            .Campos = InfoTabela.CamposPorArray({FC_idcliente, FC_cadastro, FC_aprovado, FC_enviado, FC_retorno, FC_excluir})

            .Indices = InfoTabela.IndicesPorArray({FC_idcliente})
        End With
        listaTabelas.Add(carrinho)

        ' Added between carrinho and cotacao_add; moving or removing this Add shifts the positions
        ' of every later table in listaTabelas.
        Dim tabela3 As New InfoTabela
        With tabela3
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", "", "", "",
                                                 "", "", "", "", "", "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela3)

        Dim tabela4 As New InfoTabela
        With tabela4
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela4)

        ' cotacao_add
        Dim cotacao_add As New InfoTabela
        With cotacao_add
            .Nome = "cotacao_add"
            .Descricao = "Produtos adicionados no carrinho."

            .Campos = InfoTabela.CamposPorArray({FC_idcarrinho, FC_observacao})

            ' The index is a literal semicolon-separated string rather than FC_ constants, and it
            ' names carrinho while the field is FC_idcarrinho, so renaming a field constant does
            ' not update this entry; it has to be edited by hand.
            .Indices = InfoTabela.IndicesPorArray({"carrinho;observacao"})
            ' pedido_nota and pedido_cupom below set the same hidden flag, and no other table in
            ' this method does.
            .TabelaOculta = True
        End With
        listaTabelas.Add(cotacao_add)

        ' pedido_nota
        Dim pedido_nota As New InfoTabela
        With pedido_nota
            .Nome = "pedido_nota"
            .Descricao = "Produtos do pedido da nota."

            .Campos = InfoTabela.CamposPorArray({FC_idnota, FC_lancamento})

            ' Same literal index form as cotacao_add: one string joining nota and lancamento with
            ' a semicolon, while the field itself comes from FC_idnota.
            .Indices = InfoTabela.IndicesPorArray({"nota;lancamento"})
            .TabelaOculta = True
        End With
        listaTabelas.Add(pedido_nota)

        ' pedido_cupom
        Dim pedido_cupom As New InfoTabela
        With pedido_cupom
            .Nome = "pedido_cupom"
            .Descricao = "Produtos do pedido do cupom."

            ' Mirrors pedido_nota with cupom in place of nota, both in the field constant and in
            ' the literal index string, so a change to one pattern usually belongs in both.
            .Campos = InfoTabela.CamposPorArray({FC_idcupom, FC_lancamento})

            .Indices = InfoTabela.IndicesPorArray({"cupom;lancamento"})
            .TabelaOculta = True
        End With
        listaTabelas.Add(pedido_cupom)

        Dim tabela8 As New InfoTabela
        With tabela8
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela8)

        Dim tabela9 As New InfoTabela
        With tabela9
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", "", "", "",
                                                 "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela9)

        Dim tabela10 As New InfoTabela
        With tabela10
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela10)

        ' entrada
        Dim entrada As New InfoTabela
        With entrada
            .Nome = "entrada"
            .Descricao = "Parcelas de entrada."

            ' entrada is defined identically in ObterTabelasDratevik(). A change to its fields or index has to be
            ' made in both places, or the two editions' schemas drift apart.
            .Campos = InfoTabela.CamposPorArray({FC_idloja, FC_cadastro, FC_origem_nt, FC_valor, FC_cobrado})

            .Indices = InfoTabela.IndicesPorArray({FC_origem_nt})
        End With
        listaTabelas.Add(entrada)

        Dim tabela12 As New InfoTabela
        With tabela12
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela12)

        Dim tabela13 As New InfoTabela
        With tabela13
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", "", "", "",
                                                 "", "", "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela13)

        Dim tabela14 As New InfoTabela
        With tabela14
            .Nome = ""
            .Descricao = ""

            ' This table carries 22 field entries and 6 index entries; it is the only table in
            ' this method with more than one index entry.
            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", "", "", "",
                                                 "", "", "", "", "", "", "", "",
                                                 "", "", "", "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({"", "", "", "", "", ""})
        End With
        listaTabelas.Add(tabela14)

        Dim tabela15 As New InfoTabela
        With tabela15
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", "", "", "",
                                                 "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela15)

        Dim tabela16 As New InfoTabela
        With tabela16
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela16)

        Dim tabela17 As New InfoTabela
        With tabela17
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", "", "", "",
                                                 "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela17)

        'view do pedido
        Dim vPedido As New InfoView
        With vPedido
            .Nome = "vpedido"
            .Descricao = "pedidos"

            ' vpedido reads v_pedido_et, which is added to listaViews two entries later in this
            ' method, and v_pedido_web.
            Dim sql As String = ""

            ' todos
            sql &= "select *" & vbNewLine
            sql &= "from v_pedido_et" & vbNewLine
            ' Appends a blank line only; it does not change the query.
            sql &= "" & vbNewLine

            ' incluir os produtos do carrinho dos clientes web ainda nao exportados
            sql &= "union all" & vbNewLine
            sql &= "select *" & vbNewLine
            sql &= "from v_pedido_web" & vbNewLine
            ' The where clause belongs to the second select only, so rows coming from v_pedido_et
            ' are never filtered by excluir.
            sql &= "where excluir='f'"

            ' The last appended line has no line break of its own, so one is added here and the
            ' stored text ends with a newline.
            .Sql = sql & vbNewLine

        End With
        listaViews.Add(vPedido)

        Dim view2 As New InfoView
        With view2
            .Nome = ""
            .Descricao = ""

            Dim def As String = ""

            .Sql = "" & def & "" & def & "" & def & "" & def & "" & def & "" & def & "" & def & "" & def & "" & def & ""

        End With
        listaViews.Add(view2)

        'view do pedido ET
        Dim v_pedido_et As New InfoView
        With v_pedido_et
            .Nome = "v_pedido_et"
            .Descricao = "Pedidos do erp."

            Dim sql As String = ""

            ' produtos do pedido
            sql &= "select" & vbNewLine
            ' Each column is aliased to its own name, so the view's columns keep pedido's names;
            ' twelve columns are selected in this order, and the union in vpedido depends on
            ' v_pedido_web producing twelve columns in matching positions.
            sql &= "pedido.lancamento as lancamento," & vbNewLine
            sql &= "pedido.codigo as codigo," & vbNewLine
            sql &= "pedido.quant as quant," & vbNewLine
            sql &= "pedido.entrega as entrega," & vbNewLine
            sql &= "pedido.valor as valor," & vbNewLine
            sql &= "pedido.val_tot as val_tot," & vbNewLine
            sql &= "pedido.desconto as desconto,    " & vbNewLine
            sql &= "pedido.enviado as enviado," & vbNewLine
            sql &= "pedido.idproduto as idproduto," & vbNewLine
            sql &= "pedido.rec_unid as rec_unid," & vbNewLine
            sql &= "pedido.rec_tot as rec_tot," & vbNewLine
            ' The last column has no trailing comma; a column added after it needs a comma
            ' appended to this line.
            sql &= "pedido.ve_fatura as ve_fatura" & vbNewLine
            sql &= "from" & vbNewLine
            sql &= "pedido" & vbNewLine

            ' Unlike vpedido, no extra line break is appended; the text already ends with the one
            ' after the table name.
            .Sql = sql

        End With
        ' Added after vpedido, the view that selects from it.
        listaViews.Add(v_pedido_et)

    End Sub

#End Region


#Region "Dratevik"


    ''' <summary>
    ''' Adds the Dratevik edition's tables and views. It returns at once for any other VersaoQuadatro
    ''' value.
    ''' </summary>
    Private Sub ObterTabelasDratevik()

        ' Same rule as the Oblano guard: nothing may be registered above this check.
        If VersaoQuadatro <> NORRARA.Licencas.Lorrania.VersoesQuadatro.Dratevik Then
            Return
        End If


        ' The Dratevik lists are filled with their own InfoTabela instances; none is shared with
        ' the Oblano method, so each edition's entries are separate objects.
        Dim tabela1 As New InfoTabela
        With tabela1
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", "", "", "",
                                                 "", "", "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({"", ""})
        End With
        listaTabelas.Add(tabela1)

        Dim tabela2 As New InfoTabela
        With tabela2
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela2)

        Dim tabela3 As New InfoTabela
        With tabela3
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela3)

        Dim tabela4 As New InfoTabela
        With tabela4
            .Nome = ""
            .Descricao = ""

            ' This table carries 62 field entries and 10 index entries, the largest definition in
            ' this file.
            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", "", "", "",
                                                 "", "", "", "", "", "", "", "",
                                                 "", "", "", "", "", "", "", "",
                                                 "", "", "", "", "", "", "", "",
                                                 "", "", "", "", "", "", "", "",
                                                 "", "", "", "", "", "", "", "",
                                                 "", "", "", "", "", "", "", "",
                                                 "", "", "", "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({"", "", "", "", "", "", "", "",
                                                   "", ""})
        End With
        listaTabelas.Add(tabela4)

        Dim tabela5 As New InfoTabela
        With tabela5
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela5)

        Dim tabela6 As New InfoTabela
        With tabela6
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", "", "", "",
                                                 "", "", "", "", "", "", "", "",
                                                 "", "", "", "", "", "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela6)

        ' entrada
        Dim entrada As New InfoTabela
        With entrada
            .Nome = "entrada"
            .Descricao = "Parcelas de entrada."

            ' Must match the entrada definition in ObterTabelasOblano() field for field. Both use FC_origem_nt as
            ' the only index.
            .Campos = InfoTabela.CamposPorArray({FC_idloja, FC_cadastro, FC_origem_nt, FC_valor, FC_cobrado})

            .Indices = InfoTabela.IndicesPorArray({FC_origem_nt})
        End With
        ' Here entrada follows six tables, whereas in the Oblano method it follows ten, so its
        ' position in listaTabelas differs between editions even though its definition is the
        ' same.
        listaTabelas.Add(entrada)

        Dim tabela8 As New InfoTabela
        With tabela8
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela8)

        Dim tabela9 As New InfoTabela
        With tabela9
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela9)

        ' This view is registered between tables; it goes to listaViews, so it does not shift any
        ' position in listaTabelas.
        Dim view1 As New InfoView
        With view1
            .Nome = ""
            .Descricao = ""
            .Sql = ""
        End With
        listaViews.Add(view1)

        Dim tabela10 As New InfoTabela
        With tabela10
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela10)

        Dim tabela11 As New InfoTabela
        With tabela11
            .Nome = ""
            .Descricao = ""

            .Campos = InfoTabela.CamposPorArray({"", "", "", "", "", ""})

            .Indices = InfoTabela.IndicesPorArray({""})
        End With
        listaTabelas.Add(tabela11)

        ' notas_item
        Dim notas_item As New InfoView
        ' notas_item is an InfoView, not a table, so it is added to listaViews.
        With notas_item
            .Nome = "notas_item"
            .Descricao = "Notas fiscais dos itens."


            Dim sql As String = ""

            sql &= "select" & vbNewLine
            sql &= "produtos_nt.codigo as codigo," & vbNewLine
            sql &= "produtos_nt.nome as nome," & vbNewLine
            sql &= "cliente.codigo as cliente," & vbNewLine
            sql &= "nota.cadastro as cadastro," & vbNewLine
            sql &= "nota.chave as chave," & vbNewLine
            sql &= "nota.modelo as modelo," & vbNewLine
            sql &= "nota.serie as serie," & vbNewLine
            sql &= "nota.numero as numero," & vbNewLine
            sql &= "produtos_nt.qtd as qtd," & vbNewLine
            ' val_tot is computed rather than read from a column: val_unit 2.50 and qtd 4 give
            ' 10.00. It is the gross amount; the discount is exposed separately as desc_tot, and
            ' val_liq comes straight from produtos_nt.
            sql &= "produtos_nt.val_unit*produtos_nt.qtd as val_tot," & vbNewLine
            sql &= "produtos_nt.desconto as desc_tot," & vbNewLine
            sql &= "produtos_nt.val_liq as val_liq" & vbNewLine
            sql &= "from" & vbNewLine
            ' All joins are left joins starting from nota, so a nota with no produtos_nt rows
            ' still yields one row with qtd, val_tot and the other item columns null, and a nota
            ' whose idcliente matches no cliente row gets a null cliente column.
            sql &= "nota left join produtos_nt on (nota.codigo=produtos_nt.idnota)" & vbNewLine
            sql &= "     left join produto as produto on (produtos_nt.idproduto=produto.codigo)" & vbNewLine
            sql &= "     left join cliente as cliente on(nota.idcliente=cliente.codigo)" & vbNewLine

            ' No extra line break is appended; the text already ends with the break after the last
            ' join.
            .Sql = sql

        End With
        listaViews.Add(notas_item)

        'view do pedido
        Dim vPedido As New InfoView
        ' Same definition as vpedido in ObterTabelasOblano(), except that a line break follows the filter here.
        ' The same union column rules apply to both.
        With vPedido
            .Nome = "vpedido"
            .Descricao = "pedidos"


            Dim sql As String = ""

            ' todos
            sql &= "select *" & vbNewLine
            sql &= "from v_pedido_et" & vbNewLine
            sql &= "" & vbNewLine
            sql &= "union all" & vbNewLine
            sql &= "select *" & vbNewLine
            sql &= "from v_pedido_web" & vbNewLine
            sql &= "where excluir='f'" & vbNewLine

            .Sql = sql & vbNewLine

        End With
        listaViews.Add(vPedido)

        Dim view4 As New InfoView
        With view4
            .Nome = ""
            .Descricao = ""
            .Sql = ""
        End With
        listaViews.Add(view4)

        Dim view5 As New InfoView
        With view5
            .Nome = ""
            .Descricao = ""
            .Sql = ""
        End With
        listaViews.Add(view5)

    End Sub


#End Region

End Class

End Namespace
