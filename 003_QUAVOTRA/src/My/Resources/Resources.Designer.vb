Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("QUAVOTRA.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Arrow_Down() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Arrow_Down", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Arrow_Up() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Arrow_Up", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ArrowUp_20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrowUp_20", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DefaultIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DefaultIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property details() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("details", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DropDown2003() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DropDown2003", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property DropDown2007() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DropDown2007", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property grip() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grip", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Grip2003() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Grip2003", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Grip2007() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Grip2007", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Icons() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Icons", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property large_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("large_icon", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property list() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("list", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MsgErro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MsgErro", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MsgExclamacao() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MsgExclamacao", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MsgInformacao() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MsgInformacao", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MsgPergunta() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MsgPergunta", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Open() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Open", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PopupNotifier() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PopupNotifier", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PowerCombo() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PowerCombo", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property refresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("refresh", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShapeEx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShapeEx", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SoftCalendarDay() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SoftCalendarDay", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SoftCalendarView() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SoftCalendarView", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property thumbnails() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("thumbnails", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tiles() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tiles", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property view_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("view_small", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property SqlInsertKeyEstrutura() As String
            Get
                Return ResourceManager.GetString("SqlInsertKeyEstrutura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SqlOrcaVendas() As String
            Get
                Return ResourceManager.GetString("SqlOrcaVendas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cArrayId2() As String
            Get
                Return ResourceManager.GetString("cArrayId2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCEPInfo() As String
            Get
                Return ResourceManager.GetString("cCEPInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCamoDataMenos() As String
            Get
                Return ResourceManager.GetString("cCamoDataMenos", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoData() As String
            Get
                Return ResourceManager.GetString("cCampoData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoDataHora() As String
            Get
                Return ResourceManager.GetString("cCampoDataHora", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoDateOuData() As String
            Get
                Return ResourceManager.GetString("cCampoDateOuData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoDependeDDO() As String
            Get
                Return ResourceManager.GetString("cCampoDependeDDO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoDiferencaValorSinal() As String
            Get
                Return ResourceManager.GetString("cCampoDiferencaValorSinal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoInt() As String
            Get
                Return ResourceManager.GetString("cCampoInt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoKey() As String
            Get
                Return ResourceManager.GetString("cCampoKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoLongNegativo() As String
            Get
                Return ResourceManager.GetString("cCampoLongNegativo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoMediasOuMemo() As String
            Get
                Return ResourceManager.GetString("cCampoMediasOuMemo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoSiglaOuTipo() As String
            Get
                Return ResourceManager.GetString("cCampoSiglaOuTipo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoSmallInt() As String
            Get
                Return ResourceManager.GetString("cCampoSmallInt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoString() As String
            Get
                Return ResourceManager.GetString("cCampoString", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoStringMedia() As String
            Get
                Return ResourceManager.GetString("cCampoStringMedia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoStringPequenas() As String
            Get
                Return ResourceManager.GetString("cCampoStringPequenas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoText() As String
            Get
                Return ResourceManager.GetString("cCampoText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoTexto256_NaoNulo() As String
            Get
                Return ResourceManager.GetString("cCampoTexto256_NaoNulo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoValor2Casas() As String
            Get
                Return ResourceManager.GetString("cCampoValor2Casas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampoValorComOuSemTexto() As String
            Get
                Return ResourceManager.GetString("cCampoValorComOuSemTexto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampo_Grupos() As String
            Get
                Return ResourceManager.GetString("cCampo_Grupos", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampo_NumeroExameTempo() As String
            Get
                Return ResourceManager.GetString("cCampo_NumeroExameTempo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampo_projec_itens_tipo() As String
            Get
                Return ResourceManager.GetString("cCampo_projec_itens_tipo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCampo_projec_tipo_contrato_id() As String
            Get
                Return ResourceManager.GetString("cCampo_projec_tipo_contrato_id", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cCamposTipoReceita() As String
            Get
                Return ResourceManager.GetString("cCamposTipoReceita", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cClienteDeletado() As String
            Get
                Return ResourceManager.GetString("cClienteDeletado", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cDadosEmp_Email() As String
            Get
                Return ResourceManager.GetString("cDadosEmp_Email", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cDadosEmp_ID_Grupo_emp_light() As String
            Get
                Return ResourceManager.GetString("cDadosEmp_ID_Grupo_emp_light", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cDadosEmp_NomeFantasia() As String
            Get
                Return ResourceManager.GetString("cDadosEmp_NomeFantasia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cDadosEmp_RazaoSocialLongo() As String
            Get
                Return ResourceManager.GetString("cDadosEmp_RazaoSocialLongo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cDadosEmp_Razao_socialLongo() As String
            Get
                Return ResourceManager.GetString("cDadosEmp_Razao_socialLongo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cDescripion() As String
            Get
                Return ResourceManager.GetString("cDescripion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cDtHr_DiHo() As String
            Get
                Return ResourceManager.GetString("cDtHr_DiHo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cEmails_TipoUsuario() As String
            Get
                Return ResourceManager.GetString("cEmails_TipoUsuario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cEmpPix_Nome() As String
            Get
                Return ResourceManager.GetString("cEmpPix_Nome", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cEnviadaMsg() As String
            Get
                Return ResourceManager.GetString("cEnviadaMsg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cErroAcessando() As String
            Get
                Return ResourceManager.GetString("cErroAcessando", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cExportarInfoTable() As String
            Get
                Return ResourceManager.GetString("cExportarInfoTable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cFoneInfo() As String
            Get
                Return ResourceManager.GetString("cFoneInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cGrupoNaoEncontrado() As String
            Get
                Return ResourceManager.GetString("cGrupoNaoEncontrado", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cHistoricoInfo() As String
            Get
                Return ResourceManager.GetString("cHistoricoInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cIDInternet_sent_item_id() As String
            Get
                Return ResourceManager.GetString("cIDInternet_sent_item_id", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cKeyInfoTabelaEstruturaCore() As String
            Get
                Return ResourceManager.GetString("cKeyInfoTabelaEstruturaCore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cMovimentosExistentesEnviados() As String
            Get
                Return ResourceManager.GetString("cMovimentosExistentesEnviados", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cNomeCore() As String
            Get
                Return ResourceManager.GetString("cNomeCore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cPrevInfoAv() As String
            Get
                Return ResourceManager.GetString("cPrevInfoAv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSQLAtivo_Grupo() As String
            Get
                Return ResourceManager.GetString("cSQLAtivo_Grupo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlCidades_Nome() As String
            Get
                Return ResourceManager.GetString("cSqlCidades_Nome", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlCli_Cep() As String
            Get
                Return ResourceManager.GetString("cSqlCli_Cep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlCli_Endereco() As String
            Get
                Return ResourceManager.GetString("cSqlCli_Endereco", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlCli_Fone() As String
            Get
                Return ResourceManager.GetString("cSqlCli_Fone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlCli_NomeFantasia() As String
            Get
                Return ResourceManager.GetString("cSqlCli_NomeFantasia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlCli_NumeroDocumento() As String
            Get
                Return ResourceManager.GetString("cSqlCli_NumeroDocumento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlCli_RazaoSocial() As String
            Get
                Return ResourceManager.GetString("cSqlCli_RazaoSocial", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlContasPagar_NumeroParcelas() As String
            Get
                Return ResourceManager.GetString("cSqlContasPagar_NumeroParcelas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlGEO_Descricao() As String
            Get
                Return ResourceManager.GetString("cSqlGEO_Descricao", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlGEO_Latitude() As String
            Get
                Return ResourceManager.GetString("cSqlGEO_Latitude", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlGEO_Pais() As String
            Get
                Return ResourceManager.GetString("cSqlGEO_Pais", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlIdrev_not_empty_str() As String
            Get
                Return ResourceManager.GetString("cSqlIdrev_not_empty_str", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlLimite_count() As String
            Get
                Return ResourceManager.GetString("cSqlLimite_count", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlLink_Url() As String
            Get
                Return ResourceManager.GetString("cSqlLink_Url", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNetIndice_extra() As String
            Get
                Return ResourceManager.GetString("cSqlNetIndice_extra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_End_Complementom() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_End_Complementom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_End_Municipio() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_End_Municipio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_End_cidade_ext() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_End_cidade_ext", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_Pais_Api() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_Pais_Api", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_Pais_Estado() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_Pais_Estado", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_Pais_Estado_ext() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_Pais_Estado_ext", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_Pais_Estado_str() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_Pais_Estado_str", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_Produtos_Token() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_Produtos_Token", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_Uf_Ibge_str() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_Uf_Ibge_str", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_ternt_bairro() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_ternt_bairro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_ternt_fone_ddd() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_ternt_fone_ddd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_ternt_fone_ddd_str() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_ternt_fone_ddd_str", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_ternt_fone_numero() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_ternt_fone_numero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_ternt_fone_numero_str() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_ternt_fone_numero_str", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlNfe_ternt_uf_ext_full() As String
            Get
                Return ResourceManager.GetString("cSqlNfe_ternt_uf_ext_full", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlPAraMais() As String
            Get
                Return ResourceManager.GetString("cSqlPAraMais", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlParam_SQLTokenInsert() As String
            Get
                Return ResourceManager.GetString("cSqlParam_SQLTokenInsert", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlTabela_ControleTabelasCampo_int_novo() As String
            Get
                Return ResourceManager.GetString("cSqlTabela_ControleTabelasCampo_int_novo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlTabela_ControleTabelasCampo_pk_novo() As String
            Get
                Return ResourceManager.GetString("cSqlTabela_ControleTabelasCampo_pk_novo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlTabela_ControleTabelasTabela_str_novo() As String
            Get
                Return ResourceManager.GetString("cSqlTabela_ControleTabelasTabela_str_novo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlTipoAtenderInfo() As String
            Get
                Return ResourceManager.GetString("cSqlTipoAtenderInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlTitulo_Var_Dic() As String
            Get
                Return ResourceManager.GetString("cSqlTitulo_Var_Dic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlTotal_Tot_tag() As String
            Get
                Return ResourceManager.GetString("cSqlTotal_Tot_tag", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlVendas_CNPJCPF() As String
            Get
                Return ResourceManager.GetString("cSqlVendas_CNPJCPF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlVendas_NomeGrupo() As String
            Get
                Return ResourceManager.GetString("cSqlVendas_NomeGrupo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlVendas_agencia() As String
            Get
                Return ResourceManager.GetString("cSqlVendas_agencia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlVendas_banco() As String
            Get
                Return ResourceManager.GetString("cSqlVendas_banco", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlVendas_codigo() As String
            Get
                Return ResourceManager.GetString("cSqlVendas_codigo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlVendas_custo_estrangeira() As String
            Get
                Return ResourceManager.GetString("cSqlVendas_custo_estrangeira", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlVendas_custo_estrangeira_modificado() As String
            Get
                Return ResourceManager.GetString("cSqlVendas_custo_estrangeira_modificado", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlVendas_data() As String
            Get
                Return ResourceManager.GetString("cSqlVendas_data", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlVendas_data_modificado() As String
            Get
                Return ResourceManager.GetString("cSqlVendas_data_modificado", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlVendas_qtde() As String
            Get
                Return ResourceManager.GetString("cSqlVendas_qtde", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSql_p_id_Nao_Nulo() As String
            Get
                Return ResourceManager.GetString("cSql_p_id_Nao_Nulo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlcampo_combustivel_qtde() As String
            Get
                Return ResourceManager.GetString("cSqlcampo_combustivel_qtde", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlcampo_id() As String
            Get
                Return ResourceManager.GetString("cSqlcampo_id", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlcategorias_controle_fixo_id() As String
            Get
                Return ResourceManager.GetString("cSqlcategorias_controle_fixo_id", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlcontas_cartoes_credito_esperado() As String
            Get
                Return ResourceManager.GetString("cSqlcontas_cartoes_credito_esperado", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlcontas_cartoes_credito_numero() As String
            Get
                Return ResourceManager.GetString("cSqlcontas_cartoes_credito_numero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlcontas_cartoes_credito_vendas() As String
            Get
                Return ResourceManager.GetString("cSqlcontas_cartoes_credito_vendas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlcontas_cartoes_credito_vendas_item() As String
            Get
                Return ResourceManager.GetString("cSqlcontas_cartoes_credito_vendas_item", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlcontas_conta_cassas_decimais() As String
            Get
                Return ResourceManager.GetString("cSqlcontas_conta_cassas_decimais", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlcontas_conta_conciliado() As String
            Get
                Return ResourceManager.GetString("cSqlcontas_conta_conciliado", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlcontas_conta_desc() As String
            Get
                Return ResourceManager.GetString("cSqlcontas_conta_desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlcontas_conta_valor_saldo() As String
            Get
                Return ResourceManager.GetString("cSqlcontas_conta_valor_saldo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlcontas_vendas_valor_tag() As String
            Get
                Return ResourceManager.GetString("cSqlcontas_vendas_valor_tag", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlncad_planos_contabilidade_icms_tipo_id() As String
            Get
                Return ResourceManager.GetString("cSqlncad_planos_contabilidade_icms_tipo_id", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlnf_chave() As String
            Get
                Return ResourceManager.GetString("cSqlnf_chave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlnf_modelo() As String
            Get
                Return ResourceManager.GetString("cSqlnf_modelo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlvendas_senha_palm() As String
            Get
                Return ResourceManager.GetString("cSqlvendas_senha_palm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlvendas_sustentavel() As String
            Get
                Return ResourceManager.GetString("cSqlvendas_sustentavel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlvendas_veiculo_custo() As String
            Get
                Return ResourceManager.GetString("cSqlvendas_veiculo_custo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cSqlvendas_veiculo_odometro() As String
            Get
                Return ResourceManager.GetString("cSqlvendas_veiculo_odometro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cTabelaCep() As String
            Get
                Return ResourceManager.GetString("cTabelaCep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cTabelaControlePorCampos() As String
            Get
                Return ResourceManager.GetString("cTabelaControlePorCampos", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cTabelaControleTabelas() As String
            Get
                Return ResourceManager.GetString("cTabelaControleTabelas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cTabelaSites() As String
            Get
                Return ResourceManager.GetString("cTabelaSites", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cTabelaTrabalhoOrcaVendas() As String
            Get
                Return ResourceManager.GetString("cTabelaTrabalhoOrcaVendas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cTabela_Criacao() As String
            Get
                Return ResourceManager.GetString("cTabela_Criacao", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cTabela_InsumosMateriais() As String
            Get
                Return ResourceManager.GetString("cTabela_InsumosMateriais", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cTabela_Meios() As String
            Get
                Return ResourceManager.GetString("cTabela_Meios", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cTabela_Meios_Internet_Formas_pagamento_palm() As String
            Get
                Return ResourceManager.GetString("cTabela_Meios_Internet_Formas_pagamento_palm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cTabela_arquivos_lote() As String
            Get
                Return ResourceManager.GetString("cTabela_arquivos_lote", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cTabela_tributacaoEfiscal() As String
            Get
                Return ResourceManager.GetString("cTabela_tributacaoEfiscal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cValor1() As String
            Get
                Return ResourceManager.GetString("cValor1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cValor2() As String
            Get
                Return ResourceManager.GetString("cValor2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cValor3() As String
            Get
                Return ResourceManager.GetString("cValor3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cValorComCifraeVirgula() As String
            Get
                Return ResourceManager.GetString("cValorComCifraeVirgula", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cValue() As String
            Get
                Return ResourceManager.GetString("cValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cViewInfoTabelaEstrutura() As String
            Get
                Return ResourceManager.GetString("cViewInfoTabelaEstrutura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cViewMovimentoLoja() As String
            Get
                Return ResourceManager.GetString("cViewMovimentoLoja", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property c_SqlUsuarios_CorVenda() As String
            Get
                Return ResourceManager.GetString("c_SqlUsuarios_CorVenda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property c_SqlViewEmail_Deletado() As String
            Get
                Return ResourceManager.GetString("c_SqlViewEmail_Deletado", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property csqlOrcAVInfo() As String
            Get
                Return ResourceManager.GetString("csqlOrcAVInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property csqlViewMovimentoLoja() As String
            Get
                Return ResourceManager.GetString("csqlViewMovimentoLoja", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property csqlcorrige_contas_metodo() As String
            Get
                Return ResourceManager.GetString("csqlcorrige_contas_metodo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property csqlcorrige_contas_versao() As String
            Get
                Return ResourceManager.GetString("csqlcorrige_contas_versao", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property csqlinte_grade_qtde_lote() As String
            Get
                Return ResourceManager.GetString("csqlinte_grade_qtde_lote", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sSqlA() As String
            Get
                Return ResourceManager.GetString("sSqlA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sSqlC() As String
            Get
                Return ResourceManager.GetString("sSqlC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sSqlCaixa_Desc() As String
            Get
                Return ResourceManager.GetString("sSqlCaixa_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sSqlF() As String
            Get
                Return ResourceManager.GetString("sSqlF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sSqlG() As String
            Get
                Return ResourceManager.GetString("sSqlG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sSqlH() As String
            Get
                Return ResourceManager.GetString("sSqlH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sSqlI() As String
            Get
                Return ResourceManager.GetString("sSqlI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sSqlJ() As String
            Get
                Return ResourceManager.GetString("sSqlJ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sSqlL() As String
            Get
                Return ResourceManager.GetString("sSqlL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sSqlNfe_End_Ende() As String
            Get
                Return ResourceManager.GetString("sSqlNfe_End_Ende", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sSqlNfe_ternt_numero_ende() As String
            Get
                Return ResourceManager.GetString("sSqlNfe_ternt_numero_ende", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sSqlcombustivel_estoque_inicial() As String
            Get
                Return ResourceManager.GetString("sSqlcombustivel_estoque_inicial", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sqlEnviados() As String
            Get
                Return ResourceManager.GetString("sqlEnviados", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sql_Vendas_Cliente_Deletado() As String
            Get
                Return ResourceManager.GetString("sql_Vendas_Cliente_Deletado", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
