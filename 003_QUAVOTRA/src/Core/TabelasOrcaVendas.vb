' Holds the table and view definitions for the Orca Vendas module, plus shared helpers that
' record, check and use that structure. When online tables are requested, the constructor runs
' MontaLista, which appends table definitions to listaTabelas and view definitions to listaViews
' in a fixed order. The shared members need no instance. InformaVersaoTabela writes
' VersaoCoreTabelas into the database, and PermiteAtualizarTabela and PrecisaAtualizarTabela read
' a stored version back and compare it with that constant. The WebDB helpers build a license
' record, open a token-based web connection, and push a recordset's rows through that connection.
Imports System.Security
Imports NORRARA.Dados
Imports NORRARA.Licencas.Lorrania
Imports NORRARA.Dados.IRecordset

Namespace Core
<SecuritySafeCritical>
Public NotInheritable Class TabelasOrcaVendas
    Inherits ITabelas

    ''' <summary>
    ''' Compared with the stored version only by the update checks in this class. It is independent
    ''' of TabelasQuadatro.VersaoCoreTabelas.
    ''' </summary>
    Public Const VersaoCoreTabelas As Int64 = 201811051915

    Dim bIncluirTabelasOnLine As Boolean = False
    ''' <summary>
    ''' With the default IncluirTabelasOnLine = False, this constructor adds no tables or views
    ''' itself, so any definitions come only from the base class.
    ''' </summary>
    Public Sub New(TipoBaseDados As TiposBaseDados, CarLike As String, CarData As String, Optional IncluirTabelasOnLine As Boolean = False)
        ' The base constructor receives the inverse of IncluirTabelasOnLine, so True here reaches
        ' ITabelas as False.
        MyBase.New(TipoBaseDados, CarLike, CarData, Not IncluirTabelasOnLine)
        bIncluirTabelasOnLine = IncluirTabelasOnLine
        ' MontaLista runs only after the base constructor has returned, so the lists it appends to
        ' already exist in the base.
        If bIncluirTabelasOnLine Then
            MontaLista()
        End If
    End Sub
    ''' <summary>
    ''' Builds each table the same way: a fresh InfoTabela gets a name and description, field and
    ''' index lists are expanded from string arrays by CamposPorArray and IndicesPorArray, and the
    ''' table is appended to listaTabelas. The one exception is the structure table near the end,
    ''' whose fields are typed one by one. Three views follow, each with its SQL taken from
    ''' resources. Each definition is appended right after it is built, so the order of the blocks
    ''' is the order of the lists.
    ''' </summary>
    Protected Overrides Sub MontaLista()
        ' Both variables are reused for every definition below; each block assigns a new instance
        ' before setting anything.
        Dim InfoTabela As InfoTabela = Nothing
        Dim InfoView As InfoView = Nothing

        ' A new instance per block keeps settings such as TabelaOculta from carrying over from the
        ' table built before it.
        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cTabelaSites
            .Descricao = My.Resources.cSqlGEO_Descricao
            ' Field names are passed as plain strings, partly from resources and partly as
            ' literals, and CamposPorArray turns the array into the field list.
            .Campos = InfoTabela.CamposPorArray({My.Resources.cCampoText, My.Resources.cSqlLink_Url, My.Resources.cSqlGEO_Latitude, My.Resources.cSqlTotal_Tot_tag})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.cCampo_projec_itens_tipo})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cTabelaTrabalhoOrcaVendas
            .Descricao = My.Resources.cTabelaTrabalhoOrcaVendas
            .Campos = InfoTabela.CamposPorArray({My.Resources.cCampoLongNegativo, "cliente_obs", My.Resources.cSqlCli_NumeroDocumento, My.Resources.csqlOrcAVInfo, My.Resources.cDadosEmp_Email, My.Resources.cCampoStringPequenas, "cliente_rg", "cliente_data_nasc", "cliente_estado_civil", "cliente_profissao", My.Resources.cCampoDataHora, My.Resources.cCampoDateOuData, My.Resources.cSqlGEO_Pais, My.Resources.cSqlNfe_Pais_Api, My.Resources.cSqlNfe_Pais_Estado, "cliente_cidade", My.Resources.cSqlCli_Cep, "cliente_nome", My.Resources.cSqlCli_RazaoSocial, My.Resources.cSqlCli_Endereco, My.Resources.cSqlCli_Fone, "cliente_sexo", "cliente_renda"})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.cCampo_NumeroExameTempo})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cTabelaCep
            .Descricao = My.Resources.cCEPInfo
            .Campos = InfoTabela.CamposPorArray({My.Resources.cSqlNfe_ternt_fone_ddd_str, My.Resources.cSqlNfe_Pais_Estado_str, My.Resources.cSqlNfe_Uf_Ibge_str, My.Resources.cSqlCidades_Nome})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.cSqlIdrev_not_empty_str})
            ' TabelaOculta is set only for this table, so every other table keeps whatever default
            ' InfoTabela has.
            .TabelaOculta = True
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cTabelaControlePorCampos
            ' The description here is a literal string rather than a resource, unlike the other
            ' tables.
            .Descricao = "vendas_gerente_documento"
            .Campos = InfoTabela.CamposPorArray({My.Resources.cSqlNfe_ternt_fone_ddd, My.Resources.cSqlNfe_ternt_fone_numero, My.Resources.cSqlVendas_CNPJCPF, My.Resources.cSqlVendas_banco, My.Resources.cSqlVendas_agencia, My.Resources.cSqlNfe_ternt_bairro, "vendas_conta_corrente", "vendas_gerente_nome", My.Resources.cSqlNfe_End_Complementom})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.cSqlcampo_id})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cTabelaControleTabelas
            .Descricao = My.Resources.cDadosEmp_Razao_socialLongo
            .Campos = InfoTabela.CamposPorArray({My.Resources.cCampo_Grupos, My.Resources.cSqlTabela_ControleTabelasTabela_str_novo, My.Resources.cSqlTabela_ControleTabelasCampo_int_novo, My.Resources.cSqlNfe_End_Municipio, My.Resources.cSqlCli_NomeFantasia, My.Resources.cSqlVendas_banco})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.cSqlTabela_ControleTabelasCampo_pk_novo})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cTabela_Meios
            .Descricao = My.Resources.cTabela_tributacaoEfiscal
            .Campos = InfoTabela.CamposPorArray({My.Resources.cCampoLongNegativo, My.Resources.cCampoDependeDDO})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.cSqlvendas_sustentavel})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cTabela_Criacao
            .Descricao = My.Resources.cSQLAtivo_Grupo
            .Campos = InfoTabela.CamposPorArray({My.Resources.cCampoLongNegativo, "cliente_obs"})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.cSqlvendas_veiculo_odometro})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cTabela_InsumosMateriais
            .Descricao = My.Resources.cFoneInfo
            .Campos = InfoTabela.CamposPorArray({My.Resources.cCampoLongNegativo, "cliente_obs", My.Resources.cSqlnf_chave})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.cSqlnf_modelo})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cSqlcontas_cartoes_credito_esperado
            .Descricao = My.Resources.cCampoStringMedia
            ' This is the longest field list in the method; its order is kept as given, since
            ' CamposPorArray receives it unchanged.
            .Campos = InfoTabela.CamposPorArray({My.Resources.cCampoValorComOuSemTexto, My.Resources.cCampoMediasOuMemo, "cliente_obs", My.Resources.cSqlCli_NumeroDocumento, My.Resources.csqlOrcAVInfo, My.Resources.cDadosEmp_Email, "cliente_rg", My.Resources.cCampoStringPequenas, "cliente_data_nasc", "cliente_estado_civil", My.Resources.cValor2, My.Resources.cValor3, My.Resources.cCampoString, "cliente_profissao", My.Resources.cCampoDataHora, My.Resources.cCampoDateOuData, My.Resources.cSqlGEO_Pais, My.Resources.cSqlNfe_Pais_Api, My.Resources.cSqlNfe_Pais_Estado, My.Resources.cSqlvendas_veiculo_custo, "cliente_cidade", My.Resources.cSqlNfe_ternt_uf_ext_full, My.Resources.cSqlNfe_End_cidade_ext, My.Resources.cValor1, My.Resources.cSqlcontas_conta_desc, My.Resources.cSqlTotal_Tot_tag, My.Resources.cSqlcontas_conta_cassas_decimais, My.Resources.cSqlcontas_vendas_valor_tag, My.Resources.cSqlcontas_cartoes_credito_numero, My.Resources.cSqlcontas_conta_conciliado, My.Resources.cSqlcontas_conta_valor_saldo, My.Resources.cSqlNfe_ternt_fone_ddd_str})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.cCampoData})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cEmpPix_Nome
            .Descricao = My.Resources.cDadosEmp_NomeFantasia
            .Campos = InfoTabela.CamposPorArray({"vendas_conta_corrente", My.Resources.cSqlNfe_Pais_Estado, My.Resources.cSqlNfe_Pais_Estado_ext, "internet_telefone", My.Resources.sSqlNfe_End_Ende, My.Resources.cSqlNfe_ternt_fone_numero_str})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.sSqlNfe_ternt_numero_ende})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cCampoSmallInt
            .Descricao = My.Resources.cCampoSmallInt
            .Campos = InfoTabela.CamposPorArray({My.Resources.cCampoValorComOuSemTexto, My.Resources.sSqlCaixa_Desc, My.Resources.sSqlF, My.Resources.sSqlG, My.Resources.sSqlH, My.Resources.sSqlI, My.Resources.sSqlJ, My.Resources.cSqlNfe_ternt_uf_ext_full, My.Resources.cSqlcontas_conta_cassas_decimais, My.Resources.cSqlcontas_vendas_valor_tag, My.Resources.cSqlcontas_cartoes_credito_numero, My.Resources.cSqlcontas_conta_conciliado, My.Resources.cSqlcontas_conta_valor_saldo, My.Resources.cSqlNfe_ternt_fone_ddd_str})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.sSqlL})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cSqlcampo_combustivel_qtde
            .Descricao = My.Resources.cGrupoNaoEncontrado
            .Campos = InfoTabela.CamposPorArray({My.Resources.sSqlCaixa_Desc, "av_dados", "av_salas", My.Resources.cArrayId2, My.Resources.cCamposTipoReceita, My.Resources.cSqlncad_planos_contabilidade_icms_tipo_id, My.Resources.cSqlVendas_qtde, My.Resources.cEmails_TipoUsuario, My.Resources.cCampoValor2Casas, My.Resources.cSqlVendas_NomeGrupo, My.Resources.cPrevInfoAv, My.Resources.cSqlContasPagar_NumeroParcelas, My.Resources.cSqlLimite_count, My.Resources.cSqlNetIndice_extra, My.Resources.cSqlNfe_ternt_uf_ext_full})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.cSqlvendas_senha_palm})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cSqlcontas_cartoes_credito_vendas
            .Descricao = My.Resources.cSqlcontas_cartoes_credito_vendas_item
            .Campos = InfoTabela.CamposPorArray({My.Resources.sSqlCaixa_Desc, My.Resources.cCampo_Grupos, My.Resources.cSqlNfe_ternt_bairro, My.Resources.cValorComCifraeVirgula, My.Resources.cCampoDiferencaValorSinal, My.Resources.cSqlNfe_Produtos_Token, My.Resources.cCampoSiglaOuTipo, My.Resources.cIDInternet_sent_item_id, My.Resources.cSqlNfe_ternt_uf_ext_full})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.cSql_p_id_Nao_Nulo})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cTabela_arquivos_lote
            .Descricao = My.Resources.sSqlA
            .Campos = InfoTabela.CamposPorArray({My.Resources.cCampoValorComOuSemTexto, My.Resources.sSqlCaixa_Desc, My.Resources.sSqlF, "arquivos_lote_id", "arquivos_lote_arquivo_nome", "arquivos_lote_incluir_file_path", My.Resources.sSqlI, My.Resources.cSqlNfe_ternt_uf_ext_full, "arquivos_lote_ocr", "arquivos_lote_ignorar_nome", "arquivos_lote_inicio_nome", "arquivos_lote_fim_nome", "arquivos_lote_caracter_separador", "arquivos_lote_caracter_campos_protegidos", "arquivos_lote_forca_nova_arquivo_saida", "arquivos_lote_nome_arquivo_saida", "arquivos_lote_tipo_saida", "arquivos_lote_saida_sempre_para_excel", "arquivos_lote_outras_extensoes", "arquivos_lote_usar_campos_arquivo_entrada_saida", "arquivos_lote_layout_entrada_existe", My.Resources.cSqlNfe_End_cidade_ext, My.Resources.cValor1, My.Resources.cSqlcontas_conta_desc, "arquivos_lote_layout_entrada_restringir_campos", My.Resources.cSqlTotal_Tot_tag, "arquivos_lote_layout_saida_existe", My.Resources.cSqlnf_chave, "arquivos_lote_layout_saida_restringir_campos", "arquivos_lote_layout_saida_sempre_zero_nao_preenchido", "arquivos_lote_layout_saida_nao_sobrecrever_campos_existentes", My.Resources.cSqlcontas_conta_cassas_decimais, My.Resources.cSqlcontas_vendas_valor_tag, My.Resources.cSqlcontas_cartoes_credito_numero, My.Resources.cSqlcontas_conta_conciliado, My.Resources.cSqlcontas_conta_valor_saldo, My.Resources.cSqlNfe_ternt_fone_ddd_str})
            ' The index uses a literal name, "arquivos_lote_usar_layout_padrao", that is not among
            ' the fields listed on the line above.
            .Indices = InfoTabela.IndicesPorArray({"arquivos_lote_usar_layout_padrao"})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.c_SqlUsuarios_CorVenda
            .Descricao = My.Resources.cDadosEmp_RazaoSocialLongo
            .Campos = InfoTabela.CamposPorArray({My.Resources.sSqlC, My.Resources.cCampoTexto256_NaoNulo, My.Resources.cCampo_Grupos, My.Resources.cCampo_projec_tipo_contrato_id, My.Resources.cSqlNfe_ternt_fone_numero, My.Resources.csqlinte_grade_qtde_lote, My.Resources.sSqlcombustivel_estoque_inicial, My.Resources.cSqlVendas_banco, "arquivos_lote_incluir_file_path", My.Resources.cSqlTabela_ControleTabelasCampo_int_novo, My.Resources.cSqlVendas_CNPJCPF, My.Resources.cSqlNfe_ternt_bairro, "vendas_conta_corrente", My.Resources.cSqlNfe_Pais_Estado_ext, "internet_telefone", My.Resources.sSqlNfe_End_Ende, My.Resources.cSqlNfe_ternt_fone_numero_str, My.Resources.cSqlVendas_agencia, My.Resources.cDadosEmp_ID_Grupo_emp_light})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.cDtHr_DiHo})
        End With
        Me.listaTabelas.Add(InfoTabela)

        InfoTabela = New InfoTabela()
        With InfoTabela
            .Nome = My.Resources.cTabela_Meios_Internet_Formas_pagamento_palm
            .Descricao = My.Resources.cHistoricoInfo
            .Campos = InfoTabela.CamposPorArray({My.Resources.sSqlC, My.Resources.cCampoTexto256_NaoNulo, My.Resources.cSqlTabela_ControleTabelasTabela_str_novo, My.Resources.cSqlcategorias_controle_fixo_id, My.Resources.cSqlTabela_ControleTabelasCampo_int_novo, My.Resources.cSqlNfe_End_Municipio, My.Resources.cSqlCli_NomeFantasia, My.Resources.cSqlVendas_banco})
            .Indices = InfoTabela.IndicesPorArray({My.Resources.cSqlTipoAtenderInfo})
        End With
        Me.listaTabelas.Add(InfoTabela)

        ' Unlike the blocks above, this table adds typed InfoCampo entries directly to Campos, so
        ' each field gets an explicit data type and, where given, a size.
        InfoTabela = New NORRARA.Dados.ITabelas.InfoTabela()
        ' InformaVersaoTabela and the two update checks also use cViewInfoTabelaEstrutura as the
        ' table they read the stored version from.
        InfoTabela.Nome = My.Resources.cViewInfoTabelaEstrutura
        InfoTabela.Descricao = My.Resources.cSqlTitulo_Var_Dic
        InfoTabela.Campos.Add(InfoCampo.Criar(My.Resources.cSqlVendas_codigo, IRecordset.TiposDadosDB.Int32, 0, My.Resources.cCampoInt))
        InfoTabela.Campos.Add(InfoCampo.Criar(My.Resources.cSqlVendas_custo_estrangeira, IRecordset.TiposDadosDB.Int64))
        InfoTabela.Campos.Add(InfoCampo.Criar(My.Resources.cSqlVendas_data, IRecordset.TiposDadosDB.DateTime))
        InfoTabela.Campos.Add(InfoCampo.Criar(My.Resources.cSqlVendas_custo_estrangeira_modificado, IRecordset.TiposDadosDB.Int64))
        InfoTabela.Campos.Add(InfoCampo.Criar(My.Resources.cSqlVendas_data_modificado, IRecordset.TiposDadosDB.DateTime))
        ' cValue is the column the update checks read the version from. At String length 20, it
        ' can hold a 12-digit value such as 201811051915.
        InfoTabela.Campos.Add(InfoCampo.Criar(My.Resources.cValue, IRecordset.TiposDadosDB.String, 20))
        InfoTabela.Campos.Add(InfoCampo.Criar(My.Resources.csqlcorrige_contas_metodo, IRecordset.TiposDadosDB.Int32))
        ' The index is named by one resource, keyed on cSqlVendas_codigo, and created with True as
        ' its third argument.
        InfoTabela.Indices.Add(InfoIndice.Criar(My.Resources.csqlcorrige_contas_versao, My.Resources.cSqlVendas_codigo, True))
        Me.listaTabelas.Add(InfoTabela)

        ' Each view needs only a name, a description and its SQL text; the SQL is taken from
        ' resources unchanged.
        InfoView = New InfoView()
        InfoView.Nome = My.Resources.cViewMovimentoLoja
        InfoView.Descricao = My.Resources.cDescripion
        InfoView.Sql = My.Resources.csqlViewMovimentoLoja
        Me.listaViews.Add(InfoView)

        InfoView = New InfoView()
        InfoView.Nome = My.Resources.c_SqlViewEmail_Deletado
        InfoView.Descricao = My.Resources.cClienteDeletado
        InfoView.Sql = My.Resources.sql_Vendas_Cliente_Deletado
        Me.listaViews.Add(InfoView)

        InfoView = New InfoView()
        InfoView.Nome = My.Resources.cEnviadaMsg
        InfoView.Descricao = My.Resources.cMovimentosExistentesEnviados
        InfoView.Sql = My.Resources.sqlEnviados
        Me.listaViews.Add(InfoView)
    End Sub
#Region "Informação o CORE perencente ao módulo Orca Vendas"

    ''' <summary>
    ''' Builds the insert by replacing the cSqlParam_SQLTokenInsert placeholder in
    ''' SqlInsertKeyEstrutura with the key prefix, the version digits and the core name joined
    ''' together. For example, the version 201811051915 goes in as the text "201811051915" between
    ''' cKeyInfoTabelaEstruturaCore and cNomeCore. The statement is run on whatever connection is
    ''' passed, with no check for a web connection.
    ''' </summary>
    Public Shared Sub InformaVersaoTabela(ByRef vBaseDados As NORRARA.Dados.BaseDados)
        Dim sSql As String
        sSql = My.Resources.SqlInsertKeyEstrutura.Replace(My.Resources.cSqlParam_SQLTokenInsert, My.Resources.cKeyInfoTabelaEstruturaCore & VersaoCoreTabelas.ToString & My.Resources.cNomeCore)
        vBaseDados.TBExecutaSql(sSql)
    End Sub
    ''' <summary>
    ''' Returns False for any BaseWebDB connection, so web databases are never offered a structure
    ''' update. For other connections it reads the stored version, converts it with ValBigInt, and
    ''' treats zero or a negative result as no recorded version, which allows the update. Any
    ''' positive stored version is compared with VersaoCoreTabelas by
    ''' ITabelas.PermiteAtualizarTabela.
    ''' </summary>
    Public Shared Function PermiteAtualizarTabela(ByRef vBaseDados As NORRARA.Dados.BaseDados) As Boolean
        If TypeOf vBaseDados Is NORRARA.Dados.BaseWebDB Then
            Return False
        Else
            Dim iVersaoTabela As Int64 = NORRARA.Numeros.ValBigInt(vBaseDados.TBLerCampoTabela(My.Resources.cValue, My.Resources.cViewInfoTabelaEstrutura, My.Resources.cCampoKey))
            If iVersaoTabela <= 0 Then
                Return True
            Else
                Return NORRARA.Dados.ITabelas.PermiteAtualizarTabela(TabelasOrcaVendas.VersaoCoreTabelas, iVersaoTabela)
            End If
        End If
    End Function
    ''' <summary>
    ''' Follows the same steps as PermiteAtualizarTabela: web connections give False, and a stored
    ''' version of zero or less gives True. The version comparison is left to
    ''' ITabelas.PrecisaAtualizarTabela instead.
    ''' </summary>
    Public Shared Function PrecisaAtualizarTabela(ByRef vBaseDados As NORRARA.Dados.BaseDados) As Boolean
        If TypeOf vBaseDados Is NORRARA.Dados.BaseWebDB Then
            Return False
        Else
            Dim iVersaoTabela As Int64 = NORRARA.Numeros.ValBigInt(vBaseDados.TBLerCampoTabela(My.Resources.cValue, My.Resources.cViewInfoTabelaEstrutura, My.Resources.cCampoKey))
            If iVersaoTabela <= 0 Then
                Return True
            Else
                Return NORRARA.Dados.ITabelas.PrecisaAtualizarTabela(TabelasOrcaVendas.VersaoCoreTabelas, iVersaoTabela)
            End If
        End If
    End Function
    ''' <summary>
    ''' Fills a license record for the web database. IdSistema is 9 here, while
    ''' TabelasQuadatro.LicencaWebDB uses 1. The machine name and today's date are taken when the
    ''' call runs.
    ''' </summary>
    Public Shared Function CriaInfoLicencaWebDB(SenhaAtivacao As String) As NORRARA.Licencas.Lorrania.LicencasWebDB
        '' banco de dados online;
        Dim LicencasWebDB As NORRARA.Licencas.Lorrania.LicencasWebDB
        ' The record is filled through With without a New, and is then returned.
        With LicencasWebDB
            .IdSistema = 9
            .VersaoSistema = My.Resources.cCamoDataMenos
            .EdicaoSistema = 0
            .Licenca_NomePC = NORRARA.Geral.RetornaNomeMaquina()
            .Licenca_Data = Date.Today

            ' The security token and activation password are set only when SenhaAtivacao has at
            ' least one character; with an empty string, both fields keep their defaults.
            If SenhaAtivacao.Length > 0 Then
                .Licenca_TokenSeg = My.Resources.cSqlPAraMais
                .Licenca_SenhaAtivacao = SenhaAtivacao
            End If

        End With
        Return LicencasWebDB
    End Function
    ''' <summary>
    ''' Opens a token-based web connection with the license in Info attached before opening, which
    ''' by default is Nothing. On failure it returns Nothing, so callers must check the result
    ''' before use.
    ''' </summary>
    Public Shared Function AbrirAcessoOrcaVendasWebDB(TokenAcesso As String, Optional ByRef Info As NORRARA.Licencas.Lorrania.LicencasWebDB = Nothing, Optional ByRef ErrosRetorno As String = "", Optional ServidorWebDB As String = "") As NORRARA.Dados.BaseWebDB
        Dim con As New NORRARA.Dados.BaseWebDB
        con.Licenca = Info
        ' DBAbrirToken receives the value 720 together with the SqlOrcaVendas resource and
        ' ServidorWebDB, which is empty by default, and it can fill ErrosRetorno.
        If Not con.DBAbrirToken(TokenAcesso, 720 * 1, ErrosRetorno, True, My.Resources.SqlOrcaVendas, False, ServidorWebDB) Then
            con = Nothing
            ' Even if the open fails without a message, ErrosRetorno gets the generic
            ' cErroAcessando text, so callers always have a non-blank error when the result is
            ' Nothing.
            If String.IsNullOrWhiteSpace(ErrosRetorno) Then
                ErrosRetorno = My.Resources.cErroAcessando
            End If
        End If

        Return con
    End Function

    ''' <summary>
    ''' Sends every row of the recordset to the web database as a single statement. The rows are
    ''' serialized with ExportToIni under NomeTabela and prefixed with cExportarInfoTable. Success
    ''' is judged only by ErrosRetorno being blank after the call, so a message already in
    ''' ErrosRetorno on entry makes the result False.
    ''' </summary>
    Public Shared Function EnviarDadosTabelaSite(NomeTabela As String, ByRef rsetDadosEnviar As NORRARA.Dados.Recordset, ByRef conOrcaVendas As NORRARA.Dados.BaseWebDB, Optional ByRef ErrosRetorno As String = "", Optional ByRef RegistrosEnviados As Integer = 0) As Boolean
        ' A missing or empty recordset counts as success and sends nothing, and RegistrosEnviados
        ' keeps the value the caller passed in.
        If rsetDadosEnviar Is Nothing OrElse rsetDadosEnviar.RecordCount <= 0 Then
            Return True
        Else
            ' The count is set before sending, so it shows how many rows were attempted even when
            ' the send fails.
            RegistrosEnviados = rsetDadosEnviar.RecordCount
            conOrcaVendas.TBExecutaSql(My.Resources.cExportarInfoTable & rsetDadosEnviar.ExportToIni(NomeTabela, Nothing, False), ErrosRetorno)
            Return String.IsNullOrWhiteSpace(ErrosRetorno)
        End If

    End Function
#End Region

End Class
End Namespace
