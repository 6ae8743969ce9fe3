' Registers the schema descriptors for tables and views related to orçamentos inside the partial
' TabelasQuadatro class. ObterTabelas builds one InfoTabela or InfoView at a time, sets its name,
' description, field list and index list, and appends it to the class-level listaTabelas or
' listaViews collections. All of this is gated on VersaoQuadatro, so below P3 neither list
' changes. Entries land in each list in the order the code adds them. The two SQL views read
' tables that are also described here, such as Orc_Item_Diagramas and Orc_Diagramas.
Namespace Core

Partial Public NotInheritable Class TabelasQuadatro


#Region "Criacao das tabelas"

  ''' <summary>
  ''' The method only appends and never clears or creates the lists. Calling it twice adds every
  ''' descriptor a second time, and both lists must already exist or the first Add throws a
  ''' NullReferenceException.
  ''' </summary>
  Private Sub ObterTabelas()

    ' The whole body sits inside this check. When VersaoQuadatro compares below P3, nothing is
    ' registered. Any value ordered at or above P3, including later versions, gets every table and
    ' view.
    If VersaoQuadatro >= NORRARA.Licencas.Lorrania.VersoesQuadatro.P3 Then

      ' One variable is reused for every table. The colon lets the declaration and the first
      ' construction share a single statement line.
      Dim tabela As NORRARA.Dados.ITabelas.InfoTabela : tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "Orc_Formas_Pagto"
        .Descricao = "Formas de pagamento do orçamento"
        ' Field names are given as a plain string array and passed to the shared CamposPorArray
        ' helper in the listed order. The idnorc_cabec column recurs in several tables below,
        ' which gives them a common column to join on.
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"idncc_formas_pagto", _
          "idnorc_cabec", _
          "idnpred_formas_pagto", _
          "idncc_parc_rec", _
          "dtbc_cc_parc_rec"})
        ' Index names are also passed as an array. Most follow the pattern I01 plus the lowercase
        ' table name, e.g. Orc_Formas_Pagto gives I01orc_formas_pagto.
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"I01orc_formas_pagto"})
      End With
      ' The descriptor is added only after the With block has filled it, so the list never holds a
      ' half-populated entry.
      listaTabelas.Add(tabela)


      ' A fresh instance is required before each With block. Reusing the previous object would
      ' rewrite the descriptor already stored in listaTabelas and add the same reference twice.
      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "Orc_Parc_Rec"
        .Descricao = "Parcelas do orçamento"
        ' idncc_parc_rec is the first field here and also appears in Orc_Formas_Pagto, so both
        ' tables share that column. Each row keeps a due date together with an expected amount and
        ' a paid amount.
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"idncc_parc_rec", _
          "idncc_int_rec", _
          "idnorc_cabec", _
          "dtbc_vencto", _
          "vlc_previsto", _
          "vlc_pago"})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"I01orc_parc_rec"})
      End With
      listaTabelas.Add(tabela)


      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "Orc_Contatos"
        .Descricao = "Contatos de Orçamento"
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"idncc_int_rec", _
          "idnorc_cabec", _
          "idnbc_pessoa", _
          "idnbc_contato"})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"I01orc_contatos"})
      End With
      listaTabelas.Add(tabela)


      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "Orc_Est_Alt"
        .Descricao = "Alterações no orcamento e estoque integrado"
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"idncc_int_rec", _
       "idnorc_cabec", _
       "idnest_amarra", _
       "dtbc_est_alt", _
       "txc_cod_opr", _
       "txc_obs"})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"I01orc_est_alt"})
      End With
      listaTabelas.Add(tabela)


      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "Orc_Diagramas"
        .Descricao = "Diagramas de Relatórios de Orcamento"
        ' idnorc_diagramas is the column bc_vw_orc_order uses to join this table under the alias
        ' exped. Renaming it means editing that SQL string as well.
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"idnorc_cabec", _
        "idnorc_diagramas", _
        "txc_Diag_Fav", _
        "txc_Diag_Dia"})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"I01orc_diagramas"})
      End With
      listaTabelas.Add(tabela)


      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "Orc_item_diagramas"
        .Descricao = "Diagramas das caixas dos orçamentos"
        ' Both views below use this table as their FROM source. Renaming Nome or the grade, linha
        ' and coluna fields requires matching edits inside both SQL strings, which the compiler
        ' cannot check.
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"idncc_int_rec", _
      "idnorc_cabec", _
      "txc_grade", _
      "txc_linha", _
      "txc_coluna", _
      "idnorc_item"})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"I01orc_item_diagramas"})
      End With
      listaTabelas.Add(tabela)


      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "Orc_Item_GTIN"
        .Descricao = "GTIN e Número de Identificação do Item"
        ' txc_tp_codigo and txc_cod_item are the same column names that bc_vc_orc_itens_diagramas
        ' returns. idnbc_prod_serv links the row to a product or service, as in
        ' prod_serv_ident_gtin further down.
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"idncc_int_rec", _
          "idnbc_prod_serv", _
          "txc_tp_codigo", _
          "txc_cod_item", _
          "idnorc_item", _
          "", _
          ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"I01orc_item_gtin"})
      End With
      listaTabelas.Add(tabela)


      ' Views use their own descriptor type and list. The reuse rule still holds: each view gets a
      ' New instance before being filled.
      Dim view As NORRARA.Dados.ITabelas.InfoView : view = New NORRARA.Dados.ITabelas.InfoView()
      With view
        .Nome = "bc_vc_orc_itens_diagramas"
        .Descricao = "View orçamento total (Caixas)"
        ' The statement is built by concatenation with underscore continuations. Fragments keep a
        ' separating space, so matx_preco_unit, and matx_valor_total, or pes.idnbc_pessoa and
        ' from, never run together. UNION, unlike UNION ALL, drops duplicate rows from the
        ' combined result. The left join keeps every Orc_Item_Diagramas row even when no bc_pessoa
        ' matches, leaving the pes columns null.
        .Sql = "Select idncc_int_rec, idnorc_cabec, txc_grade, txc_linha, txc_coluna, matx_quantidade, matx_preco_unit, " + _
              " matx_valor_total, pes.idnbc_prod_serv, requer_frs, requer_qtd, txc_tp_codigo, txc_cod_item, txc_doc_numero, pes.idnbc_pessoa " + _
              "from Orc_Item_Diagramas diagr left join bc_pessoa pes On diagr.idnorc_item = pes.idnbc_pessoa " + _
              "union Select idncc_int_rec, idnorc_cabec, txc_grade, txc_linha, txc_coluna, matx_quantidade, matx_preco_unit, " + _
              " matx_valor_total, pes.idnbc_prod_serv, requer_frs, requer_qtd, txc_tp_codigo, txc_cod_item, txc_doc_numero, pes.idnbc_pessoa " + _
              "from Orc_Item_Diagramas diagr left join bc_pessoa pes On diagr.idnorc_item = pes.idnbc_pessoa"
      End With
      listaViews.Add(view)


      view = New NORRARA.Dados.ITabelas.InfoView()
      With view
        ' Every join is a LEFT JOIN from orc_item_diagramas (alias orcamento), so each base row
        ' survives even when a related row is missing, with null related columns. Join order
        ' matters. peditem must come before pedido and servicos, and pessoa before serv_forn,
        ' because those ON clauses reference the earlier aliases.
        .Nome = "bc_vw_orc_order"
        ' Output can hold more rows than the base table. If an item has several orc_item_pedtv
        ' rows, or a person has several bc_serv_forn rows, the base row repeats once per match.
        ' For example, two supplier rows for one person yield two output rows for that item.
        .Descricao = "View de mapeamento para a integração com o Order"
        ' The WHERE clause tests only a column of the base alias. It keeps items with one fixed
        ' idnbc_prod_serv value without turning any left join into an inner join. Fragments rely
        ' on implicit line continuation after +, and each ends in a space, so exped.txc_coluna and
        ' From stay separate tokens.
        .Sql = "Select " +
    "cabec.idncc_int_rec, " +
    "exped.idnorc_diagramas, " +
    "orcamento.idnpedtv_orcamento, " +
    "orcamento.idnpedtv_equipes, " +
    "equipes.dtbc_peds_equipes, " +
    "equipes.txc_grade_ped_eqpes, " +
    "orcamento.idnpedtv_grupos, " +
    "orcamento.idnpedtv_escalas, " +
    "orcamento.idnbc_prod_serv, " +
    "servicos.idnest_catalogo, " +
    "orcamento.matx_quantidade, " +
    "orcamento.txc_comentario, " +
    "exped.dtbc_data_ped, " +
    "exped.idnbc_pessoa, " +
    "pessoa.txc_nome, " +
    "pessoa.txc_rzsoc, " +
    "servicos.idnpedtv_prod_sv_pc, " +
    "servicos.dtbc_prod_serv_pc, " +
    "orcamento.matx_preco_unit, " +
    "exped.txc_posic_recv, " +
    "orcamento.matx_valor_total, " +
    "cabec.vlc_custo_estimado, " +
    "cabec.matx_IPI_vlc, " +
    "serv_forn.txc_obs_5, " +
    "orcamento.idnorc_item, " +
    "exped.txc_grade, " +
    "exped.txc_linha, " +
    "exped.txc_coluna " +
"From [orc_item_diagramas] orcamento " +
"Left Join [orc_cabec] cabec On orcamento.idncc_int_rec = cabec.idncc_int_rec " +
"Left Join [orc_diagramas] exped On orcamento.idnorc_diagramas = exped.idnorc_diagramas " +
"Left Join [orc_item_pedtv] peditem On peditem.idnorc_item = orcamento.idnorc_item " +
"Left Join [pedtv_pedido] pedido On pedido.idnpedtv_pedido = peditem.idnpedtv_pedido " +
"Left Join [bc_pessoa] pessoa On pessoa.idnbc_pessoa = exped.idnbc_pessoa " +
"Left Join [pedtv_prod_serv_pc] servicos On servicos.idnpedtv_prod_sv_pc = peditem.idnpedtv_prod_sv_pc " +
"Left Join [pedtv_escalas] escala On orcamento.idnpedtv_escalas = escala.idnpedtv_escalas " +
"Left Join [pedtv_grupos] grupos On orcamento.idnpedtv_grupos = grupos.idnpedtv_grupos " +
"Left Join [pedtv_equipes] equipes On orcamento.idnpedtv_equipes = equipes.idnpedtv_equipes " +
"Left Join [bc_serv_forn] serv_forn On pessoa.idnbc_pessoa = serv_forn.idnbc_pessoa " +
"Where orcamento.idnbc_prod_serv = 5"
      End With
      ' listaViews is independent of listaTabelas. Interleaving view and table additions does not
      ' change the order inside either list.
      listaViews.Add(view)


      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "Equipes_x_Ped_Inscritos"
        .Descricao = "Tabela de Equipes associada ao pedido"
        ' idnpedtv_equipes, dtbc_peds_equipes and txc_grade_ped_eqpes share their names with the
        ' pedtv_equipes columns that bc_vw_orc_order reads through the alias equipes.
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"id_equipe", "idnpedtv_pedido", "idnpedtv_equipes", "dtbc_peds_equipes", "txc_grade_ped_eqpes"})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"I01equipes_x_ped_inscritos"})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "Pessoa_Eq_Ped"
        .Descricao = "Relação Pessoa por Equipe"
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"idncc_int_rec", "idnpedtv_pedido", "idnbc_pessoa", "idnpess_equipe", "dtbc_pessoa_eq_ped", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"I01bc_pessoa_eq_ped"})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "bc_correio"
        .Descricao = "Histórico para controle de e-mail/FAX de Orçamentos e Pedidos - Marcos - OV00000618"
        ' This is the widest descriptor in the method. A single row can reference a person,
        ' idncc_int_rec, a budget header and a pedido at the same time, followed by sending
        ' details and a group of email rejection fields.
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"idnbc_correio", _
  "idnbc_pessoa", _
  "idncc_int_rec", _
  "idnorc_cabec", _
  "idnpedtv_pedido", _
  "idnbc_papelaria", _
  "dtbc_correio", _
  "txc_hora", _
  "txc_imp_num", _
  "txc_imp_nome", _
  "txc_responsav", _
  "txc_email", _
  "txc_fax", _
  "txc_obs", _
  "txc_cod_mot", _
  "matx_enviado", _
  "txc_lote_email", _
  "txc_marca_email", _
  "dtbc_email", _
  "dtbc_rej_email", _
  "txc_msg_rej_email", _
  "idnbc_res_email"})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"I01bc_correio"})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "orc_pessoa_itens"
        .Descricao = ""
        ' The field list pairs idnbc_pessoa with idnbc_prod_serv and carries a quantity, an
        ' idnrh_rh reference, a registration date and an account text for each pair.
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"idncc_int_rec", _
            "idnbc_pessoa", _
            "idnbc_prod_serv", _
            "matx_quantidade", _
            "idnrh_rh", _
            "dtbc_cadastro", _
            "txc_conta"})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"I01orc_pessoa_itens", ""})
      End With
      listaTabelas.Add(tabela)


      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "bc_param_proc_terc"
        .Descricao = "Definição de parâmetros por Procedimentos de Terceiro (Serv Ext)"
        ' This array literal spans several lines without underscores, relying on implicit
        ' continuation after each comma.
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"idnbc_param_proc_terc",
  "txc_Tabela",
  "txc_Campo_Custo_F",
  "txc_Campo_Custo_P",
  "txc_Campo_niv_3",
  "txc_Campo_niv_2",
  "txc_Campo_niv_1",
  "txc_Campo_Cor",
  "txc_Campo_Ident_GTIN",
  "txc_Campo_Medida",
  "txc_conc_medida",
  "txc_Campo_Correl",
  "", "", "", "", "", "", "", "", "", "",
  "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
      End With
      listaTabelas.Add(tabela)


      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "bc_parametros_custo"
        .Descricao = "Item de Produto ou Serviço"
        ' The field names txc_linha_item, txc_coluna_item and txc_grade_item follow the same
        ' linha, coluna and grade naming used by Orc_item_diagramas and the views above.
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"idnbc_parametros_custo", "txc_linha_item", "txc_coluna_item", "txc_grade_item", "txc_campo1_item", "txc_tipo_custo", "txc_descricao",
          "", "", "", "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"I01_bc_parametros_custo"})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = "prod_serv_ident_gtin"
        .Descricao = "Código Identificador GTIN para o produto ou serviço"
        ' Rows are keyed by idnprod_serv_ident_gtin and linked to a product or service through
        ' idnbc_prod_serv, the same column Orc_Item_GTIN carries.
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"idnprod_serv_ident_gtin", "idnbc_prod_serv", "txc_tp_ident", "txc_gtin", "bl_uso_item",
          "", "", "", "", "", "", "", "", "", "",
          "", "", "", "", "", "", "", "", "", "",
          ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"I01prod_serv_ident_gtin"})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", "", "", "", "", "", "", "", "",
          "", "", "", "", "", "", "", "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", "", "", "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"", "", "", "", ""})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", "", "", "", "", "", "", "", "",
          "", "", "", "", "", "", "", "", "", "",
          "", "", "", "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", "", "", "", "", "", "", "", "",
          "", "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
        ' Only this descriptor and three later ones set TabelaOculta. Every other InfoTabela here
        ' keeps whatever default the class gives that property.
        .TabelaOculta = True
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", "", "", "", "", "", "", "", "",
          "", "", "", "", "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
        ' Like the previous entry, this descriptor is flagged with TabelaOculta before being
        ' added.
        .TabelaOculta = True
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
        ' This is the third TabelaOculta descriptor in sequence. The next entry omits the flag.
        .TabelaOculta = True
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", "", "", "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", "", "", "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", "", "", "", "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
        ' This is the last descriptor that sets TabelaOculta. The table after it is added without
        ' the flag.
        .TabelaOculta = True
      End With
      listaTabelas.Add(tabela)

      tabela = New NORRARA.Dados.ITabelas.InfoTabela()
      With tabela
        .Nome = ""
        .Descricao = ""
        .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"", "", "", "", "", "", "", "", "", "",
          "", "", "", "", "", "", "", "", ""})
        .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {""})
      End With
      listaTabelas.Add(tabela)

      ' This is the third and final InfoView built in the method. After it, listaViews holds three
      ' entries and listaTabelas holds every table added above, in the order shown.
      view = New NORRARA.Dados.ITabelas.InfoView()
      With view
        .Nome = ""
        .Descricao = ""
        .Sql = ""
      End With
      ' This append is the last statement inside the version check. After it, the method returns
      ' without validating or sorting either list.
      listaViews.Add(view)
    End If
  End Sub


#End Region


End Class

End Namespace
